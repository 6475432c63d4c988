''' <summary>
''' DBビルダー
''' </summary>
''' <remarks></remarks>
Friend Class clsDBBuilder
    ''' <summary>
    ''' Connection passed in by the constructor. It is kept only so CreateDB can switch its current
    ''' database. All SQL in this class runs through cmd, which is created from this connection.
    ''' </summary>
    Private con As IDbConnection
    ''' <summary>
    ''' Single command object shared by every instance method. Each method overwrites CommandText,
    ''' and most clear Parameters first. Settings left on it, such as the CommandTimeout set in
    ''' InitAllTable, carry over to whatever runs next, including code outside the class that uses
    ''' this public field.
    ''' </summary>
    Public cmd As IDbCommand


    ''' <summary>
    ''' The builder neither opens nor closes the connection; it only needs to be able to create a
    ''' command from it. ByRef has no visible effect, because cn is only read and never reassigned.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        con = cn
        ' The command is created once and reused for the builder's whole life. Anything a caller
        ' leaves on it through the public field, such as bound parameters, is seen by the next
        ' method here unless that method clears it.
        cmd = con.CreateCommand()
    End Sub

    ''' <summary>
    ''' Shared, so it needs no connection: it only builds text. It returns 52 DELETE statements, one
    ''' per table, which remove rows and leave the table definitions in place. A caller can pass
    ''' each element to DropAllTable to run the statements one at a time with its own error
    ''' handling.
    ''' </summary>
    Public Shared Function DropTableList() As String()
        ' Upper bound 51 gives 52 slots, indices 0 to 51. Adding a table means raising this bound
        ' here, in InitAllTable, in tableName and in createSql, and filling the new last index in
        ' each of them.
        Dim sql(51) As String

        ' This order matches tableName index for index. createSql follows the same order except at
        ' indices 11 and 12, where it swaps HYOSU2 and HYOSU_SANRENTAN, so these lists must not be
        ' paired with createSql by position.
        sql(0) = "delete from TOKU_RACE"
        sql(1) = "delete from TOKU"
        sql(2) = "delete from RACE"
        sql(3) = "delete from UMA_RACE"
        sql(4) = "delete from HARAI"
        sql(5) = "delete from HYOSU"
        sql(6) = "delete from HYOSU_TANPUKU"
        sql(7) = "delete from HYOSU_WAKU"
        sql(8) = "delete from HYOSU_UMARENWIDE"
        sql(9) = "delete from HYOSU_UMATAN"
        sql(10) = "delete from HYOSU_SANREN"
        sql(11) = "delete from HYOSU2"
        sql(12) = "delete from HYOSU_SANRENTAN"
        sql(13) = "delete from ODDS_TANPUKUWAKU_HEAD"
        sql(14) = "delete from ODDS_TANPUKU"
        sql(15) = "delete from ODDS_WAKU"
        sql(16) = "delete from ODDS_UMAREN_HEAD"
        sql(17) = "delete from ODDS_UMAREN"
        sql(18) = "delete from ODDS_WIDE_HEAD"
        sql(19) = "delete from ODDS_WIDE"
        sql(20) = "delete from ODDS_UMATAN_HEAD"
        sql(21) = "delete from ODDS_UMATAN"
        sql(22) = "delete from ODDS_SANREN_HEAD"
        sql(23) = "delete from ODDS_SANREN"
        sql(24) = "delete from ODDS_SANRENTAN_HEAD"
        sql(25) = "delete from ODDS_SANRENTAN"
        sql(26) = "delete from UMA"
        sql(27) = "delete from KISYU"
        sql(28) = "delete from KISYU_SEISEKI"
        sql(29) = "delete from CHOKYO"
        sql(30) = "delete from CHOKYO_SEISEKI"
        sql(31) = "delete from SEISAN"
        sql(32) = "delete from BANUSI"
        sql(33) = "delete from HANSYOKU"
        sql(34) = "delete from SANKU"
        sql(35) = "delete from RECORD"
        sql(36) = "delete from HANRO"
        sql(37) = "delete from BATAIJYU"
        sql(38) = "delete from TENKO_BABA"
        sql(39) = "delete from TORIKESI_JYOGAI"
        sql(40) = "delete from KISYU_CHANGE"
        sql(41) = "delete from HASSOU_JIKOKU_CHANGE"
        sql(42) = "delete from COURSE_CHANGE"
        sql(43) = "delete from MINING"
        sql(44) = "delete from SCHEDULE"
        ' The JODDS entries sit at indices 45 to 49, after SCHEDULE and before SALE. The text at
        ' each index must name the same table as the same index in tableName and in InitAllTable's
        ' local list.
        sql(45) = "delete from JODDS_TANPUKUWAKU_HEAD"
        sql(46) = "delete from JODDS_TANPUKU"
        sql(47) = "delete from JODDS_WAKU"
        sql(48) = "delete from JODDS_UMAREN_HEAD"
        sql(49) = "delete from JODDS_UMAREN"
        sql(50) = "delete from SALE"
        sql(51) = "delete from BAMEIORIGIN"

        ' A new array is built on every call, so a caller may reorder or edit it without affecting
        ' later calls.
        Return sql
    End Function

    ''' <summary>
    ''' 指定されたSQLを実行してTableのデータを削除する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DropAllTable(ByVal sql As String)

        ' Clears any parameters a previous caller left on the shared command. The statement passed
        ' in runs as plain text with no placeholders bound.
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        ' There is no error handling here. A failure, for example deleting from a table the
        ' database does not have, propagates to the caller. InitAllTable, by contrast, swallows
        ' DbException for each table.
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' JVDBに関連付けられているすべてのTableのデータを削除する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitAllTable()
        ' The same 52 statements as DropTableList, built again locally instead of being taken from
        ' it. The two lists must be edited together or they will drift apart.
        Dim sql(51) As String


        ' Cleared once, before the loop. Nothing inside the loop adds parameters, so this single
        ' clear covers all 52 statements.
        cmd.Parameters.Clear()

        sql(0) = "delete from TOKU_RACE"
        sql(1) = "delete from TOKU"
        sql(2) = "delete from RACE"
        sql(3) = "delete from UMA_RACE"
        sql(4) = "delete from HARAI"
        sql(5) = "delete from HYOSU"
        sql(6) = "delete from HYOSU_TANPUKU"
        sql(7) = "delete from HYOSU_WAKU"
        sql(8) = "delete from HYOSU_UMARENWIDE"
        sql(9) = "delete from HYOSU_UMATAN"
        sql(10) = "delete from HYOSU_SANREN"
        sql(11) = "delete from HYOSU2"
        sql(12) = "delete from HYOSU_SANRENTAN"
        sql(13) = "delete from ODDS_TANPUKUWAKU_HEAD"
        sql(14) = "delete from ODDS_TANPUKU"
        sql(15) = "delete from ODDS_WAKU"
        sql(16) = "delete from ODDS_UMAREN_HEAD"
        sql(17) = "delete from ODDS_UMAREN"
        sql(18) = "delete from ODDS_WIDE_HEAD"
        sql(19) = "delete from ODDS_WIDE"
        sql(20) = "delete from ODDS_UMATAN_HEAD"
        sql(21) = "delete from ODDS_UMATAN"
        sql(22) = "delete from ODDS_SANREN_HEAD"
        sql(23) = "delete from ODDS_SANREN"
        sql(24) = "delete from ODDS_SANRENTAN_HEAD"
        sql(25) = "delete from ODDS_SANRENTAN"
        sql(26) = "delete from UMA"
        sql(27) = "delete from KISYU"
        sql(28) = "delete from KISYU_SEISEKI"
        sql(29) = "delete from CHOKYO"
        sql(30) = "delete from CHOKYO_SEISEKI"
        sql(31) = "delete from SEISAN"
        sql(32) = "delete from BANUSI"
        sql(33) = "delete from HANSYOKU"
        sql(34) = "delete from SANKU"
        sql(35) = "delete from RECORD"
        sql(36) = "delete from HANRO"
        sql(37) = "delete from BATAIJYU"
        sql(38) = "delete from TENKO_BABA"
        sql(39) = "delete from TORIKESI_JYOGAI"
        sql(40) = "delete from KISYU_CHANGE"
        sql(41) = "delete from HASSOU_JIKOKU_CHANGE"
        sql(42) = "delete from COURSE_CHANGE"
        sql(43) = "delete from MINING"
        sql(44) = "delete from SCHEDULE"
        sql(45) = "delete from JODDS_TANPUKUWAKU_HEAD"
        sql(46) = "delete from JODDS_TANPUKU"
        sql(47) = "delete from JODDS_WAKU"
        sql(48) = "delete from JODDS_UMAREN_HEAD"
        sql(49) = "delete from JODDS_UMAREN"
        sql(50) = "delete from SALE"
        sql(51) = "delete from BAMEIORIGIN"


        ' Runs every statement in array order. With bound 51, sql.Length is 52, so i goes from 0
        ' to 51.
        For i As Integer = 0 To sql.Length - 1
            ' The Try is inside the loop, so one failing DELETE does not stop the tables after it
            ' from being emptied.
            Try
                ' Lets the Windows Forms message loop handle pending events between deletes, so a
                ' window stays responsive while large tables are emptied. Other event handlers can
                ' therefore run while this loop is still in progress.
                Application.DoEvents()
                cmd.CommandText = sql(i)
                ' IDbCommand.CommandTimeout is in seconds, so 30000 allows each DELETE about 8.3
                ' hours (30000 / 3600). The value stays on the shared cmd after this method
                ' returns, so later commands run through this builder inherit it.
                cmd.CommandTimeout = 30000
                ' Only DbException is caught and ignored, so a table the database rejects is
                ' skipped and the loop moves on. Any other exception type leaves the loop at once
                ' and reaches the caller, including one from a provider whose errors do not derive
                ' from DbException.
                cmd.ExecuteNonQuery()

            Catch de As System.Data.Common.DbException

            End Try
        Next
    End Sub

    ''' <summary>
    ''' JV-LinkDBの作成（MSDE)
    ''' </summary>
    ''' <remarks></remarks>
    Public Function CreateDB() As Boolean

        'DB名
        Dim dbName As String = "everydb"

        ' The database name appears twice: once in dbName, used for ChangeDatabase, and once
        ' hard-coded in the CREATE DATABASE text. Renaming requires changing both.
        Dim sql As String
        ''create database everydb
        sql = "create database everydb"
        ' Cleared so that nothing left on the shared command is sent along with the CREATE
        ' DATABASE statement.
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        ' No Try here. If the statement fails, for example because the name is already in use, the
        ' exception reaches the caller and the connection's current database is not changed.
        cmd.ExecuteNonQuery()

        ''use everydb に設定されているDBの変更
        con.ChangeDatabase(dbName)
        ' By this point the connection's current database is everydb, so a later CreateAllTable on
        ' this builder creates its tables there. True is returned on every path that finishes;
        ' failure shows up only as an exception.
        Return True
    End Function

    ''' <summary>
    ''' DBの作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Function CreateAllTable(ByVal dbType As Integer) As Boolean

        ' createSql returns a fresh array on each call, so the Regex rewrites below change only
        ' this local copy and never the statements another caller would get.
        Dim sql() As String = createSql()
        ' The session statement makes VARCHAR(n) lengths count characters instead of bytes, on
        ' databases that accept this ALTER SESSION setting. It has to run before the CREATE TABLE
        ' loop, because each column's length rule is fixed when its table is created.
        Const SESSION_NLS_LENGTH_SEMANTICS As String = "ALTER SESSION SET NLS_LENGTH_SEMANTICS='CHAR'"

        ' Only dbType 4 runs the session statement; every other value skips it.
        If dbType = 4 Then
            Try

                cmd.Parameters.Clear()
                cmd.CommandText = SESSION_NLS_LENGTH_SEMANTICS
                ' Any exception is swallowed. If the setting is rejected, the tables below are
                ' still created, under whatever length rule the session already had.
                cmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If

        ' Each of the 52 CREATE TABLE statements is attempted in array order. No statement depends
        ' on an earlier one, because no table refers to another.
        For i As Integer = 0 To sql.Length - 1
            Try

                ' Parameters are cleared for each statement, so nothing from outside the class is
                ' sent with any CREATE TABLE.
                cmd.Parameters.Clear()
                ' For dbType 3 only, two column names are wrapped in square brackets before the
                ' statement runs; every other dbType sends the text unchanged.
                If dbType = 3 Then
                    ' The pattern needs a comma directly before Year, so it matches only the
                    ' column definition, which always follows the previous column's trailing
                    ' comma. Example: "VARCHAR(0008),Year                        VARCHAR(0004),"
                    ' becomes "VARCHAR(0008),[Year] VARCHAR(0004),", with the run of spaces
                    ' reduced to one. Names such as Setyear or Birthyear, and "(Year," in the key
                    ' clause, do not match. The match is case-sensitive.
                    sql(i) = Text.RegularExpressions.Regex.Replace(sql(i), ",(Year) +VARCHAR", ",[Year] VARCHAR")
                    ' The same rewrite for a column named exactly Time, which among these tables
                    ' is defined only in UMA_RACE. Happyotime, Rectime, Chokyotime and Dmtime do
                    ' not have Time directly after a comma, so they stay untouched.
                    sql(i) = Text.RegularExpressions.Regex.Replace(sql(i), ",(Time) +VARCHAR", ",[Time] VARCHAR")

                End If
                cmd.CommandText = sql(i)
                ' Every exception is caught, so a table that already exists, or any statement the
                ' database rejects, is skipped silently and the loop continues with the next
                ' table.
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next
        ' True is returned however many statements failed, so the result does not show whether any
        ' table was actually created.
        Return True
    End Function


    ''' <summary>
    ''' 作成するTABLE名の一覧を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function tableName() As String()

        ' The same 52 names in the same order as DropTableList, so for every i, tableName()(i) and
        ' DropTableList()(i) refer to the same table.
        Dim tbl(51) As String
        tbl(0) = "TOKU_RACE"
        tbl(1) = "TOKU"
        tbl(2) = "RACE"
        tbl(3) = "UMA_RACE"
        tbl(4) = "HARAI"
        tbl(5) = "HYOSU"
        tbl(6) = "HYOSU_TANPUKU"
        tbl(7) = "HYOSU_WAKU"
        tbl(8) = "HYOSU_UMARENWIDE"
        tbl(9) = "HYOSU_UMATAN"
        tbl(10) = "HYOSU_SANREN"
        ' Index 11 is HYOSU2 here and in both delete lists. createSql stores HYOSU2's CREATE
        ' statement at 12 and HYOSU_SANRENTAN's at 11.
        tbl(11) = "HYOSU2"
        tbl(12) = "HYOSU_SANRENTAN"
        tbl(13) = "ODDS_TANPUKUWAKU_HEAD"
        tbl(14) = "ODDS_TANPUKU"
        tbl(15) = "ODDS_WAKU"
        tbl(16) = "ODDS_UMAREN_HEAD"
        tbl(17) = "ODDS_UMAREN"
        tbl(18) = "ODDS_WIDE_HEAD"
        tbl(19) = "ODDS_WIDE"
        tbl(20) = "ODDS_UMATAN_HEAD"
        tbl(21) = "ODDS_UMATAN"
        tbl(22) = "ODDS_SANREN_HEAD"
        tbl(23) = "ODDS_SANREN"
        tbl(24) = "ODDS_SANRENTAN_HEAD"
        tbl(25) = "ODDS_SANRENTAN"
        tbl(26) = "UMA"
        tbl(27) = "KISYU"
        tbl(28) = "KISYU_SEISEKI"
        tbl(29) = "CHOKYO"
        tbl(30) = "CHOKYO_SEISEKI"
        tbl(31) = "SEISAN"
        tbl(32) = "BANUSI"
        tbl(33) = "HANSYOKU"
        tbl(34) = "SANKU"
        tbl(35) = "RECORD"
        tbl(36) = "HANRO"
        tbl(37) = "BATAIJYU"
        tbl(38) = "TENKO_BABA"
        tbl(39) = "TORIKESI_JYOGAI"
        tbl(40) = "KISYU_CHANGE"
        tbl(41) = "HASSOU_JIKOKU_CHANGE"
        tbl(42) = "COURSE_CHANGE"
        tbl(43) = "MINING"
        tbl(44) = "SCHEDULE"
        tbl(45) = "JODDS_TANPUKUWAKU_HEAD"
        tbl(46) = "JODDS_TANPUKU"
        tbl(47) = "JODDS_WAKU"
        tbl(48) = "JODDS_UMAREN_HEAD"
        tbl(49) = "JODDS_UMAREN"
        tbl(50) = "SALE"
        tbl(51) = "BAMEIORIGIN"

        ' A new array on each call, built from literals only; it does not read the database.
        Return tbl
    End Function

    ''' <summary>
    ''' DB-CREATE用のSQL群を作成する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function createSql() As String()
        ' Bound 51 gives 52 statements, and every index from 0 to 51 is assigned exactly once
        ' below. An index left unassigned would stay Nothing and would still be handed to
        ' ExecuteNonQuery by CreateAllTable.
        Dim tbl(51) As String
        ' One builder per table. Each block below replaces sb with a new StringBuilder, appends
        ' the header, one piece per column and the key clause, then stores sb.ToString() at its
        ' own index.
        Dim sb As System.Text.StringBuilder
        ''------------------------------------
        '' 更新対象全TABLE定義
        ''------------------------------------

        ''TOKU_RACE 特別登録馬
        sb = New System.Text.StringBuilder
        ' Pieces are appended with no spaces or line breaks between them, so each statement is one
        ' long line. Every column piece ends in a comma, which is what lets CreateAllTable's
        ' patterns find ",Year" and ",Time".
        sb.Append("CREATE TABLE TOKU_RACE (")
        ' Widths are zero-padded to four digits, so VARCHAR(0002) is read as length 2; the padding
        ' only keeps the text aligned. Every column in every table below is VARCHAR, and no other
        ' type is used.
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Youbicd                     VARCHAR(0001),")
        sb.Append("Tokunum                     VARCHAR(0004),")
        sb.Append("Hondai                      VARCHAR(0060),")
        sb.Append("Fukudai                     VARCHAR(0060),")
        sb.Append("Kakko                       VARCHAR(0060),")
        sb.Append("Hondaieng                   VARCHAR(0120),")
        sb.Append("Fukudaieng                  VARCHAR(0120),")
        sb.Append("Kakkoeng                    VARCHAR(0120),")
        sb.Append("Ryakusyo10                  VARCHAR(0020),")
        sb.Append("Ryakusyo6                   VARCHAR(0012),")
        sb.Append("Ryakusyo3                   VARCHAR(0006),")
        sb.Append("Kubun                       VARCHAR(0001),")
        sb.Append("Nkai                        VARCHAR(0003),")
        sb.Append("Gradecd                     VARCHAR(0001),")
        sb.Append("Syubetucd                   VARCHAR(0002),")
        sb.Append("Kigocd                      VARCHAR(0003),")
        sb.Append("Jyuryocd                    VARCHAR(0001),")
        sb.Append("Jyokencd1                   VARCHAR(0003),")
        sb.Append("Jyokencd2                   VARCHAR(0003),")
        sb.Append("Jyokencd3                   VARCHAR(0003),")
        sb.Append("Jyokencd4                   VARCHAR(0003),")
        sb.Append("Jyokencd5                   VARCHAR(0003),")
        sb.Append("Kyori                       VARCHAR(0004),")
        sb.Append("Trackcd                     VARCHAR(0002),")
        sb.Append("Coursekubuncd               VARCHAR(0002),")
        sb.Append("Handidate                   VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0003),")

        ' The key clause must be the last append. It follows the last column's trailing comma and
        ' supplies both the key's and the table's closing parenthesis. It allows one row per
        ' combination of Year, MonthDay, JyoCD, Kaiji, Nichiji and RaceNum, called the six-column
        ' key below. MonthDay and JyoCD differ in case from the column names Monthday and Jyocd,
        ' so this relies on unquoted identifiers being matched without regard to case.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")

        ' Index 0, the same slot TOKU_RACE has in tableName and DropTableList.
        tbl(0) = sb.ToString()

        ''TOKU 特別登録馬
        sb = New System.Text.StringBuilder
        ' TOKU has no Recordspec or Datakubun and starts with Makedate. It then shares the columns
        ' Year through Racenum, with the same widths, with TOKU_RACE.
        sb.Append("CREATE TABLE TOKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Num                         VARCHAR(0003),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Bamei                       VARCHAR(0036),")
        sb.Append("Umakigocd                   VARCHAR(0002),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Tozaicd                     VARCHAR(0001),")
        sb.Append("Chokyosicode                VARCHAR(0005),")
        sb.Append("Chokyosiryakusyo            VARCHAR(0008),")
        sb.Append("Futan                       VARCHAR(0003),")
        sb.Append("Koryu                       VARCHAR(0001),")
        ' The key extends TOKU_RACE's six-column key with Num (3 wide), so one six-column key can
        ' own many TOKU rows, one for each distinct Num.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Num))")

        tbl(1) = sb.ToString()

        ''RACE レース詳細
        sb = New System.Text.StringBuilder
        ' RACE starts like TOKU_RACE and then adds many columns. Several have a twin with a before
        ' suffix and the same width: Gradecd/Gradecdbefore 1, Kyori/Kyoribefore 4,
        ' Trackcd/Trackcdbefore 2, Coursekubuncd/Coursekubuncdbefore 2, Hassotime/Hassotimebefore
        ' 4.
        sb.Append("CREATE TABLE RACE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Youbicd                     VARCHAR(0001),")
        sb.Append("Tokunum                     VARCHAR(0004),")
        sb.Append("Hondai                      VARCHAR(0060),")
        sb.Append("Fukudai                     VARCHAR(0060),")
        sb.Append("Kakko                       VARCHAR(0060),")
        sb.Append("Hondaieng                   VARCHAR(0120),")
        sb.Append("Fukudaieng                  VARCHAR(0120),")
        sb.Append("Kakkoeng                    VARCHAR(0120),")
        sb.Append("Ryakusyo10                  VARCHAR(0020),")
        sb.Append("Ryakusyo6                   VARCHAR(0012),")
        sb.Append("Ryakusyo3                   VARCHAR(0006),")
        sb.Append("Kubun                       VARCHAR(0001),")
        sb.Append("Nkai                        VARCHAR(0003),")
        sb.Append("Gradecd                     VARCHAR(0001),")
        sb.Append("Gradecdbefore               VARCHAR(0001),")
        sb.Append("Syubetucd                   VARCHAR(0002),")
        sb.Append("Kigocd                      VARCHAR(0003),")
        sb.Append("Jyuryocd                    VARCHAR(0001),")
        sb.Append("Jyokencd1                   VARCHAR(0003),")
        sb.Append("Jyokencd2                   VARCHAR(0003),")
        sb.Append("Jyokencd3                   VARCHAR(0003),")
        sb.Append("Jyokencd4                   VARCHAR(0003),")
        sb.Append("Jyokencd5                   VARCHAR(0003),")
        sb.Append("Jyokenname                  VARCHAR(0060),")
        sb.Append("Kyori                       VARCHAR(0004),")
        sb.Append("Kyoribefore                 VARCHAR(0004),")
        sb.Append("Trackcd                     VARCHAR(0002),")
        sb.Append("Trackcdbefore               VARCHAR(0002),")
        sb.Append("Coursekubuncd               VARCHAR(0002),")
        sb.Append("Coursekubuncdbefore         VARCHAR(0002),")
        ' Seven Honsyokin columns against five Honsyokinbefore columns, then five Fukasyokin
        ' against three Fukasyokinbefore, all 8 wide. The before sets are shorter, not a
        ' column-for-column copy, so code filling them must use different counts.
        sb.Append("Honsyokin1                  VARCHAR(0008),")
        sb.Append("Honsyokin2                  VARCHAR(0008),")
        sb.Append("Honsyokin3                  VARCHAR(0008),")
        sb.Append("Honsyokin4                  VARCHAR(0008),")
        sb.Append("Honsyokin5                  VARCHAR(0008),")
        sb.Append("Honsyokin6                  VARCHAR(0008),")
        sb.Append("Honsyokin7                  VARCHAR(0008),")
        sb.Append("Honsyokinbefore1            VARCHAR(0008),")
        sb.Append("Honsyokinbefore2            VARCHAR(0008),")
        sb.Append("Honsyokinbefore3            VARCHAR(0008),")
        sb.Append("Honsyokinbefore4            VARCHAR(0008),")
        sb.Append("Honsyokinbefore5            VARCHAR(0008),")
        sb.Append("Fukasyokin1                 VARCHAR(0008),")
        sb.Append("Fukasyokin2                 VARCHAR(0008),")
        sb.Append("Fukasyokin3                 VARCHAR(0008),")
        sb.Append("Fukasyokin4                 VARCHAR(0008),")
        sb.Append("Fukasyokin5                 VARCHAR(0008),")
        sb.Append("Fukasyokinbefore1           VARCHAR(0008),")
        sb.Append("Fukasyokinbefore2           VARCHAR(0008),")
        sb.Append("Fukasyokinbefore3           VARCHAR(0008),")
        sb.Append("Hassotime                   VARCHAR(0004),")
        sb.Append("Hassotimebefore             VARCHAR(0004),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Nyusentosu                  VARCHAR(0002),")
        sb.Append("Tenkocd                     VARCHAR(0001),")
        sb.Append("Sibababacd                  VARCHAR(0001),")
        sb.Append("Dirtbabacd                  VARCHAR(0001),")
        ' Twenty-five Laptime columns, each 3 wide, in numeric order. The slot count is fixed, so
        ' one row holds at most 25 such values.
        sb.Append("Laptime1                    VARCHAR(0003),")
        sb.Append("Laptime2                    VARCHAR(0003),")
        sb.Append("Laptime3                    VARCHAR(0003),")
        sb.Append("Laptime4                    VARCHAR(0003),")
        sb.Append("Laptime5                    VARCHAR(0003),")
        sb.Append("Laptime6                    VARCHAR(0003),")
        sb.Append("Laptime7                    VARCHAR(0003),")
        sb.Append("Laptime8                    VARCHAR(0003),")
        sb.Append("Laptime9                    VARCHAR(0003),")
        sb.Append("Laptime10                   VARCHAR(0003),")
        sb.Append("Laptime11                   VARCHAR(0003),")
        sb.Append("Laptime12                   VARCHAR(0003),")
        sb.Append("Laptime13                   VARCHAR(0003),")
        sb.Append("Laptime14                   VARCHAR(0003),")
        sb.Append("Laptime15                   VARCHAR(0003),")
        sb.Append("Laptime16                   VARCHAR(0003),")
        sb.Append("Laptime17                   VARCHAR(0003),")
        sb.Append("Laptime18                   VARCHAR(0003),")
        sb.Append("Laptime19                   VARCHAR(0003),")
        sb.Append("Laptime20                   VARCHAR(0003),")
        sb.Append("Laptime21                   VARCHAR(0003),")
        sb.Append("Laptime22                   VARCHAR(0003),")
        sb.Append("Laptime23                   VARCHAR(0003),")
        sb.Append("Laptime24                   VARCHAR(0003),")
        sb.Append("Laptime25                   VARCHAR(0003),")
        sb.Append("Syogaimiletime              VARCHAR(0004),")
        sb.Append("Harontimes3                 VARCHAR(0003),")
        sb.Append("Harontimes4                 VARCHAR(0003),")
        sb.Append("Harontimel3                 VARCHAR(0003),")
        sb.Append("Harontimel4                 VARCHAR(0003),")
        ' Four groups of Corner (1), Syukaisu (1) and Jyuni (70), numbered 1 to 4. Jyuni is wider
        ' than any other column here except the 120-wide Hondaieng, Fukudaieng and Kakkoeng.
        sb.Append("Corner1                     VARCHAR(0001),")
        sb.Append("Syukaisu1                   VARCHAR(0001),")
        sb.Append("Jyuni1                      VARCHAR(0070),")
        sb.Append("Corner2                     VARCHAR(0001),")
        sb.Append("Syukaisu2                   VARCHAR(0001),")
        sb.Append("Jyuni2                      VARCHAR(0070),")
        sb.Append("Corner3                     VARCHAR(0001),")
        sb.Append("Syukaisu3                   VARCHAR(0001),")
        sb.Append("Jyuni3                      VARCHAR(0070),")
        sb.Append("Corner4                     VARCHAR(0001),")
        sb.Append("Syukaisu4                   VARCHAR(0001),")
        sb.Append("Jyuni4                      VARCHAR(0070),")
        sb.Append("Recordupkubun               VARCHAR(0001),")

        ' Same six-column key as TOKU_RACE, so RACE holds one row per key combination.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")

        tbl(2) = sb.ToString()

        ''UMA_RACE 馬毎レース情報
        sb = New System.Text.StringBuilder
        ' UMA_RACE starts with the same nine columns as RACE, Recordspec through Racenum, with the
        ' same widths. The key columns therefore line up with RACE, TOKU_RACE and the other tables
        ' keyed on the six columns.
        sb.Append("CREATE TABLE UMA_RACE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Wakuban                     VARCHAR(0001),")
        sb.Append("Umaban                      VARCHAR(0002),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Bamei                       VARCHAR(0036),")
        sb.Append("Umakigocd                   VARCHAR(0002),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Hinsyucd                    VARCHAR(0001),")
        sb.Append("Keirocd                     VARCHAR(0002),")
        sb.Append("Barei                       VARCHAR(0002),")
        sb.Append("Tozaicd                     VARCHAR(0001),")
        sb.Append("Chokyosicode                VARCHAR(0005),")
        sb.Append("Chokyosiryakusyo            VARCHAR(0008),")
        sb.Append("Banusicode                  VARCHAR(0006),")
        sb.Append("Banusiname                  VARCHAR(0064),")
        sb.Append("Fukusyoku                   VARCHAR(0060),")
        ' Reserved1 (60), Reserved2 (1), Reserved3 and Reserved4 (3 each) are ordinary VARCHAR
        ' columns. They take part in the column order like every other column.
        sb.Append("Reserved1                   VARCHAR(0060),")
        sb.Append("Futan                       VARCHAR(0003),")
        sb.Append("Futanbefore                 VARCHAR(0003),")
        sb.Append("Blinker                     VARCHAR(0001),")
        sb.Append("Reserved2                   VARCHAR(0001),")
        sb.Append("Kisyucode                   VARCHAR(0005),")
        sb.Append("Kisyucodebefore             VARCHAR(0005),")
        sb.Append("Kisyuryakusyo               VARCHAR(0008),")
        sb.Append("Kisyuryakusyobefore         VARCHAR(0008),")
        sb.Append("Minaraicd                   VARCHAR(0001),")
        sb.Append("Minaraicdbefore             VARCHAR(0001),")
        sb.Append("Bataijyu                    VARCHAR(0003),")
        sb.Append("Zogenfugo                   VARCHAR(0001),")
        sb.Append("Zogensa                     VARCHAR(0003),")
        sb.Append("Ijyocd                      VARCHAR(0001),")
        sb.Append("Nyusenjyuni                 VARCHAR(0002),")
        sb.Append("Kakuteijyuni                VARCHAR(0002),")
        sb.Append("Dochakukubun                VARCHAR(0001),")
        sb.Append("Dochakutosu                 VARCHAR(0001),")
        ' This is the column CreateAllTable rewrites to [Time] when dbType is 3. The rewrite
        ' depends on the exact name Time and on a comma directly before it, so renaming it or
        ' making it the first column would escape the rewrite.
        sb.Append("Time                        VARCHAR(0004),")
        sb.Append("Chakusacd                   VARCHAR(0003),")
        sb.Append("Chakusacdp                  VARCHAR(0003),")
        sb.Append("Chakusacdpp                 VARCHAR(0003),")
        sb.Append("Jyuni1C                     VARCHAR(0002),")
        sb.Append("Jyuni2C                     VARCHAR(0002),")
        sb.Append("Jyuni3C                     VARCHAR(0002),")
        sb.Append("Jyuni4C                     VARCHAR(0002),")
        sb.Append("Odds                        VARCHAR(0004),")
        sb.Append("Ninki                       VARCHAR(0002),")
        sb.Append("Honsyokin                   VARCHAR(0008),")
        sb.Append("Fukasyokin                  VARCHAR(0008),")
        sb.Append("Reserved3                   VARCHAR(0003),")
        sb.Append("Reserved4                   VARCHAR(0003),")
        sb.Append("Harontimel4                 VARCHAR(0003),")
        sb.Append("Harontimel3                 VARCHAR(0003),")
        ' Three numbered pairs of Kettonum and Bamei, 1 to 3. They use the same widths, 10 and 36,
        ' as the unnumbered Kettonum and Bamei near the top of the table.
        sb.Append("Kettonum1                   VARCHAR(0010),")
        sb.Append("Bamei1                      VARCHAR(0036),")
        sb.Append("Kettonum2                   VARCHAR(0010),")
        sb.Append("Bamei2                      VARCHAR(0036),")
        sb.Append("Kettonum3                   VARCHAR(0010),")
        sb.Append("Bamei3                      VARCHAR(0036),")
        sb.Append("Timediff                    VARCHAR(0004),")
        sb.Append("Recordupkubun               VARCHAR(0001),")
        sb.Append("Dmkubun                     VARCHAR(0001),")
        ' Dmtime (5), Dmgosap and Dmgosam (4 each) have the same widths as the numbered Dmtime,
        ' Dmgosap and Dmgosam groups in MINING.
        sb.Append("Dmtime                      VARCHAR(0005),")
        sb.Append("Dmgosap                     VARCHAR(0004),")
        sb.Append("Dmgosam                     VARCHAR(0004),")
        sb.Append("Dmjyuni                     VARCHAR(0002),")
        sb.Append("Kyakusitukubun              VARCHAR(0001),")

        ' Eight-column key: the six shared columns plus Umaban and KettoNum. Within one six-column
        ' key, the same Umaban may appear with different KettoNum values, and the same KettoNum
        ' with different Umaban values.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Umaban,KettoNum))")

        tbl(3) = sb.ToString()

        ''HARAI 払戻
        sb = New System.Text.StringBuilder
        ' HARAI opens with the same eleven columns and widths as HYOSU, from Recordspec through
        ' Syussotosu.
        sb.Append("CREATE TABLE HARAI (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        ' Three runs of nine one-character flags, numbered 1 to 9: Fuseirituflag, Tokubaraiflag
        ' and Henkanflag.
        sb.Append("Fuseirituflag1              VARCHAR(0001),")
        sb.Append("Fuseirituflag2              VARCHAR(0001),")
        sb.Append("Fuseirituflag3              VARCHAR(0001),")
        sb.Append("Fuseirituflag4              VARCHAR(0001),")
        sb.Append("Fuseirituflag5              VARCHAR(0001),")
        sb.Append("Fuseirituflag6              VARCHAR(0001),")
        sb.Append("Fuseirituflag7              VARCHAR(0001),")
        sb.Append("Fuseirituflag8              VARCHAR(0001),")
        sb.Append("Fuseirituflag9              VARCHAR(0001),")
        sb.Append("Tokubaraiflag1              VARCHAR(0001),")
        sb.Append("Tokubaraiflag2              VARCHAR(0001),")
        sb.Append("Tokubaraiflag3              VARCHAR(0001),")
        sb.Append("Tokubaraiflag4              VARCHAR(0001),")
        sb.Append("Tokubaraiflag5              VARCHAR(0001),")
        sb.Append("Tokubaraiflag6              VARCHAR(0001),")
        sb.Append("Tokubaraiflag7              VARCHAR(0001),")
        sb.Append("Tokubaraiflag8              VARCHAR(0001),")
        sb.Append("Tokubaraiflag9              VARCHAR(0001),")
        sb.Append("Henkanflag1                 VARCHAR(0001),")
        sb.Append("Henkanflag2                 VARCHAR(0001),")
        sb.Append("Henkanflag3                 VARCHAR(0001),")
        sb.Append("Henkanflag4                 VARCHAR(0001),")
        sb.Append("Henkanflag5                 VARCHAR(0001),")
        sb.Append("Henkanflag6                 VARCHAR(0001),")
        sb.Append("Henkanflag7                 VARCHAR(0001),")
        sb.Append("Henkanflag8                 VARCHAR(0001),")
        sb.Append("Henkanflag9                 VARCHAR(0001),")
        ' Henkanuma runs from 1 to 28, and Henkanwaku and Henkandowaku from 1 to 8, all one
        ' character wide. HYOSU repeats exactly these 44 columns.
        sb.Append("Henkanuma1                  VARCHAR(0001),")
        sb.Append("Henkanuma2                  VARCHAR(0001),")
        sb.Append("Henkanuma3                  VARCHAR(0001),")
        sb.Append("Henkanuma4                  VARCHAR(0001),")
        sb.Append("Henkanuma5                  VARCHAR(0001),")
        sb.Append("Henkanuma6                  VARCHAR(0001),")
        sb.Append("Henkanuma7                  VARCHAR(0001),")
        sb.Append("Henkanuma8                  VARCHAR(0001),")
        sb.Append("Henkanuma9                  VARCHAR(0001),")
        sb.Append("Henkanuma10                 VARCHAR(0001),")
        sb.Append("Henkanuma11                 VARCHAR(0001),")
        sb.Append("Henkanuma12                 VARCHAR(0001),")
        sb.Append("Henkanuma13                 VARCHAR(0001),")
        sb.Append("Henkanuma14                 VARCHAR(0001),")
        sb.Append("Henkanuma15                 VARCHAR(0001),")
        sb.Append("Henkanuma16                 VARCHAR(0001),")
        sb.Append("Henkanuma17                 VARCHAR(0001),")
        sb.Append("Henkanuma18                 VARCHAR(0001),")
        sb.Append("Henkanuma19                 VARCHAR(0001),")
        sb.Append("Henkanuma20                 VARCHAR(0001),")
        sb.Append("Henkanuma21                 VARCHAR(0001),")
        sb.Append("Henkanuma22                 VARCHAR(0001),")
        sb.Append("Henkanuma23                 VARCHAR(0001),")
        sb.Append("Henkanuma24                 VARCHAR(0001),")
        sb.Append("Henkanuma25                 VARCHAR(0001),")
        sb.Append("Henkanuma26                 VARCHAR(0001),")
        sb.Append("Henkanuma27                 VARCHAR(0001),")
        sb.Append("Henkanuma28                 VARCHAR(0001),")
        sb.Append("Henkanwaku1                 VARCHAR(0001),")
        sb.Append("Henkanwaku2                 VARCHAR(0001),")
        sb.Append("Henkanwaku3                 VARCHAR(0001),")
        sb.Append("Henkanwaku4                 VARCHAR(0001),")
        sb.Append("Henkanwaku5                 VARCHAR(0001),")
        sb.Append("Henkanwaku6                 VARCHAR(0001),")
        sb.Append("Henkanwaku7                 VARCHAR(0001),")
        sb.Append("Henkanwaku8                 VARCHAR(0001),")
        sb.Append("Henkandowaku1               VARCHAR(0001),")
        sb.Append("Henkandowaku2               VARCHAR(0001),")
        sb.Append("Henkandowaku3               VARCHAR(0001),")
        sb.Append("Henkandowaku4               VARCHAR(0001),")
        sb.Append("Henkandowaku5               VARCHAR(0001),")
        sb.Append("Henkandowaku6               VARCHAR(0001),")
        sb.Append("Henkandowaku7               VARCHAR(0001),")
        sb.Append("Henkandowaku8               VARCHAR(0001),")
        ' Pay columns come in numbered triplets: an umaban or kumi column, a pay column that is
        ' always 9 wide, and a ninki column. The number of triplets per kind is fixed: Paytansyo
        ' 3, Payfukusyo 5, Paywakuren 3, Payumaren 3, Paywide 7, Payreserved1 3, Payumatan 6,
        ' Paysanrenpuku 3 and Paysanrentan 6.
        sb.Append("Paytansyoumaban1            VARCHAR(0002),")
        sb.Append("Paytansyopay1               VARCHAR(0009),")
        sb.Append("Paytansyoninki1             VARCHAR(0002),")
        sb.Append("Paytansyoumaban2            VARCHAR(0002),")
        sb.Append("Paytansyopay2               VARCHAR(0009),")
        sb.Append("Paytansyoninki2             VARCHAR(0002),")
        sb.Append("Paytansyoumaban3            VARCHAR(0002),")
        sb.Append("Paytansyopay3               VARCHAR(0009),")
        sb.Append("Paytansyoninki3             VARCHAR(0002),")
        sb.Append("Payfukusyoumaban1           VARCHAR(0002),")
        sb.Append("Payfukusyopay1              VARCHAR(0009),")
        sb.Append("Payfukusyoninki1            VARCHAR(0002),")
        sb.Append("Payfukusyoumaban2           VARCHAR(0002),")
        sb.Append("Payfukusyopay2              VARCHAR(0009),")
        sb.Append("Payfukusyoninki2            VARCHAR(0002),")
        sb.Append("Payfukusyoumaban3           VARCHAR(0002),")
        sb.Append("Payfukusyopay3              VARCHAR(0009),")
        sb.Append("Payfukusyoninki3            VARCHAR(0002),")
        sb.Append("Payfukusyoumaban4           VARCHAR(0002),")
        sb.Append("Payfukusyopay4              VARCHAR(0009),")
        sb.Append("Payfukusyoninki4            VARCHAR(0002),")
        sb.Append("Payfukusyoumaban5           VARCHAR(0002),")
        sb.Append("Payfukusyopay5              VARCHAR(0009),")
        sb.Append("Payfukusyoninki5            VARCHAR(0002),")
        sb.Append("Paywakurenkumi1             VARCHAR(0002),")
        sb.Append("Paywakurenpay1              VARCHAR(0009),")
        sb.Append("Paywakurenninki1            VARCHAR(0002),")
        sb.Append("Paywakurenkumi2             VARCHAR(0002),")
        sb.Append("Paywakurenpay2              VARCHAR(0009),")
        sb.Append("Paywakurenninki2            VARCHAR(0002),")
        sb.Append("Paywakurenkumi3             VARCHAR(0002),")
        sb.Append("Paywakurenpay3              VARCHAR(0009),")
        sb.Append("Paywakurenninki3            VARCHAR(0002),")
        ' From Payumaren on, kumi is 4 wide, and 6 for the two sanren kinds; ninki is 3 wide, and
        ' 4 for Paysanrentan. These are the Kumi and Ninki widths the matching HYOSU_ and ODDS_
        ' detail tables use. Paywakuren's 2 and 2 likewise match HYOSU_WAKU.
        sb.Append("Payumarenkumi1              VARCHAR(0004),")
        sb.Append("Payumarenpay1               VARCHAR(0009),")
        sb.Append("Payumarenninki1             VARCHAR(0003),")
        sb.Append("Payumarenkumi2              VARCHAR(0004),")
        sb.Append("Payumarenpay2               VARCHAR(0009),")
        sb.Append("Payumarenninki2             VARCHAR(0003),")
        sb.Append("Payumarenkumi3              VARCHAR(0004),")
        sb.Append("Payumarenpay3               VARCHAR(0009),")
        sb.Append("Payumarenninki3             VARCHAR(0003),")
        sb.Append("Paywidekumi1                VARCHAR(0004),")
        sb.Append("Paywidepay1                 VARCHAR(0009),")
        sb.Append("Paywideninki1               VARCHAR(0003),")
        sb.Append("Paywidekumi2                VARCHAR(0004),")
        sb.Append("Paywidepay2                 VARCHAR(0009),")
        sb.Append("Paywideninki2               VARCHAR(0003),")
        sb.Append("Paywidekumi3                VARCHAR(0004),")
        sb.Append("Paywidepay3                 VARCHAR(0009),")
        sb.Append("Paywideninki3               VARCHAR(0003),")
        sb.Append("Paywidekumi4                VARCHAR(0004),")
        sb.Append("Paywidepay4                 VARCHAR(0009),")
        sb.Append("Paywideninki4               VARCHAR(0003),")
        sb.Append("Paywidekumi5                VARCHAR(0004),")
        sb.Append("Paywidepay5                 VARCHAR(0009),")
        sb.Append("Paywideninki5               VARCHAR(0003),")
        sb.Append("Paywidekumi6                VARCHAR(0004),")
        sb.Append("Paywidepay6                 VARCHAR(0009),")
        sb.Append("Paywideninki6               VARCHAR(0003),")
        sb.Append("Paywidekumi7                VARCHAR(0004),")
        sb.Append("Paywidepay7                 VARCHAR(0009),")
        sb.Append("Paywideninki7               VARCHAR(0003),")
        sb.Append("Payreserved1Kumi1           VARCHAR(0004),")
        sb.Append("Payreserved1Pay1            VARCHAR(0009),")
        sb.Append("Payreserved1Ninki1          VARCHAR(0003),")
        sb.Append("Payreserved1Kumi2           VARCHAR(0004),")
        sb.Append("Payreserved1Pay2            VARCHAR(0009),")
        sb.Append("Payreserved1Ninki2          VARCHAR(0003),")
        sb.Append("Payreserved1Kumi3           VARCHAR(0004),")
        sb.Append("Payreserved1Pay3            VARCHAR(0009),")
        sb.Append("Payreserved1Ninki3          VARCHAR(0003),")
        sb.Append("Payumatankumi1              VARCHAR(0004),")
        sb.Append("Payumatanpay1               VARCHAR(0009),")
        sb.Append("Payumatanninki1             VARCHAR(0003),")
        sb.Append("Payumatankumi2              VARCHAR(0004),")
        sb.Append("Payumatanpay2               VARCHAR(0009),")
        sb.Append("Payumatanninki2             VARCHAR(0003),")
        sb.Append("Payumatankumi3              VARCHAR(0004),")
        sb.Append("Payumatanpay3               VARCHAR(0009),")
        sb.Append("Payumatanninki3             VARCHAR(0003),")
        sb.Append("Payumatankumi4              VARCHAR(0004),")
        sb.Append("Payumatanpay4               VARCHAR(0009),")
        sb.Append("Payumatanninki4             VARCHAR(0003),")
        sb.Append("Payumatankumi5              VARCHAR(0004),")
        sb.Append("Payumatanpay5               VARCHAR(0009),")
        sb.Append("Payumatanninki5             VARCHAR(0003),")
        sb.Append("Payumatankumi6              VARCHAR(0004),")
        sb.Append("Payumatanpay6               VARCHAR(0009),")
        sb.Append("Payumatanninki6             VARCHAR(0003),")
        ' Paysanrenpuku and Paysanrentan share the 6-wide kumi. Only their ninki widths differ, 3
        ' against 4, and their triplet counts, 3 against 6.
        sb.Append("Paysanrenpukukumi1          VARCHAR(0006),")
        sb.Append("Paysanrenpukupay1           VARCHAR(0009),")
        sb.Append("Paysanrenpukuninki1         VARCHAR(0003),")
        sb.Append("Paysanrenpukukumi2          VARCHAR(0006),")
        sb.Append("Paysanrenpukupay2           VARCHAR(0009),")
        sb.Append("Paysanrenpukuninki2         VARCHAR(0003),")
        sb.Append("Paysanrenpukukumi3          VARCHAR(0006),")
        sb.Append("Paysanrenpukupay3           VARCHAR(0009),")
        sb.Append("Paysanrenpukuninki3         VARCHAR(0003),")
        sb.Append("Paysanrentankumi1           VARCHAR(0006),")
        sb.Append("Paysanrentanpay1            VARCHAR(0009),")
        sb.Append("Paysanrentanninki1          VARCHAR(0004),")
        sb.Append("Paysanrentankumi2           VARCHAR(0006),")
        sb.Append("Paysanrentanpay2            VARCHAR(0009),")
        sb.Append("Paysanrentanninki2          VARCHAR(0004),")
        sb.Append("Paysanrentankumi3           VARCHAR(0006),")
        sb.Append("Paysanrentanpay3            VARCHAR(0009),")
        sb.Append("Paysanrentanninki3          VARCHAR(0004),")
        sb.Append("Paysanrentankumi4           VARCHAR(0006),")
        sb.Append("Paysanrentanpay4            VARCHAR(0009),")
        sb.Append("Paysanrentanninki4          VARCHAR(0004),")
        sb.Append("Paysanrentankumi5           VARCHAR(0006),")
        sb.Append("Paysanrentanpay5            VARCHAR(0009),")
        sb.Append("Paysanrentanninki5          VARCHAR(0004),")
        sb.Append("Paysanrentankumi6           VARCHAR(0006),")
        sb.Append("Paysanrentanpay6            VARCHAR(0009),")
        sb.Append("Paysanrentanninki6          VARCHAR(0004),")

        ' One HARAI row per six-column key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")

        tbl(4) = sb.ToString()

        ''HYOSU 票数情報
        sb = New System.Text.StringBuilder
        ' HYOSU shares HARAI's first eleven columns and its Henkanuma, Henkanwaku and Henkandowaku
        ' runs. It has none of HARAI's pay triplets.
        sb.Append("CREATE TABLE HYOSU (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        ' Seven Hatubaiflag columns and then a single Fukuchakubaraikey, each one character wide.
        sb.Append("Hatubaiflag1                VARCHAR(0001),")
        sb.Append("Hatubaiflag2                VARCHAR(0001),")
        sb.Append("Hatubaiflag3                VARCHAR(0001),")
        sb.Append("Hatubaiflag4                VARCHAR(0001),")
        sb.Append("Hatubaiflag5                VARCHAR(0001),")
        sb.Append("Hatubaiflag6                VARCHAR(0001),")
        sb.Append("Hatubaiflag7                VARCHAR(0001),")
        sb.Append("Fukuchakubaraikey           VARCHAR(0001),")
        sb.Append("Henkanuma1                  VARCHAR(0001),")
        sb.Append("Henkanuma2                  VARCHAR(0001),")
        sb.Append("Henkanuma3                  VARCHAR(0001),")
        sb.Append("Henkanuma4                  VARCHAR(0001),")
        sb.Append("Henkanuma5                  VARCHAR(0001),")
        sb.Append("Henkanuma6                  VARCHAR(0001),")
        sb.Append("Henkanuma7                  VARCHAR(0001),")
        sb.Append("Henkanuma8                  VARCHAR(0001),")
        sb.Append("Henkanuma9                  VARCHAR(0001),")
        sb.Append("Henkanuma10                 VARCHAR(0001),")
        sb.Append("Henkanuma11                 VARCHAR(0001),")
        sb.Append("Henkanuma12                 VARCHAR(0001),")
        sb.Append("Henkanuma13                 VARCHAR(0001),")
        sb.Append("Henkanuma14                 VARCHAR(0001),")
        sb.Append("Henkanuma15                 VARCHAR(0001),")
        sb.Append("Henkanuma16                 VARCHAR(0001),")
        sb.Append("Henkanuma17                 VARCHAR(0001),")
        sb.Append("Henkanuma18                 VARCHAR(0001),")
        sb.Append("Henkanuma19                 VARCHAR(0001),")
        sb.Append("Henkanuma20                 VARCHAR(0001),")
        sb.Append("Henkanuma21                 VARCHAR(0001),")
        sb.Append("Henkanuma22                 VARCHAR(0001),")
        sb.Append("Henkanuma23                 VARCHAR(0001),")
        sb.Append("Henkanuma24                 VARCHAR(0001),")
        sb.Append("Henkanuma25                 VARCHAR(0001),")
        sb.Append("Henkanuma26                 VARCHAR(0001),")
        sb.Append("Henkanuma27                 VARCHAR(0001),")
        sb.Append("Henkanuma28                 VARCHAR(0001),")
        sb.Append("Henkanwaku1                 VARCHAR(0001),")
        sb.Append("Henkanwaku2                 VARCHAR(0001),")
        sb.Append("Henkanwaku3                 VARCHAR(0001),")
        sb.Append("Henkanwaku4                 VARCHAR(0001),")
        sb.Append("Henkanwaku5                 VARCHAR(0001),")
        sb.Append("Henkanwaku6                 VARCHAR(0001),")
        sb.Append("Henkanwaku7                 VARCHAR(0001),")
        sb.Append("Henkanwaku8                 VARCHAR(0001),")
        sb.Append("Henkandowaku1               VARCHAR(0001),")
        sb.Append("Henkandowaku2               VARCHAR(0001),")
        sb.Append("Henkandowaku3               VARCHAR(0001),")
        sb.Append("Henkandowaku4               VARCHAR(0001),")
        sb.Append("Henkandowaku5               VARCHAR(0001),")
        sb.Append("Henkandowaku6               VARCHAR(0001),")
        sb.Append("Henkandowaku7               VARCHAR(0001),")
        sb.Append("Henkandowaku8               VARCHAR(0001),")
        ' Fourteen Hyototal columns, each 11 wide. That is the same width as the Hyo, Tanhyo,
        ' Fukuhyo, Umarenhyo and Widehyo columns in the HYOSU_ detail tables.
        sb.Append("Hyototal1                   VARCHAR(0011),")
        sb.Append("Hyototal2                   VARCHAR(0011),")
        sb.Append("Hyototal3                   VARCHAR(0011),")
        sb.Append("Hyototal4                   VARCHAR(0011),")
        sb.Append("Hyototal5                   VARCHAR(0011),")
        sb.Append("Hyototal6                   VARCHAR(0011),")
        sb.Append("Hyototal7                   VARCHAR(0011),")
        sb.Append("Hyototal8                   VARCHAR(0011),")
        sb.Append("Hyototal9                   VARCHAR(0011),")
        sb.Append("Hyototal10                  VARCHAR(0011),")
        sb.Append("Hyototal11                  VARCHAR(0011),")
        sb.Append("Hyototal12                  VARCHAR(0011),")
        sb.Append("Hyototal13                  VARCHAR(0011),")
        sb.Append("Hyototal14                  VARCHAR(0011),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        ' Index 5, the same slot HYOSU has in the delete lists.
        tbl(5) = sb.ToString()

        ''HYOSU_TANPUKU 票数情報
        sb = New System.Text.StringBuilder
        ' The HYOSU_ detail tables have no Recordspec or Datakubun. Each begins with Makedate,
        ' then the six key columns, then its own detail columns.
        sb.Append("CREATE TABLE HYOSU_TANPUKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Umaban                      VARCHAR(0002),")
        sb.Append("Tanhyo                      VARCHAR(0011),")
        sb.Append("Tanninki                    VARCHAR(0002),")
        sb.Append("Fukuhyo                     VARCHAR(0011),")
        sb.Append("Fukuninki                   VARCHAR(0002),")

        ' The key adds Umaban, so each six-column key can hold one row per Umaban.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Umaban))")
        tbl(6) = sb.ToString()

        ''HYOSU_WAKU 票数情報
        sb = New System.Text.StringBuilder
        sb.Append("CREATE TABLE HYOSU_WAKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0002),")
        sb.Append("Hyo                         VARCHAR(0011),")
        sb.Append("Ninki                       VARCHAR(0002),")

        ' The key adds Kumi, which is 2 wide here. Hyo is 11 wide and Ninki 2.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(7) = sb.ToString()

        ''HYOSU_UMARENWIDE 票数情報 （馬連、ﾜｲﾄﾞ)
        sb = New System.Text.StringBuilder
        sb.Append("CREATE TABLE HYOSU_UMARENWIDE (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        ' Kumi is 4 wide here. One row carries both the Umarenhyo/Umarenninki and
        ' Widehyo/Wideninki pairs for the same Kumi; there is no separate HYOSU_WIDE table.
        sb.Append("Kumi                        VARCHAR(0004),")
        sb.Append("Umarenhyo                   VARCHAR(0011),")
        sb.Append("Umarenninki                 VARCHAR(0003),")
        sb.Append("Widehyo                     VARCHAR(0011),")
        sb.Append("Wideninki                   VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(8) = sb.ToString()

        ''HYOSU_UMATAN 票数情報 (馬単)
        sb = New System.Text.StringBuilder
        ' HYOSU_UMATAN uses the same widths as one pair of HYOSU_UMARENWIDE: Kumi 4, Hyo 11, Ninki
        ' 3.
        sb.Append("CREATE TABLE HYOSU_UMATAN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0004),")
        sb.Append("Hyo                         VARCHAR(0011),")
        sb.Append("Ninki                       VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(9) = sb.ToString()

        ''HYOSU_SANREN 票数情報 （三連複)
        sb = New System.Text.StringBuilder
        ' HYOSU_SANREN widens Kumi to 6, while Ninki stays 3 wide.
        sb.Append("CREATE TABLE HYOSU_SANREN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0006),")
        sb.Append("Hyo                         VARCHAR(0011),")
        sb.Append("Ninki                       VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(10) = sb.ToString()

        ''HYOSU_SANRENTAN 票数情報 （三連単)
        sb = New System.Text.StringBuilder
        ' HYOSU_SANRENTAN: Kumi 6 and Ninki 4, the widest Ninki among the HYOSU_ tables.
        sb.Append("CREATE TABLE HYOSU_SANRENTAN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0006),")
        sb.Append("Hyo                         VARCHAR(0011),")
        sb.Append("Ninki                       VARCHAR(0004),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        ' Stored at index 11, although DropTableList and tableName put HYOSU2 at 11 and
        ' HYOSU_SANRENTAN at 12. CreateAllTable runs the statements without regard to order, but
        ' any code pairing indexes across these lists would mismatch these two tables.
        tbl(11) = sb.ToString()

        ''HYOSU2 票数情報
        sb = New System.Text.StringBuilder
        ' HYOSU2 has HYOSU's eleven leading columns, but only one Hatubaiflag, eighteen Henkanuma
        ' columns and two Hyototal columns. It has no Henkanwaku, Henkandowaku or
        ' Fukuchakubaraikey.
        sb.Append("CREATE TABLE HYOSU2 (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Hatubaiflag1                VARCHAR(0001),")
        sb.Append("Henkanuma1                  VARCHAR(0001),")
        sb.Append("Henkanuma2                  VARCHAR(0001),")
        sb.Append("Henkanuma3                  VARCHAR(0001),")
        sb.Append("Henkanuma4                  VARCHAR(0001),")
        sb.Append("Henkanuma5                  VARCHAR(0001),")
        sb.Append("Henkanuma6                  VARCHAR(0001),")
        sb.Append("Henkanuma7                  VARCHAR(0001),")
        sb.Append("Henkanuma8                  VARCHAR(0001),")
        sb.Append("Henkanuma9                  VARCHAR(0001),")
        sb.Append("Henkanuma10                 VARCHAR(0001),")
        sb.Append("Henkanuma11                 VARCHAR(0001),")
        sb.Append("Henkanuma12                 VARCHAR(0001),")
        sb.Append("Henkanuma13                 VARCHAR(0001),")
        sb.Append("Henkanuma14                 VARCHAR(0001),")
        sb.Append("Henkanuma15                 VARCHAR(0001),")
        sb.Append("Henkanuma16                 VARCHAR(0001),")
        sb.Append("Henkanuma17                 VARCHAR(0001),")
        sb.Append("Henkanuma18                 VARCHAR(0001),")
        sb.Append("Hyototal1                   VARCHAR(0011),")
        sb.Append("Hyototal2                   VARCHAR(0011),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        ' Index 12, swapped with HYOSU_SANRENTAN relative to the other two lists.
        tbl(12) = sb.ToString()

        ''ODDS_TANPUKUWAKU_HEAD オッズ（単複枠)ヘッダー
        sb = New System.Text.StringBuilder
        ' Each ODDS_*_HEAD table opens with the nine columns Recordspec through Racenum, then
        ' Happyotime (8), Torokutosu and Syussotosu. Flags and 11-wide totals follow for the kinds
        ' the table covers; this one has three of each.
        sb.Append("CREATE TABLE ODDS_TANPUKUWAKU_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Tansyoflag                  VARCHAR(0001),")
        sb.Append("Fukusyoflag                 VARCHAR(0001),")
        sb.Append("Wakurenflag                 VARCHAR(0001),")
        sb.Append("Fukuchakubaraikey           VARCHAR(0001),")
        sb.Append("Totalhyosutansyo            VARCHAR(0011),")
        sb.Append("Totalhyosufukusyo           VARCHAR(0011),")
        sb.Append("Totalhyosuwakuren           VARCHAR(0011),")

        ' Happyotime is not in this key, so only one header row per six-column key can be stored.
        ' JODDS_TANPUKUWAKU_HEAD has an identical column list but adds Happyotime to its key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(13) = sb.ToString()

        ''ODDS_TANPUKU オッズ（単複）
        sb = New System.Text.StringBuilder
        ' ODDS_TANPUKU has no Happyotime column at all. JODDS_TANPUKU is this layout with
        ' Happyotime inserted after Racenum.
        sb.Append("CREATE TABLE ODDS_TANPUKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Umaban                      VARCHAR(0002),")
        ' Tanodds is a single column, while the Fuku odds are split into Fukuoddslow and
        ' Fukuoddshigh; all three are 4 wide. Tanninki and Fukuninki are each 2 wide.
        sb.Append("Tanodds                     VARCHAR(0004),")
        sb.Append("Tanninki                    VARCHAR(0002),")
        sb.Append("Fukuoddslow                 VARCHAR(0004),")
        sb.Append("Fukuoddshigh                VARCHAR(0004),")
        sb.Append("Fukuninki                   VARCHAR(0002),")

        ' One row per Umaban within each six-column key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Umaban))")
        tbl(14) = sb.ToString()

        ''ODDS_WAKU オッズ（枠）
        sb = New System.Text.StringBuilder
        ' ODDS_WAKU: Kumi 2, Odds 5, Ninki 2. Its key adds Kumi to the six columns.
        sb.Append("CREATE TABLE ODDS_WAKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0002),")
        sb.Append("Odds                        VARCHAR(0005),")
        sb.Append("Ninki                       VARCHAR(0002),")
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(15) = sb.ToString()

        ''ODDS_UMAREN_HEAD オッズ（馬連)ヘッダー
        sb = New System.Text.StringBuilder
        ' Same twelve leading columns as the other head tables, followed by one flag (Umarenflag)
        ' and one 11-wide total.
        sb.Append("CREATE TABLE ODDS_UMAREN_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Umarenflag                  VARCHAR(0001),")
        sb.Append("Totalhyosuumaren            VARCHAR(0011),")

        ' Only one ODDS_UMAREN_HEAD row per six-column key. JODDS_UMAREN_HEAD has the same columns
        ' and adds Happyotime to its key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(16) = sb.ToString()

        ''ODDS_UMAREN オッズ（馬連）
        sb = New System.Text.StringBuilder
        ' ODDS_UMAREN: Kumi 4, Odds 6, Ninki 3. Its key adds Kumi.
        sb.Append("CREATE TABLE ODDS_UMAREN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0004),")
        sb.Append("Odds                        VARCHAR(0006),")
        sb.Append("Ninki                       VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(17) = sb.ToString()

        ''ODDS_WIDE_HEAD オッズ（ﾜｲﾄﾞ)ヘッダー
        sb = New System.Text.StringBuilder
        ' Same shape as ODDS_UMAREN_HEAD, with Wideflag and Totalhyosuwide in place of the Umaren
        ' flag and total.
        sb.Append("CREATE TABLE ODDS_WIDE_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Wideflag                    VARCHAR(0001),")
        sb.Append("Totalhyosuwide              VARCHAR(0011),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(18) = sb.ToString()

        ''ODDS_WIDE　オッズ（ﾜｲﾄﾞ)
        sb = New System.Text.StringBuilder
        sb.Append("CREATE TABLE ODDS_WIDE (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0004),")
        ' Odds are split into Oddslow and Oddshigh, each 5 wide, unlike the single 6-wide Odds
        ' column in ODDS_UMAREN and ODDS_UMATAN.
        sb.Append("Oddslow                     VARCHAR(0005),")
        sb.Append("Oddshigh                    VARCHAR(0005),")
        sb.Append("Ninki                       VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(19) = sb.ToString()

        ''ODDS_UMATAN_HEAD オッズ（馬単)ヘッダー
        sb = New System.Text.StringBuilder
        ' Same shape as the other two-column head tables, with Umatanflag and Totalhyosuumatan.
        sb.Append("CREATE TABLE ODDS_UMATAN_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Umatanflag                  VARCHAR(0001),")
        sb.Append("Totalhyosuumatan            VARCHAR(0011),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(20) = sb.ToString()

        ''ODDS_UMATAN オッズ（馬単）
        sb = New System.Text.StringBuilder
        ' ODDS_UMATAN has the same columns, widths and key as ODDS_UMAREN.
        sb.Append("CREATE TABLE ODDS_UMATAN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0004),")
        sb.Append("Odds                        VARCHAR(0006),")
        sb.Append("Ninki                       VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(21) = sb.ToString()

        ''ODDS_SANREN_HEAD オッズ（3連複)ヘッダー
        sb = New System.Text.StringBuilder
        ' Same head shape again, with Sanrenflag and Totalhyosusanren.
        sb.Append("CREATE TABLE ODDS_SANREN_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Sanrenflag                  VARCHAR(0001),")
        sb.Append("Totalhyosusanren            VARCHAR(0011),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(22) = sb.ToString()

        ''ODDS_SANREN オッズ（3連複）
        sb = New System.Text.StringBuilder
        ' ODDS_SANREN: Kumi widens to 6; Odds stays 6 and Ninki 3.
        sb.Append("CREATE TABLE ODDS_SANREN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0006),")
        sb.Append("Odds                        VARCHAR(0006),")
        sb.Append("Ninki                       VARCHAR(0003),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(23) = sb.ToString()

        ''ODDS_SANRENTAN_HEAD オッズ（3連単)ヘッダー
        sb = New System.Text.StringBuilder
        ' Same head shape, with Sanrentanflag and Totalhyosusanrentan.
        sb.Append("CREATE TABLE ODDS_SANRENTAN_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Sanrentanflag               VARCHAR(0001),")
        sb.Append("Totalhyosusanrentan         VARCHAR(0011),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(24) = sb.ToString()

        ''ODDS_SANRENTAN　オッズ（3連単)
        sb = New System.Text.StringBuilder
        sb.Append("CREATE TABLE ODDS_SANRENTAN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Kumi                        VARCHAR(0006),")
        ' Odds is 7 wide and Ninki 4, the widest of the ODDS_ detail tables; Kumi is 6, as in
        ' ODDS_SANREN.
        sb.Append("Odds                        VARCHAR(0007),")
        sb.Append("Ninki                       VARCHAR(0004),")

        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Kumi))")
        tbl(25) = sb.ToString()
        ''------------------------------------
        '' マスタ関連TABLE
        ''------------------------------------

        ''UMA 競争馬マスタ
        sb = New System.Text.StringBuilder
        ' UMA has none of the Year through Racenum columns. Its key is Kettonum alone, so it holds
        ' one row per Kettonum.
        sb.Append("CREATE TABLE UMA (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Delkubun                    VARCHAR(0001),")
        sb.Append("Regdate                     VARCHAR(0008),")
        sb.Append("Deldate                     VARCHAR(0008),")
        sb.Append("Birthdate                   VARCHAR(0008),")
        sb.Append("Bamei                       VARCHAR(0036),")
        sb.Append("Bameikana                   VARCHAR(0036),")
        sb.Append("Bameieng                    VARCHAR(0060),")
        sb.Append("Zaikyuflag                  VARCHAR(0001),")
        ' Reserved is an ordinary 19-wide column in the column order.
        sb.Append("Reserved                    VARCHAR(0019),")
        sb.Append("Umakigocd                   VARCHAR(0002),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Hinsyucd                    VARCHAR(0001),")
        sb.Append("Keirocd                     VARCHAR(0002),")
        ' Fourteen numbered pairs of Ketto3Infohansyokunum (8) and Ketto3Infobamei (36). The 8
        ' equals the width of HansyokuNum in HANSYOKU and of the F/M number columns in SANKU; 36
        ' equals Bamei elsewhere.
        sb.Append("Ketto3Infohansyokunum1      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei1            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum2      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei2            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum3      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei3            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum4      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei4            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum5      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei5            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum6      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei6            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum7      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei7            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum8      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei8            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum9      VARCHAR(0008),")
        sb.Append("Ketto3Infobamei9            VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum10     VARCHAR(0008),")
        sb.Append("Ketto3Infobamei10           VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum11     VARCHAR(0008),")
        sb.Append("Ketto3Infobamei11           VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum12     VARCHAR(0008),")
        sb.Append("Ketto3Infobamei12           VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum13     VARCHAR(0008),")
        sb.Append("Ketto3Infobamei13           VARCHAR(0036),")
        sb.Append("Ketto3Infohansyokunum14     VARCHAR(0008),")
        sb.Append("Ketto3Infobamei14           VARCHAR(0036),")
        sb.Append("Tozaicd                     VARCHAR(0001),")
        sb.Append("Chokyosicode                VARCHAR(0005),")
        sb.Append("Chokyosiryakusyo            VARCHAR(0008),")
        sb.Append("Syotai                      VARCHAR(0020),")
        sb.Append("Breedercode                 VARCHAR(0006),")
        sb.Append("Breedername                 VARCHAR(0070),")
        sb.Append("Sanchiname                  VARCHAR(0020),")
        sb.Append("Banusicode                  VARCHAR(0006),")
        sb.Append("Banusiname                  VARCHAR(0064),")
        ' Six Ruikei columns, each 9 wide.
        sb.Append("Ruikeihonsyoheiti           VARCHAR(0009),")
        sb.Append("Ruikeihonsyosyogai          VARCHAR(0009),")
        sb.Append("Ruikeifukaheichi            VARCHAR(0009),")
        sb.Append("Ruikeifukasyogai            VARCHAR(0009),")
        sb.Append("Ruikeisyutokuheichi         VARCHAR(0009),")
        sb.Append("Ruikeisyutokusyogai         VARCHAR(0009),")
        ' From here the counts come in groups of six numbered 1 to 6, each 3 wide: Sogo, Chuo, Ba1
        ' to Ba7, Jyotai1 to Jyotai12, and Kyori1 to Kyori6. That is 27 groups, or 162 columns (27
        ' × 6).
        sb.Append("Sogochakukaisu1             VARCHAR(0003),")
        sb.Append("Sogochakukaisu2             VARCHAR(0003),")
        sb.Append("Sogochakukaisu3             VARCHAR(0003),")
        sb.Append("Sogochakukaisu4             VARCHAR(0003),")
        sb.Append("Sogochakukaisu5             VARCHAR(0003),")
        sb.Append("Sogochakukaisu6             VARCHAR(0003),")
        sb.Append("Chuochakukaisu1             VARCHAR(0003),")
        sb.Append("Chuochakukaisu2             VARCHAR(0003),")
        sb.Append("Chuochakukaisu3             VARCHAR(0003),")
        sb.Append("Chuochakukaisu4             VARCHAR(0003),")
        sb.Append("Chuochakukaisu5             VARCHAR(0003),")
        sb.Append("Chuochakukaisu6             VARCHAR(0003),")
        sb.Append("Ba1Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba1Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba1Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba1Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba1Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba1Chakukaisu6              VARCHAR(0003),")
        sb.Append("Ba2Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba2Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba2Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba2Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba2Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba2Chakukaisu6              VARCHAR(0003),")
        sb.Append("Ba3Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba3Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba3Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba3Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba3Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba3Chakukaisu6              VARCHAR(0003),")
        sb.Append("Ba4Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba4Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba4Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba4Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba4Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba4Chakukaisu6              VARCHAR(0003),")
        sb.Append("Ba5Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba5Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba5Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba5Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba5Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba5Chakukaisu6              VARCHAR(0003),")
        sb.Append("Ba6Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba6Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba6Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba6Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba6Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba6Chakukaisu6              VARCHAR(0003),")
        sb.Append("Ba7Chakukaisu1              VARCHAR(0003),")
        sb.Append("Ba7Chakukaisu2              VARCHAR(0003),")
        sb.Append("Ba7Chakukaisu3              VARCHAR(0003),")
        sb.Append("Ba7Chakukaisu4              VARCHAR(0003),")
        sb.Append("Ba7Chakukaisu5              VARCHAR(0003),")
        sb.Append("Ba7Chakukaisu6              VARCHAR(0003),")
        ' The twelve Jyotai groups, each following the same 1-to-6 suffix pattern as the Ba groups
        ' before them.
        sb.Append("Jyotai1Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai1Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai1Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai1Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai1Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai1Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai2Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai2Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai2Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai2Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai2Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai2Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai3Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai3Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai3Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai3Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai3Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai3Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai4Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai4Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai4Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai4Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai4Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai4Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai5Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai5Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai5Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai5Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai5Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai5Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai6Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai6Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai6Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai6Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai6Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai6Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai7Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai7Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai7Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai7Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai7Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai7Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai8Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai8Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai8Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai8Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai8Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai8Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai9Chakukaisu1          VARCHAR(0003),")
        sb.Append("Jyotai9Chakukaisu2          VARCHAR(0003),")
        sb.Append("Jyotai9Chakukaisu3          VARCHAR(0003),")
        sb.Append("Jyotai9Chakukaisu4          VARCHAR(0003),")
        sb.Append("Jyotai9Chakukaisu5          VARCHAR(0003),")
        sb.Append("Jyotai9Chakukaisu6          VARCHAR(0003),")
        sb.Append("Jyotai10Chakukaisu1         VARCHAR(0003),")
        sb.Append("Jyotai10Chakukaisu2         VARCHAR(0003),")
        sb.Append("Jyotai10Chakukaisu3         VARCHAR(0003),")
        sb.Append("Jyotai10Chakukaisu4         VARCHAR(0003),")
        sb.Append("Jyotai10Chakukaisu5         VARCHAR(0003),")
        sb.Append("Jyotai10Chakukaisu6         VARCHAR(0003),")
        sb.Append("Jyotai11Chakukaisu1         VARCHAR(0003),")
        sb.Append("Jyotai11Chakukaisu2         VARCHAR(0003),")
        sb.Append("Jyotai11Chakukaisu3         VARCHAR(0003),")
        sb.Append("Jyotai11Chakukaisu4         VARCHAR(0003),")
        sb.Append("Jyotai11Chakukaisu5         VARCHAR(0003),")
        sb.Append("Jyotai11Chakukaisu6         VARCHAR(0003),")
        sb.Append("Jyotai12Chakukaisu1         VARCHAR(0003),")
        sb.Append("Jyotai12Chakukaisu2         VARCHAR(0003),")
        sb.Append("Jyotai12Chakukaisu3         VARCHAR(0003),")
        sb.Append("Jyotai12Chakukaisu4         VARCHAR(0003),")
        sb.Append("Jyotai12Chakukaisu5         VARCHAR(0003),")
        sb.Append("Jyotai12Chakukaisu6         VARCHAR(0003),")
        ' The six Kyori groups end the run of six-column groups. The same names appear in
        ' KISYU_SEISEKI and CHOKYO_SEISEKI, but there they are 6 wide, not 3.
        sb.Append("Kyori1Chakukaisu1           VARCHAR(0003),")
        sb.Append("Kyori1Chakukaisu2           VARCHAR(0003),")
        sb.Append("Kyori1Chakukaisu3           VARCHAR(0003),")
        sb.Append("Kyori1Chakukaisu4           VARCHAR(0003),")
        sb.Append("Kyori1Chakukaisu5           VARCHAR(0003),")
        sb.Append("Kyori1Chakukaisu6           VARCHAR(0003),")
        sb.Append("Kyori2Chakukaisu1           VARCHAR(0003),")
        sb.Append("Kyori2Chakukaisu2           VARCHAR(0003),")
        sb.Append("Kyori2Chakukaisu3           VARCHAR(0003),")
        sb.Append("Kyori2Chakukaisu4           VARCHAR(0003),")
        sb.Append("Kyori2Chakukaisu5           VARCHAR(0003),")
        sb.Append("Kyori2Chakukaisu6           VARCHAR(0003),")
        sb.Append("Kyori3Chakukaisu1           VARCHAR(0003),")
        sb.Append("Kyori3Chakukaisu2           VARCHAR(0003),")
        sb.Append("Kyori3Chakukaisu3           VARCHAR(0003),")
        sb.Append("Kyori3Chakukaisu4           VARCHAR(0003),")
        sb.Append("Kyori3Chakukaisu5           VARCHAR(0003),")
        sb.Append("Kyori3Chakukaisu6           VARCHAR(0003),")
        sb.Append("Kyori4Chakukaisu1           VARCHAR(0003),")
        sb.Append("Kyori4Chakukaisu2           VARCHAR(0003),")
        sb.Append("Kyori4Chakukaisu3           VARCHAR(0003),")
        sb.Append("Kyori4Chakukaisu4           VARCHAR(0003),")
        sb.Append("Kyori4Chakukaisu5           VARCHAR(0003),")
        sb.Append("Kyori4Chakukaisu6           VARCHAR(0003),")
        sb.Append("Kyori5Chakukaisu1           VARCHAR(0003),")
        sb.Append("Kyori5Chakukaisu2           VARCHAR(0003),")
        sb.Append("Kyori5Chakukaisu3           VARCHAR(0003),")
        sb.Append("Kyori5Chakukaisu4           VARCHAR(0003),")
        sb.Append("Kyori5Chakukaisu5           VARCHAR(0003),")
        sb.Append("Kyori5Chakukaisu6           VARCHAR(0003),")
        sb.Append("Kyori6Chakukaisu1           VARCHAR(0003),")
        sb.Append("Kyori6Chakukaisu2           VARCHAR(0003),")
        sb.Append("Kyori6Chakukaisu3           VARCHAR(0003),")
        sb.Append("Kyori6Chakukaisu4           VARCHAR(0003),")
        sb.Append("Kyori6Chakukaisu5           VARCHAR(0003),")
        sb.Append("Kyori6Chakukaisu6           VARCHAR(0003),")
        ' Kyakusitu1 to 4 are single columns, not groups of six. One Racecount column follows, and
        ' all five are 3 wide.
        sb.Append("Kyakusitu1                  VARCHAR(0003),")
        sb.Append("Kyakusitu2                  VARCHAR(0003),")
        sb.Append("Kyakusitu3                  VARCHAR(0003),")
        sb.Append("Kyakusitu4                  VARCHAR(0003),")
        sb.Append("Racecount                   VARCHAR(0003),")

        ' The key spells kettoNum in lower case against the column Kettonum. Like every key here,
        ' it relies on case-insensitive matching of unquoted identifiers.
        sb.Append("PRIMARY KEY (kettoNum))")
        tbl(26) = sb.ToString()

        ''KISYU 騎手マスタ
        sb = New System.Text.StringBuilder
        ' KISYU is keyed by Kisyucode (5 wide), the same width as Kisyucode in UMA_RACE and
        ' KISYU_SEISEKI.
        sb.Append("CREATE TABLE KISYU (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Kisyucode                   VARCHAR(0005),")
        sb.Append("Delkubun                    VARCHAR(0001),")
        sb.Append("Issuedate                   VARCHAR(0008),")
        sb.Append("Deldate                     VARCHAR(0008),")
        sb.Append("Birthdate                   VARCHAR(0008),")
        sb.Append("Kisyuname                   VARCHAR(0034),")
        sb.Append("Reserved                    VARCHAR(0034),")
        sb.Append("Kisyunamekana               VARCHAR(0030),")
        sb.Append("Kisyuryakusyo               VARCHAR(0008),")
        sb.Append("Kisyunameeng                VARCHAR(0080),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Sikakucd                    VARCHAR(0001),")
        sb.Append("Minaraicd                   VARCHAR(0001),")
        sb.Append("Tozaicd                     VARCHAR(0001),")
        sb.Append("Syotai                      VARCHAR(0020),")
        sb.Append("Chokyosicode                VARCHAR(0005),")
        sb.Append("Chokyosiryakusyo            VARCHAR(0008),")
        ' Two Hatukijyo groups of six columns, then two Hatusyori groups of four. Each group
        ' starts with a 16-wide id column and repeats the Kettonum (10) and Bamei (36) widths used
        ' elsewhere.
        sb.Append("Hatukijyo1Hatukijyoid       VARCHAR(0016),")
        sb.Append("Hatukijyo1Syussotosu        VARCHAR(0002),")
        sb.Append("Hatukijyo1Kettonum          VARCHAR(0010),")
        sb.Append("Hatukijyo1Bamei             VARCHAR(0036),")
        sb.Append("Hatukijyo1Kakuteijyuni      VARCHAR(0002),")
        sb.Append("Hatukijyo1Ijyocd            VARCHAR(0001),")
        sb.Append("Hatukijyo2Hatukijyoid       VARCHAR(0016),")
        sb.Append("Hatukijyo2Syussotosu        VARCHAR(0002),")
        sb.Append("Hatukijyo2Kettonum          VARCHAR(0010),")
        sb.Append("Hatukijyo2Bamei             VARCHAR(0036),")
        sb.Append("Hatukijyo2Kakuteijyuni      VARCHAR(0002),")
        sb.Append("Hatukijyo2Ijyocd            VARCHAR(0001),")
        sb.Append("Hatusyori1Hatusyoriid       VARCHAR(0016),")
        sb.Append("Hatusyori1Syussotosu        VARCHAR(0002),")
        sb.Append("Hatusyori1Kettonum          VARCHAR(0010),")
        sb.Append("Hatusyori1Bamei             VARCHAR(0036),")
        sb.Append("Hatusyori2Hatusyoriid       VARCHAR(0016),")
        sb.Append("Hatusyori2Syussotosu        VARCHAR(0002),")
        sb.Append("Hatusyori2Kettonum          VARCHAR(0010),")
        sb.Append("Hatusyori2Bamei             VARCHAR(0036),")
        ' Three Saikinjyusyo groups of nine columns. CHOKYO repeats them with identical names and
        ' widths.
        sb.Append("Saikinjyusyo1Saikinjyusyoid VARCHAR(0016),")
        sb.Append("Saikinjyusyo1Hondai         VARCHAR(0060),")
        sb.Append("Saikinjyusyo1Ryakusyo10     VARCHAR(0020),")
        sb.Append("Saikinjyusyo1Ryakusyo6      VARCHAR(0012),")
        sb.Append("Saikinjyusyo1Ryakusyo3      VARCHAR(0006),")
        sb.Append("Saikinjyusyo1Gradecd        VARCHAR(0001),")
        sb.Append("Saikinjyusyo1Syussotosu     VARCHAR(0002),")
        sb.Append("Saikinjyusyo1Kettonum       VARCHAR(0010),")
        sb.Append("Saikinjyusyo1Bamei          VARCHAR(0036),")
        sb.Append("Saikinjyusyo2Saikinjyusyoid VARCHAR(0016),")
        sb.Append("Saikinjyusyo2Hondai         VARCHAR(0060),")
        sb.Append("Saikinjyusyo2Ryakusyo10     VARCHAR(0020),")
        sb.Append("Saikinjyusyo2Ryakusyo6      VARCHAR(0012),")
        sb.Append("Saikinjyusyo2Ryakusyo3      VARCHAR(0006),")
        sb.Append("Saikinjyusyo2Gradecd        VARCHAR(0001),")
        sb.Append("Saikinjyusyo2Syussotosu     VARCHAR(0002),")
        sb.Append("Saikinjyusyo2Kettonum       VARCHAR(0010),")
        sb.Append("Saikinjyusyo2Bamei          VARCHAR(0036),")
        sb.Append("Saikinjyusyo3Saikinjyusyoid VARCHAR(0016),")
        sb.Append("Saikinjyusyo3Hondai         VARCHAR(0060),")
        sb.Append("Saikinjyusyo3Ryakusyo10     VARCHAR(0020),")
        sb.Append("Saikinjyusyo3Ryakusyo6      VARCHAR(0012),")
        sb.Append("Saikinjyusyo3Ryakusyo3      VARCHAR(0006),")
        sb.Append("Saikinjyusyo3Gradecd        VARCHAR(0001),")
        sb.Append("Saikinjyusyo3Syussotosu     VARCHAR(0002),")
        sb.Append("Saikinjyusyo3Kettonum       VARCHAR(0010),")
        sb.Append("Saikinjyusyo3Bamei          VARCHAR(0036),")
        ' One KISYU row per KisyuCode.
        sb.Append("PRIMARY KEY (KisyuCode))")
        tbl(27) = sb.ToString()

        ''KISYU_SEISEKI 騎手成績マスタ
        sb = New System.Text.StringBuilder
        ' KISYU_SEISEKI holds several rows per Kisyucode, told apart by Num, which is one
        ' character wide; the key is the pair of the two.
        sb.Append("CREATE TABLE KISYU_SEISEKI (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Kisyucode                   VARCHAR(0005),")
        sb.Append("Num                         VARCHAR(0001),")
        ' Each row carries its own 4-wide Setyear, which is not part of the key.
        sb.Append("Setyear                     VARCHAR(0004),")
        ' Four 10-wide amount columns, then groups of six 6-wide counts: Heichi, Syogai, Jyo1 to
        ' Jyo20 and Kyori1 to Kyori6. That is 28 groups, or 168 columns (28 × 6).
        sb.Append("Honsyokinheichi             VARCHAR(0010),")
        sb.Append("Honsyokinsyogai             VARCHAR(0010),")
        sb.Append("Fukasyokinheichi            VARCHAR(0010),")
        sb.Append("Fukasyokinsyogai            VARCHAR(0010),")
        sb.Append("Heichichakukaisu1           VARCHAR(0006),")
        sb.Append("Heichichakukaisu2           VARCHAR(0006),")
        sb.Append("Heichichakukaisu3           VARCHAR(0006),")
        sb.Append("Heichichakukaisu4           VARCHAR(0006),")
        sb.Append("Heichichakukaisu5           VARCHAR(0006),")
        sb.Append("Heichichakukaisu6           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu1           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu2           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu3           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu4           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu5           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu6           VARCHAR(0006),")
        ' The twenty Jyo groups, numbered 1 to 20, each with the same 1-to-6 suffix pattern.
        sb.Append("Jyo1Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu6            VARCHAR(0006),")
        ' The Kyori groups close the table. The names match UMA's Kyori groups, but the width here
        ' is 6 against UMA's 3.
        sb.Append("Kyori1Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu6           VARCHAR(0006),")

        ' Two-column key: several Num rows per KisyuCode.
        sb.Append("PRIMARY KEY (KisyuCode,Num))")
        tbl(28) = sb.ToString()

        ''CHOKYO 調教師マスタ
        sb = New System.Text.StringBuilder
        ' CHOKYO gives its name columns the same widths as KISYU (34, 30, 8 and 80) and has the
        ' same three Saikinjyusyo groups. It has no Hatukijyo, Hatusyori, Reserved, Sikakucd or
        ' Minaraicd columns.
        sb.Append("CREATE TABLE CHOKYO (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Chokyosicode                VARCHAR(0005),")
        sb.Append("Delkubun                    VARCHAR(0001),")
        sb.Append("Issuedate                   VARCHAR(0008),")
        sb.Append("Deldate                     VARCHAR(0008),")
        sb.Append("Birthdate                   VARCHAR(0008),")
        sb.Append("Chokyosiname                VARCHAR(0034),")
        sb.Append("Chokyosinamekana            VARCHAR(0030),")
        sb.Append("Chokyosiryakusyo            VARCHAR(0008),")
        sb.Append("Chokyosinameeng             VARCHAR(0080),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Tozaicd                     VARCHAR(0001),")
        sb.Append("Syotai                      VARCHAR(0020),")
        sb.Append("Saikinjyusyo1Saikinjyusyoid VARCHAR(0016),")
        sb.Append("Saikinjyusyo1Hondai         VARCHAR(0060),")
        sb.Append("Saikinjyusyo1Ryakusyo10     VARCHAR(0020),")
        sb.Append("Saikinjyusyo1Ryakusyo6      VARCHAR(0012),")
        sb.Append("Saikinjyusyo1Ryakusyo3      VARCHAR(0006),")
        sb.Append("Saikinjyusyo1Gradecd        VARCHAR(0001),")
        sb.Append("Saikinjyusyo1Syussotosu     VARCHAR(0002),")
        sb.Append("Saikinjyusyo1Kettonum       VARCHAR(0010),")
        sb.Append("Saikinjyusyo1Bamei          VARCHAR(0036),")
        sb.Append("Saikinjyusyo2Saikinjyusyoid VARCHAR(0016),")
        sb.Append("Saikinjyusyo2Hondai         VARCHAR(0060),")
        sb.Append("Saikinjyusyo2Ryakusyo10     VARCHAR(0020),")
        sb.Append("Saikinjyusyo2Ryakusyo6      VARCHAR(0012),")
        sb.Append("Saikinjyusyo2Ryakusyo3      VARCHAR(0006),")
        sb.Append("Saikinjyusyo2Gradecd        VARCHAR(0001),")
        sb.Append("Saikinjyusyo2Syussotosu     VARCHAR(0002),")
        sb.Append("Saikinjyusyo2Kettonum       VARCHAR(0010),")
        sb.Append("Saikinjyusyo2Bamei          VARCHAR(0036),")
        sb.Append("Saikinjyusyo3Saikinjyusyoid VARCHAR(0016),")
        sb.Append("Saikinjyusyo3Hondai         VARCHAR(0060),")
        sb.Append("Saikinjyusyo3Ryakusyo10     VARCHAR(0020),")
        sb.Append("Saikinjyusyo3Ryakusyo6      VARCHAR(0012),")
        sb.Append("Saikinjyusyo3Ryakusyo3      VARCHAR(0006),")
        sb.Append("Saikinjyusyo3Gradecd        VARCHAR(0001),")
        sb.Append("Saikinjyusyo3Syussotosu     VARCHAR(0002),")
        sb.Append("Saikinjyusyo3Kettonum       VARCHAR(0010),")
        sb.Append("Saikinjyusyo3Bamei          VARCHAR(0036),")

        ' One CHOKYO row per ChokyosiCode.
        sb.Append("PRIMARY KEY (ChokyosiCode))")

        tbl(29) = sb.ToString()

        ''CHOKYO_SEISEKI 調教師成績マスタ
        sb = New System.Text.StringBuilder
        ' After Makedate, CHOKYO_SEISEKI matches KISYU_SEISEKI column for column, with
        ' Chokyosicode in place of Kisyucode and the same Num, Setyear and six-count groups.
        sb.Append("CREATE TABLE CHOKYO_SEISEKI (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Chokyosicode                VARCHAR(0005),")
        sb.Append("Num                         VARCHAR(0001),")
        sb.Append("Setyear                     VARCHAR(0004),")
        sb.Append("Honsyokinheichi             VARCHAR(0010),")
        sb.Append("Honsyokinsyogai             VARCHAR(0010),")
        sb.Append("Fukasyokinheichi            VARCHAR(0010),")
        sb.Append("Fukasyokinsyogai            VARCHAR(0010),")
        sb.Append("Heichichakukaisu1           VARCHAR(0006),")
        sb.Append("Heichichakukaisu2           VARCHAR(0006),")
        sb.Append("Heichichakukaisu3           VARCHAR(0006),")
        sb.Append("Heichichakukaisu4           VARCHAR(0006),")
        sb.Append("Heichichakukaisu5           VARCHAR(0006),")
        sb.Append("Heichichakukaisu6           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu1           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu2           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu3           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu4           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu5           VARCHAR(0006),")
        sb.Append("Syogaichakukaisu6           VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo1Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo2Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo3Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo4Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo5Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo6Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo7Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo8Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu1             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu2             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu3             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu4             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu5             VARCHAR(0006),")
        sb.Append("Jyo9Chakukaisu6             VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo10Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo11Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo12Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo13Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo14Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo15Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo16Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo17Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo18Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo19Chakukaisu6            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu1            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu2            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu3            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu4            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu5            VARCHAR(0006),")
        sb.Append("Jyo20Chakukaisu6            VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori1Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori2Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori3Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori4Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori5Chakukaisu6           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu1           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu2           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu3           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu4           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu5           VARCHAR(0006),")
        sb.Append("Kyori6Chakukaisu6           VARCHAR(0006),")

        ' The same two-column key shape as KISYU_SEISEKI, with ChokyosiCode in place of KisyuCode.
        sb.Append("PRIMARY KEY (ChokyosiCode,Num))")
        tbl(30) = sb.ToString()

        ''SEISAN 生産者マスタ
        sb = New System.Text.StringBuilder()
        sb.Append("CREATE TABLE SEISAN (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Breedercode                 VARCHAR(0006),")
        ' Breedername_Co and Breedername are both 70 wide; Breedernameeng is 168, the widest
        ' column in SEISAN.
        sb.Append("Breedername_Co              VARCHAR(0070),")
        sb.Append("Breedername                 VARCHAR(0070),")
        sb.Append("Breedernamekana             VARCHAR(0070),")
        sb.Append("Breedernameeng              VARCHAR(0168),")
        sb.Append("Address                     VARCHAR(0020),")
        ' Two parallel groups with the prefixes H_ and R_. Each has a 4-wide Setyear, two 10-wide
        ' amounts and six 6-wide counts. BANUSI uses the same two groups with the same widths.
        sb.Append("H_Setyear                   VARCHAR(0004),")
        sb.Append("H_Honsyokintotal            VARCHAR(0010),")
        sb.Append("H_Fukasyokin                VARCHAR(0010),")
        sb.Append("H_Chakukaisu1               VARCHAR(0006),")
        sb.Append("H_Chakukaisu2               VARCHAR(0006),")
        sb.Append("H_Chakukaisu3               VARCHAR(0006),")
        sb.Append("H_Chakukaisu4               VARCHAR(0006),")
        sb.Append("H_Chakukaisu5               VARCHAR(0006),")
        sb.Append("H_Chakukaisu6               VARCHAR(0006),")
        sb.Append("R_Setyear                   VARCHAR(0004),")
        sb.Append("R_Honsyokintotal            VARCHAR(0010),")
        sb.Append("R_Fukasyokin                VARCHAR(0010),")
        sb.Append("R_Chakukaisu1               VARCHAR(0006),")
        sb.Append("R_Chakukaisu2               VARCHAR(0006),")
        sb.Append("R_Chakukaisu3               VARCHAR(0006),")
        sb.Append("R_Chakukaisu4               VARCHAR(0006),")
        sb.Append("R_Chakukaisu5               VARCHAR(0006),")
        sb.Append("R_Chakukaisu6               VARCHAR(0006),")

        ' The spaces after the closing parentheses are part of the string but fall after the
        ' statement's end. The key gives one row per BreederCode.
        sb.Append("PRIMARY KEY (BreederCode))        ")
        tbl(31) = sb.ToString()

        ''BANUSI 馬主マスタ
        sb = New System.Text.StringBuilder()
        ' BANUSI follows SEISAN's shape: code, two 64-wide names, a kana and an eng name,
        ' Fukusyoku, and then the H_ and R_ groups.
        sb.Append("CREATE TABLE BANUSI (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Banusicode                  VARCHAR(0006),")
        sb.Append("Banusiname_Co               VARCHAR(0064),")
        sb.Append("Banusiname                  VARCHAR(0064),")
        sb.Append("Banusinamekana              VARCHAR(0050),")
        sb.Append("Banusinameeng               VARCHAR(0100),")
        sb.Append("Fukusyoku                   VARCHAR(0060),")
        sb.Append("H_Setyear                   VARCHAR(0004),")
        sb.Append("H_Honsyokintotal            VARCHAR(0010),")
        sb.Append("H_Fukasyokin                VARCHAR(0010),")
        sb.Append("H_Chakukaisu1               VARCHAR(0006),")
        sb.Append("H_Chakukaisu2               VARCHAR(0006),")
        sb.Append("H_Chakukaisu3               VARCHAR(0006),")
        sb.Append("H_Chakukaisu4               VARCHAR(0006),")
        sb.Append("H_Chakukaisu5               VARCHAR(0006),")
        sb.Append("H_Chakukaisu6               VARCHAR(0006),")
        sb.Append("R_Setyear                   VARCHAR(0004),")
        sb.Append("R_Honsyokintotal            VARCHAR(0010),")
        sb.Append("R_Fukasyokin                VARCHAR(0010),")
        sb.Append("R_Chakukaisu1               VARCHAR(0006),")
        sb.Append("R_Chakukaisu2               VARCHAR(0006),")
        sb.Append("R_Chakukaisu3               VARCHAR(0006),")
        sb.Append("R_Chakukaisu4               VARCHAR(0006),")
        sb.Append("R_Chakukaisu5               VARCHAR(0006),")
        sb.Append("R_Chakukaisu6               VARCHAR(0006),")

        ' One BANUSI row per BanusiCode. Banusicode is 6 wide here, the same as in UMA_RACE and
        ' UMA.
        sb.Append("PRIMARY KEY (BanusiCode))        ")
        tbl(32) = sb.ToString()

        ''HANSYOKU 繁殖馬マスタ
        sb = New System.Text.StringBuilder()
        ' HANSYOKU is keyed by Hansyokunum (8), not by Kettonum. Kettonum is a plain column here
        ' with no uniqueness rule on it.
        sb.Append("CREATE TABLE HANSYOKU (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Hansyokunum                 VARCHAR(0008),")
        sb.Append("Reserved                    VARCHAR(0008),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Delkubun                    VARCHAR(0001),")
        sb.Append("Bamei                       VARCHAR(0036),")
        sb.Append("Bameikana                   VARCHAR(0040),")
        sb.Append("Bameieng                    VARCHAR(0080),")
        sb.Append("Birthyear                   VARCHAR(0004),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Hinsyucd                    VARCHAR(0001),")
        sb.Append("Keirocd                     VARCHAR(0002),")
        sb.Append("Hansyokumochikubun          VARCHAR(0001),")
        sb.Append("Importyear                  VARCHAR(0004),")
        sb.Append("Sanchiname                  VARCHAR(0020),")
        ' Hansyokufnum and Hansyokumnum are 8 wide, the same width as Hansyokunum, the key of this
        ' table. SALE has two columns with the same names and widths.
        sb.Append("Hansyokufnum                VARCHAR(0008),")
        sb.Append("Hansyokumnum                VARCHAR(0008),")

        sb.Append("PRIMARY KEY (HansyokuNum))        ")
        tbl(33) = sb.ToString()

        ''SANKU 産駒マスタ
        sb = New System.Text.StringBuilder()
        ' SANKU is keyed by KettoNum alone, like UMA and BAMEIORIGIN.
        sb.Append("CREATE TABLE SANKU (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Birthdate                   VARCHAR(0008),")
        sb.Append("Sexcd                       VARCHAR(0001),")
        sb.Append("Hinsyucd                    VARCHAR(0001),")
        sb.Append("Keirocd                     VARCHAR(0002),")
        sb.Append("Sankumochikubun             VARCHAR(0001),")
        sb.Append("Importyear                  VARCHAR(0004),")
        sb.Append("Breedercode                 VARCHAR(0006),")
        sb.Append("Sanchiname                  VARCHAR(0020),")
        ' Fourteen 8-wide columns named with F/M prefixes of one, two and three letters: two, four
        ' and eight columns respectively.
        sb.Append("Fnum                        VARCHAR(0008),")
        sb.Append("Mnum                        VARCHAR(0008),")
        sb.Append("Ffnum                       VARCHAR(0008),")
        sb.Append("Fmnum                       VARCHAR(0008),")
        sb.Append("Mfnum                       VARCHAR(0008),")
        sb.Append("Mmnum                       VARCHAR(0008),")
        sb.Append("Fffnum                      VARCHAR(0008),")
        sb.Append("Ffmnum                      VARCHAR(0008),")
        sb.Append("Fmfnum                      VARCHAR(0008),")
        sb.Append("Fmmnum                      VARCHAR(0008),")
        sb.Append("Mffnum                      VARCHAR(0008),")
        sb.Append("Mfmnum                      VARCHAR(0008),")
        sb.Append("Mmfnum                      VARCHAR(0008),")
        sb.Append("Mmmnum                      VARCHAR(0008),")

        ' One SANKU row per KettoNum.
        sb.Append("PRIMARY KEY (KettoNum))        ")
        tbl(34) = sb.ToString()

        ''------------------------------------
        ''速報データ
        ''------------------------------------

        ''RECORD:レーステー（成績・コース）
        sb = New System.Text.StringBuilder()
        ' RECORD starts with the usual three leading columns, then Recinfokubun before the Year
        ' through Racenum columns.
        sb.Append("CREATE TABLE RECORD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Recinfokubun                VARCHAR(0001),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Tokunum                     VARCHAR(0004),")
        sb.Append("Hondai                      VARCHAR(0060),")
        sb.Append("Gradecd                     VARCHAR(0001),")
        ' Syubetucd_Trackcd is a single 4-wide column, and it is part of this table's key.
        sb.Append("Syubetucd_Trackcd           VARCHAR(0004),")
        sb.Append("Kyori                       VARCHAR(0004),")
        sb.Append("Reckubun                    VARCHAR(0001),")
        sb.Append("Rectime                     VARCHAR(0004),")
        sb.Append("Tenkocd                     VARCHAR(0001),")
        sb.Append("Sibababacd                  VARCHAR(0001),")
        sb.Append("Dirtbabacd                  VARCHAR(0001),")
        ' Three groups of nine Recuma columns, numbered 1 to 3. Each repeats the Kettonum, Bamei,
        ' Kisyucode and Chokyosicode widths used in the other tables.
        sb.Append("Recumakettonum1             VARCHAR(0010),")
        sb.Append("Recumabamei1                VARCHAR(0036),")
        sb.Append("Recumaumakigocd1            VARCHAR(0002),")
        sb.Append("Recumasexcd1                VARCHAR(0001),")
        sb.Append("Recumachokyosicode1         VARCHAR(0005),")
        sb.Append("Recumachokyosiname1         VARCHAR(0034),")
        sb.Append("Recumafutan1                VARCHAR(0003),")
        sb.Append("Recumakisyucode1            VARCHAR(0005),")
        sb.Append("Recumakisyuname1            VARCHAR(0034),")
        sb.Append("Recumakettonum2             VARCHAR(0010),")
        sb.Append("Recumabamei2                VARCHAR(0036),")
        sb.Append("Recumaumakigocd2            VARCHAR(0002),")
        sb.Append("Recumasexcd2                VARCHAR(0001),")
        sb.Append("Recumachokyosicode2         VARCHAR(0005),")
        sb.Append("Recumachokyosiname2         VARCHAR(0034),")
        sb.Append("Recumafutan2                VARCHAR(0003),")
        sb.Append("Recumakisyucode2            VARCHAR(0005),")
        sb.Append("Recumakisyuname2            VARCHAR(0034),")
        sb.Append("Recumakettonum3             VARCHAR(0010),")
        sb.Append("Recumabamei3                VARCHAR(0036),")
        sb.Append("Recumaumakigocd3            VARCHAR(0002),")
        sb.Append("Recumasexcd3                VARCHAR(0001),")
        sb.Append("Recumachokyosicode3         VARCHAR(0005),")
        sb.Append("Recumachokyosiname3         VARCHAR(0034),")
        sb.Append("Recumafutan3                VARCHAR(0003),")
        sb.Append("Recumakisyucode3            VARCHAR(0005),")
        sb.Append("Recumakisyuname3            VARCHAR(0034),")

        ' Ten-column key: RecInfoKubun, the six columns, then TokuNum, SyubetuCD_TrackCD and
        ' Kyori. Rows that differ only in Reckubun, Rectime or the Recuma columns collide on this
        ' key.
        sb.Append("PRIMARY KEY (RecInfoKubun,Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,TokuNum,SyubetuCD_TrackCD,Kyori))        ")
        tbl(35) = sb.ToString()

        ''HANRO 坂路調教
        sb = New System.Text.StringBuilder()
        ' HANRO has no Year through Racenum columns. Its key is Tresenkubun, Chokyodate,
        ' Chokyotime and Kettonum.
        sb.Append("CREATE TABLE HANRO (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Tresenkubun                 VARCHAR(0001),")
        sb.Append("Chokyodate                  VARCHAR(0008),")
        sb.Append("Chokyotime                  VARCHAR(0004),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        ' Harontime4 to Harontime2 (4 wide) alternate with Laptime4 to Laptime2 (3 wide). Laptime1
        ' comes last, and there is no Harontime1.
        sb.Append("Harontime4                  VARCHAR(0004),")
        sb.Append("Laptime4                    VARCHAR(0003),")
        sb.Append("Harontime3                  VARCHAR(0004),")
        sb.Append("Laptime3                    VARCHAR(0003),")
        sb.Append("Harontime2                  VARCHAR(0004),")
        sb.Append("Laptime2                    VARCHAR(0003),")
        sb.Append("Laptime1                    VARCHAR(0003),")

        ' Four-column key, so one Kettonum can have many rows with different dates or times.
        sb.Append("PRIMARY KEY (TresenKubun,ChokyoDate,ChokyoTime,KettoNum))        ")
        tbl(36) = sb.ToString()

        ''BATAIJYU 馬体重
        sb = New System.Text.StringBuilder()
        ' BATAIJYU has the nine leading columns plus Happyotime, then repeated numbered groups.
        sb.Append("CREATE TABLE BATAIJYU (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        ' Eighteen groups of five columns, numbered 1 to 18: Umaban, Bamei, Bataijyu, Zogenfugo
        ' and Zogensa. The widths match the unnumbered columns of the same names in UMA_RACE.
        sb.Append("Umaban1                     VARCHAR(0002),")
        sb.Append("Bamei1                      VARCHAR(0036),")
        sb.Append("Bataijyu1                   VARCHAR(0003),")
        sb.Append("Zogenfugo1                  VARCHAR(0001),")
        sb.Append("Zogensa1                    VARCHAR(0003),")
        sb.Append("Umaban2                     VARCHAR(0002),")
        sb.Append("Bamei2                      VARCHAR(0036),")
        sb.Append("Bataijyu2                   VARCHAR(0003),")
        sb.Append("Zogenfugo2                  VARCHAR(0001),")
        sb.Append("Zogensa2                    VARCHAR(0003),")
        sb.Append("Umaban3                     VARCHAR(0002),")
        sb.Append("Bamei3                      VARCHAR(0036),")
        sb.Append("Bataijyu3                   VARCHAR(0003),")
        sb.Append("Zogenfugo3                  VARCHAR(0001),")
        sb.Append("Zogensa3                    VARCHAR(0003),")
        sb.Append("Umaban4                     VARCHAR(0002),")
        sb.Append("Bamei4                      VARCHAR(0036),")
        sb.Append("Bataijyu4                   VARCHAR(0003),")
        sb.Append("Zogenfugo4                  VARCHAR(0001),")
        sb.Append("Zogensa4                    VARCHAR(0003),")
        sb.Append("Umaban5                     VARCHAR(0002),")
        sb.Append("Bamei5                      VARCHAR(0036),")
        sb.Append("Bataijyu5                   VARCHAR(0003),")
        sb.Append("Zogenfugo5                  VARCHAR(0001),")
        sb.Append("Zogensa5                    VARCHAR(0003),")
        sb.Append("Umaban6                     VARCHAR(0002),")
        sb.Append("Bamei6                      VARCHAR(0036),")
        sb.Append("Bataijyu6                   VARCHAR(0003),")
        sb.Append("Zogenfugo6                  VARCHAR(0001),")
        sb.Append("Zogensa6                    VARCHAR(0003),")
        sb.Append("Umaban7                     VARCHAR(0002),")
        sb.Append("Bamei7                      VARCHAR(0036),")
        sb.Append("Bataijyu7                   VARCHAR(0003),")
        sb.Append("Zogenfugo7                  VARCHAR(0001),")
        sb.Append("Zogensa7                    VARCHAR(0003),")
        sb.Append("Umaban8                     VARCHAR(0002),")
        sb.Append("Bamei8                      VARCHAR(0036),")
        sb.Append("Bataijyu8                   VARCHAR(0003),")
        sb.Append("Zogenfugo8                  VARCHAR(0001),")
        sb.Append("Zogensa8                    VARCHAR(0003),")
        sb.Append("Umaban9                     VARCHAR(0002),")
        sb.Append("Bamei9                      VARCHAR(0036),")
        sb.Append("Bataijyu9                   VARCHAR(0003),")
        sb.Append("Zogenfugo9                  VARCHAR(0001),")
        sb.Append("Zogensa9                    VARCHAR(0003),")
        sb.Append("Umaban10                    VARCHAR(0002),")
        sb.Append("Bamei10                     VARCHAR(0036),")
        sb.Append("Bataijyu10                  VARCHAR(0003),")
        sb.Append("Zogenfugo10                 VARCHAR(0001),")
        sb.Append("Zogensa10                   VARCHAR(0003),")
        sb.Append("Umaban11                    VARCHAR(0002),")
        sb.Append("Bamei11                     VARCHAR(0036),")
        sb.Append("Bataijyu11                  VARCHAR(0003),")
        sb.Append("Zogenfugo11                 VARCHAR(0001),")
        sb.Append("Zogensa11                   VARCHAR(0003),")
        sb.Append("Umaban12                    VARCHAR(0002),")
        sb.Append("Bamei12                     VARCHAR(0036),")
        sb.Append("Bataijyu12                  VARCHAR(0003),")
        sb.Append("Zogenfugo12                 VARCHAR(0001),")
        sb.Append("Zogensa12                   VARCHAR(0003),")
        sb.Append("Umaban13                    VARCHAR(0002),")
        sb.Append("Bamei13                     VARCHAR(0036),")
        sb.Append("Bataijyu13                  VARCHAR(0003),")
        sb.Append("Zogenfugo13                 VARCHAR(0001),")
        sb.Append("Zogensa13                   VARCHAR(0003),")
        sb.Append("Umaban14                    VARCHAR(0002),")
        sb.Append("Bamei14                     VARCHAR(0036),")
        sb.Append("Bataijyu14                  VARCHAR(0003),")
        sb.Append("Zogenfugo14                 VARCHAR(0001),")
        sb.Append("Zogensa14                   VARCHAR(0003),")
        sb.Append("Umaban15                    VARCHAR(0002),")
        sb.Append("Bamei15                     VARCHAR(0036),")
        sb.Append("Bataijyu15                  VARCHAR(0003),")
        sb.Append("Zogenfugo15                 VARCHAR(0001),")
        sb.Append("Zogensa15                   VARCHAR(0003),")
        sb.Append("Umaban16                    VARCHAR(0002),")
        sb.Append("Bamei16                     VARCHAR(0036),")
        sb.Append("Bataijyu16                  VARCHAR(0003),")
        sb.Append("Zogenfugo16                 VARCHAR(0001),")
        sb.Append("Zogensa16                   VARCHAR(0003),")
        sb.Append("Umaban17                    VARCHAR(0002),")
        sb.Append("Bamei17                     VARCHAR(0036),")
        sb.Append("Bataijyu17                  VARCHAR(0003),")
        sb.Append("Zogenfugo17                 VARCHAR(0001),")
        sb.Append("Zogensa17                   VARCHAR(0003),")
        sb.Append("Umaban18                    VARCHAR(0002),")
        sb.Append("Bamei18                     VARCHAR(0036),")
        sb.Append("Bataijyu18                  VARCHAR(0003),")
        sb.Append("Zogenfugo18                 VARCHAR(0001),")
        sb.Append("Zogensa18                   VARCHAR(0003),")

        ' One BATAIJYU row per six-column key. Happyotime is not part of the key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))        ")
        tbl(37) = sb.ToString()

        ''TENKO_BABA 天候馬場状態
        sb = New System.Text.StringBuilder()
        ' TENKO_BABA has no Racenum column, and its key uses only five of the six shared columns.
        sb.Append("CREATE TABLE TENKO_BABA (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Henkoid                     VARCHAR(0001),")
        ' Ato and Mae groups of three one-character codes each, in the same order: tenko,
        ' sibababa, dirtbabacd.
        sb.Append("Atotenkocd                  VARCHAR(0001),")
        sb.Append("Atosibababacd               VARCHAR(0001),")
        sb.Append("Atodirtbabacd               VARCHAR(0001),")
        sb.Append("Maetenkocd                  VARCHAR(0001),")
        sb.Append("Maesibababacd               VARCHAR(0001),")
        sb.Append("Maedirtbabacd               VARCHAR(0001),")

        ' HappyoTime and HenkoID join the five columns in the key, so several rows can exist per
        ' day as long as either value differs.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,HappyoTime,HenkoID))        ")
        tbl(38) = sb.ToString()

        ''TORIKESI_JYOGAI 取消/除外
        sb = New System.Text.StringBuilder()
        ' TORIKESI_JYOGAI: nine leading columns, Happyotime, then Umaban, Bamei and a 3-wide
        ' Jiyukubun.
        sb.Append("CREATE TABLE TORIKESI_JYOGAI (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Umaban                      VARCHAR(0002),")
        sb.Append("Bamei                       VARCHAR(0036),")
        sb.Append("Jiyukubun                   VARCHAR(0003),")

        ' Happyotime is a column but not part of this key. A second row for the same Umaban under
        ' the same six-column key collides even when Happyotime differs.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Umaban))        ")
        tbl(39) = sb.ToString()

        ''KISYU_CHANGE 騎手変更
        sb = New System.Text.StringBuilder()
        ' KISYU_CHANGE: nine leading columns, Happyotime, Umaban and Bamei, then the Ato and Mae
        ' groups.
        sb.Append("CREATE TABLE KISYU_CHANGE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Umaban                      VARCHAR(0002),")
        sb.Append("Bamei                       VARCHAR(0036),")
        ' Ato and Mae groups of four columns each with equal widths: futan 3, kisyucode 5,
        ' kisyuname 34, minaraicd 1.
        sb.Append("Atofutan                    VARCHAR(0003),")
        sb.Append("Atokisyucode                VARCHAR(0005),")
        sb.Append("Atokisyuname                VARCHAR(0034),")
        sb.Append("Atominaraicd                VARCHAR(0001),")
        sb.Append("Maefutan                    VARCHAR(0003),")
        sb.Append("Maekisyucode                VARCHAR(0005),")
        sb.Append("Maekisyuname                VARCHAR(0034),")
        sb.Append("Maeminaraicd                VARCHAR(0001),")

        ' Unlike TORIKESI_JYOGAI, this key includes HappyoTime, placed ahead of Umaban, so the
        ' same Umaban may have several rows at different times.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,HappyoTime,Umaban))        ")
        tbl(40) = sb.ToString()

        ''HASSOU_JIKOKU_CHANGE 発走時刻変更
        sb = New System.Text.StringBuilder()
        ' HASSOU_JIKOKU_CHANGE: after Happyotime come Atoji, Atofun, Maeji and Maefun, each 2
        ' wide.
        sb.Append("CREATE TABLE HASSOU_JIKOKU_CHANGE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Atoji                       VARCHAR(0002),")
        sb.Append("Atofun                      VARCHAR(0002),")
        sb.Append("Maeji                       VARCHAR(0002),")
        sb.Append("Maefun                      VARCHAR(0002),")

        ' The six columns plus HappyoTime, so one race key can hold several rows at different
        ' times.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,HappyoTime))        ")
        tbl(41) = sb.ToString()

        ''COURSE_CHANGE 距離及びコース変更
        sb = New System.Text.StringBuilder()
        sb.Append("CREATE TABLE COURSE_CHANGE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        ' Atokyori and Maekyori are 4 wide, and Atotruckcd and Maetruckcd 2 wide. These are the
        ' widths of Kyori and Trackcd in RACE, although the names here spell truck.
        sb.Append("Atokyori                    VARCHAR(0004),")
        sb.Append("Atotruckcd                  VARCHAR(0002),")
        sb.Append("Maekyori                    VARCHAR(0004),")
        sb.Append("Maetruckcd                  VARCHAR(0002),")
        sb.Append("Jiyucd                      VARCHAR(0001),")

        ' Same key shape as HASSOU_JIKOKU_CHANGE.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,HappyoTime))        ")
        tbl(42) = sb.ToString()

        ''MINING マイニング
        sb = New System.Text.StringBuilder()
        sb.Append("CREATE TABLE MINING (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        ' MINING has the nine leading columns and a 4-wide Makehm, with no Happyotime.
        sb.Append("Makehm                      VARCHAR(0004),")
        ' Eighteen groups of four, numbered 1 to 18: Umaban (2), Dmtime (5), Dmgosap (4) and
        ' Dmgosam (4).
        sb.Append("Umaban1                     VARCHAR(0002),")
        sb.Append("Dmtime1                     VARCHAR(0005),")
        sb.Append("Dmgosap1                    VARCHAR(0004),")
        sb.Append("Dmgosam1                    VARCHAR(0004),")
        sb.Append("Umaban2                     VARCHAR(0002),")
        sb.Append("Dmtime2                     VARCHAR(0005),")
        sb.Append("Dmgosap2                    VARCHAR(0004),")
        sb.Append("Dmgosam2                    VARCHAR(0004),")
        sb.Append("Umaban3                     VARCHAR(0002),")
        sb.Append("Dmtime3                     VARCHAR(0005),")
        sb.Append("Dmgosap3                    VARCHAR(0004),")
        sb.Append("Dmgosam3                    VARCHAR(0004),")
        sb.Append("Umaban4                     VARCHAR(0002),")
        sb.Append("Dmtime4                     VARCHAR(0005),")
        sb.Append("Dmgosap4                    VARCHAR(0004),")
        sb.Append("Dmgosam4                    VARCHAR(0004),")
        sb.Append("Umaban5                     VARCHAR(0002),")
        sb.Append("Dmtime5                     VARCHAR(0005),")
        sb.Append("Dmgosap5                    VARCHAR(0004),")
        sb.Append("Dmgosam5                    VARCHAR(0004),")
        sb.Append("Umaban6                     VARCHAR(0002),")
        sb.Append("Dmtime6                     VARCHAR(0005),")
        sb.Append("Dmgosap6                    VARCHAR(0004),")
        sb.Append("Dmgosam6                    VARCHAR(0004),")
        sb.Append("Umaban7                     VARCHAR(0002),")
        sb.Append("Dmtime7                     VARCHAR(0005),")
        sb.Append("Dmgosap7                    VARCHAR(0004),")
        sb.Append("Dmgosam7                    VARCHAR(0004),")
        sb.Append("Umaban8                     VARCHAR(0002),")
        sb.Append("Dmtime8                     VARCHAR(0005),")
        sb.Append("Dmgosap8                    VARCHAR(0004),")
        sb.Append("Dmgosam8                    VARCHAR(0004),")
        sb.Append("Umaban9                     VARCHAR(0002),")
        sb.Append("Dmtime9                     VARCHAR(0005),")
        sb.Append("Dmgosap9                    VARCHAR(0004),")
        sb.Append("Dmgosam9                    VARCHAR(0004),")
        sb.Append("Umaban10                    VARCHAR(0002),")
        sb.Append("Dmtime10                    VARCHAR(0005),")
        sb.Append("Dmgosap10                   VARCHAR(0004),")
        sb.Append("Dmgosam10                   VARCHAR(0004),")
        sb.Append("Umaban11                    VARCHAR(0002),")
        sb.Append("Dmtime11                    VARCHAR(0005),")
        sb.Append("Dmgosap11                   VARCHAR(0004),")
        sb.Append("Dmgosam11                   VARCHAR(0004),")
        sb.Append("Umaban12                    VARCHAR(0002),")
        sb.Append("Dmtime12                    VARCHAR(0005),")
        sb.Append("Dmgosap12                   VARCHAR(0004),")
        sb.Append("Dmgosam12                   VARCHAR(0004),")
        sb.Append("Umaban13                    VARCHAR(0002),")
        sb.Append("Dmtime13                    VARCHAR(0005),")
        sb.Append("Dmgosap13                   VARCHAR(0004),")
        sb.Append("Dmgosam13                   VARCHAR(0004),")
        sb.Append("Umaban14                    VARCHAR(0002),")
        sb.Append("Dmtime14                    VARCHAR(0005),")
        sb.Append("Dmgosap14                   VARCHAR(0004),")
        sb.Append("Dmgosam14                   VARCHAR(0004),")
        sb.Append("Umaban15                    VARCHAR(0002),")
        sb.Append("Dmtime15                    VARCHAR(0005),")
        sb.Append("Dmgosap15                   VARCHAR(0004),")
        sb.Append("Dmgosam15                   VARCHAR(0004),")
        sb.Append("Umaban16                    VARCHAR(0002),")
        sb.Append("Dmtime16                    VARCHAR(0005),")
        sb.Append("Dmgosap16                   VARCHAR(0004),")
        sb.Append("Dmgosam16                   VARCHAR(0004),")
        sb.Append("Umaban17                    VARCHAR(0002),")
        sb.Append("Dmtime17                    VARCHAR(0005),")
        sb.Append("Dmgosap17                   VARCHAR(0004),")
        sb.Append("Dmgosam17                   VARCHAR(0004),")
        sb.Append("Umaban18                    VARCHAR(0002),")
        sb.Append("Dmtime18                    VARCHAR(0005),")
        sb.Append("Dmgosap18                   VARCHAR(0004),")
        sb.Append("Dmgosam18                   VARCHAR(0004),")

        ' One MINING row per six-column key, so Makehm is not part of the key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum))")
        tbl(43) = sb.ToString()

        'SCHEDULE スケジュール 2007.1.12
        sb = New System.Text.StringBuilder()
        ' SCHEDULE has no Racenum column. After Nichiji comes Youbicd.
        sb.Append("CREATE TABLE SCHEDULE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Youbicd                     VARCHAR(0001),")
        ' Three Jyusyo groups of twelve columns, numbered 1 to 3. Their widths match TOKU_RACE's
        ' columns of the same base names, such as Hondai 60, Kyori 4 and Trackcd 2.
        sb.Append("Jyusyo1Tokunum              VARCHAR(0004),")
        sb.Append("Jyusyo1Hondai               VARCHAR(0060),")
        sb.Append("Jyusyo1Ryakusyo10           VARCHAR(0020),")
        sb.Append("Jyusyo1Ryakusyo6            VARCHAR(0012),")
        sb.Append("Jyusyo1Ryakusyo3            VARCHAR(0006),")
        sb.Append("Jyusyo1Nkai                 VARCHAR(0003),")
        sb.Append("Jyusyo1Gradecd              VARCHAR(0001),")
        sb.Append("Jyusyo1Syubetucd            VARCHAR(0002),")
        sb.Append("Jyusyo1Kigocd               VARCHAR(0003),")
        sb.Append("Jyusyo1Jyuryocd             VARCHAR(0001),")
        sb.Append("Jyusyo1Kyori                VARCHAR(0004),")
        sb.Append("Jyusyo1Trackcd              VARCHAR(0002),")
        sb.Append("Jyusyo2Tokunum              VARCHAR(0004),")
        sb.Append("Jyusyo2Hondai               VARCHAR(0060),")
        sb.Append("Jyusyo2Ryakusyo10           VARCHAR(0020),")
        sb.Append("Jyusyo2Ryakusyo6            VARCHAR(0012),")
        sb.Append("Jyusyo2Ryakusyo3            VARCHAR(0006),")
        sb.Append("Jyusyo2Nkai                 VARCHAR(0003),")
        sb.Append("Jyusyo2Gradecd              VARCHAR(0001),")
        sb.Append("Jyusyo2Syubetucd            VARCHAR(0002),")
        sb.Append("Jyusyo2Kigocd               VARCHAR(0003),")
        sb.Append("Jyusyo2Jyuryocd             VARCHAR(0001),")
        sb.Append("Jyusyo2Kyori                VARCHAR(0004),")
        sb.Append("Jyusyo2Trackcd              VARCHAR(0002),")
        sb.Append("Jyusyo3Tokunum              VARCHAR(0004),")
        sb.Append("Jyusyo3Hondai               VARCHAR(0060),")
        sb.Append("Jyusyo3Ryakusyo10           VARCHAR(0020),")
        sb.Append("Jyusyo3Ryakusyo6            VARCHAR(0012),")
        sb.Append("Jyusyo3Ryakusyo3            VARCHAR(0006),")
        sb.Append("Jyusyo3Nkai                 VARCHAR(0003),")
        sb.Append("Jyusyo3Gradecd              VARCHAR(0001),")
        sb.Append("Jyusyo3Syubetucd            VARCHAR(0002),")
        sb.Append("Jyusyo3Kigocd               VARCHAR(0003),")
        sb.Append("Jyusyo3Jyuryocd             VARCHAR(0001),")
        sb.Append("Jyusyo3Kyori                VARCHAR(0004),")
        sb.Append("Jyusyo3Trackcd              VARCHAR(0002),")
        ' Five-column key without RaceNum, so one row per Year, MonthDay, JyoCD, Kaiji and
        ' Nichiji.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji))")
        tbl(44) = sb.ToString()

        ''コピー用

        ''JODDS_TANPUKUWAKU_HEAD オッズ（単複枠)ヘッダー
        sb = New System.Text.StringBuilder()
        ' Same column list, in the same order, as ODDS_TANPUKUWAKU_HEAD.
        sb.Append("CREATE TABLE JODDS_TANPUKUWAKU_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Tansyoflag                  VARCHAR(0001),")
        sb.Append("Fukusyoflag                 VARCHAR(0001),")
        sb.Append("Wakurenflag                 VARCHAR(0001),")
        sb.Append("Fukuchakubaraikey           VARCHAR(0001),")
        sb.Append("Totalhyosutansyo            VARCHAR(0011),")
        sb.Append("Totalhyosufukusyo           VARCHAR(0011),")
        sb.Append("Totalhyosuwakuren           VARCHAR(0011),")

        ' Adding Happyotime to the key lets several rows coexist for one six-column key as long as
        ' their Happyotime values differ. This is the only difference from ODDS_TANPUKUWAKU_HEAD.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Happyotime))")
        tbl(45) = sb.ToString()

        ''JODDS_TANPUKU オッズ（単複）
        sb = New System.Text.StringBuilder()
        ' JODDS_TANPUKU is ODDS_TANPUKU with a Happyotime column.
        sb.Append("CREATE TABLE JODDS_TANPUKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        ' Happyotime is placed right after Racenum, so every column after it sits one position
        ' later than in ODDS_TANPUKU.
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Umaban                      VARCHAR(0002),")
        sb.Append("Tanodds                     VARCHAR(0004),")
        sb.Append("Tanninki                    VARCHAR(0002),")
        sb.Append("Fukuoddslow                 VARCHAR(0004),")
        sb.Append("Fukuoddshigh                VARCHAR(0004),")
        sb.Append("Fukuninki                   VARCHAR(0002),")

        ' Eight-column key: the six columns, Happyotime, then Umaban.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Happyotime,Umaban))")
        tbl(46) = sb.ToString()

        ''JODDS_WAKU オッズ（枠）
        sb = New System.Text.StringBuilder()
        ' JODDS_WAKU is ODDS_WAKU with Happyotime after Racenum. The widths stay Kumi 2, Odds 5
        ' and Ninki 2.
        sb.Append("CREATE TABLE JODDS_WAKU (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Kumi                        VARCHAR(0002),")
        sb.Append("Odds                        VARCHAR(0005),")
        sb.Append("Ninki                       VARCHAR(0002),")
        ' Eight-column key, with Happyotime ahead of Kumi.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Happyotime,Kumi))")
        tbl(47) = sb.ToString()


        ''JODDS_UMAREN_HEAD オッズ（馬連)ヘッダー
        sb = New System.Text.StringBuilder()
        ' Same columns as ODDS_UMAREN_HEAD.
        sb.Append("CREATE TABLE JODDS_UMAREN_HEAD (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Torokutosu                  VARCHAR(0002),")
        sb.Append("Syussotosu                  VARCHAR(0002),")
        sb.Append("Umarenflag                  VARCHAR(0001),")
        sb.Append("Totalhyosuumaren            VARCHAR(0011),")

        ' Happyotime in the key lets several header rows coexist per six-column key.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Happyotime))")
        tbl(48) = sb.ToString()

        ''JODDS_UMAREN オッズ（馬連）
        sb = New System.Text.StringBuilder()
        ' JODDS_UMAREN is ODDS_UMAREN with Happyotime after Racenum: Kumi 4, Odds 6, Ninki 3.
        sb.Append("CREATE TABLE JODDS_UMAREN (")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Year                        VARCHAR(0004),")
        sb.Append("Monthday                    VARCHAR(0004),")
        sb.Append("Jyocd                       VARCHAR(0002),")
        sb.Append("Kaiji                       VARCHAR(0002),")
        sb.Append("Nichiji                     VARCHAR(0002),")
        sb.Append("Racenum                     VARCHAR(0002),")
        sb.Append("Happyotime                  VARCHAR(0008),")
        sb.Append("Kumi                        VARCHAR(0004),")
        sb.Append("Odds                        VARCHAR(0006),")
        sb.Append("Ninki                       VARCHAR(0003),")

        ' Eight-column key, with Happyotime ahead of Kumi.
        sb.Append("PRIMARY KEY (Year,MonthDay,JyoCD,Kaiji,Nichiji,RaceNum,Happyotime,Kumi))")
        tbl(49) = sb.ToString()

        ''------------------------------------
        '' その他
        ''------------------------------------

        ''SALE セリ情報
        sb = New System.Text.StringBuilder()
        ' SALE has no Year through Racenum columns. Its columns are Kettonum, parent numbers and
        ' sale details, all VARCHAR like the rest.
        sb.Append("CREATE TABLE SALE (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Hansyokufnum                VARCHAR(0008),")
        sb.Append("Hansyokumnum                VARCHAR(0008),")
        sb.Append("Birthyear                   VARCHAR(0004),")
        sb.Append("Salecode                    VARCHAR(0006),")
        sb.Append("Salehostname                VARCHAR(0040),")
        sb.Append("Salename                    VARCHAR(0080),")
        sb.Append("Fromdate                    VARCHAR(0008),")
        sb.Append("Todate                      VARCHAR(0008),")
        sb.Append("Barei                       VARCHAR(0001),")
        sb.Append("Price                       VARCHAR(0010),")

        ' Three-column key, so one Kettonum can have several rows as long as the pair of Salecode
        ' and Fromdate differs.
        sb.Append("PRIMARY KEY (Kettonum,Salecode,Fromdate))")
        tbl(50) = sb.ToString()

        ''BAMEIORIGIN 馬名の意味由来
        sb = New System.Text.StringBuilder()
        ' BAMEIORIGIN is the smallest table: the three leading columns, Kettonum, a 36-wide Bamei
        ' and a 64-wide Origin.
        sb.Append("CREATE TABLE BAMEIORIGIN (")
        sb.Append("Recordspec                  VARCHAR(0002),")
        sb.Append("Datakubun                   VARCHAR(0001),")
        sb.Append("Makedate                    VARCHAR(0008),")
        sb.Append("Kettonum                    VARCHAR(0010),")
        sb.Append("Bamei                       VARCHAR(0036),")
        sb.Append("Origin                      VARCHAR(0064),")
        ' One row per Kettonum, the same key as UMA and SANKU.
        sb.Append("PRIMARY KEY (Kettonum))")
        tbl(51) = sb.ToString()

        ' Index 51 is the last slot, matching BAMEIORIGIN's position in the other two lists.
        Return tbl

    End Function


End Class
