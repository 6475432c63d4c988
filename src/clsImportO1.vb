' Imports one odds record from a raw byte buffer into three tables: one header row per race and
' two sets of child rows. Add first compares the buffer's header with the stored header's data
' kind and creation stamp to decide whether anything is written. If it is, Add upserts every child
' of both kinds and then the header. Each upsert reads the stored stamp by key and then inserts
' when there is no row, deletes and re-inserts when the stored stamp is NULL, older or equal, and
' skips when the stored stamp is newer. All SQL runs through ten commands built once in the
' constructor on the caller's connection and shared across instances.
Option Explicit On

Friend Class clsImportO1
#Region "クラス内変数"
    ''' <summary>
    ''' Connection given to the constructor; all ten commands are created from it, so it must be
    ''' open whenever Add runs.
    ''' </summary>
    Dim con As System.Data.IDbConnection
    ''' <summary>
    ''' Reader used only inside CheckUpdateNeed and closed there before any other command executes.
    ''' </summary>
    Dim dr As System.Data.IDataReader

    Dim count As Integer = 0

    ''' <summary>
    ''' These commands are Shared, so constructing another instance replaces them for every
    ''' instance. cmd01 reads the stored header kind and stamp, cmd02 to cmd04 each fetch one stored
    ''' stamp, cmd05 to cmd07 insert, and cmd08 to cmd10 delete by key, with one of each per table.
    ''' </summary>
    Public Shared cmd01 As System.Data.IDbCommand
    Public Shared cmd02 As System.Data.IDbCommand
    Public Shared cmd03 As System.Data.IDbCommand
    Public Shared cmd04 As System.Data.IDbCommand
    Public Shared cmd05 As System.Data.IDbCommand
    Public Shared cmd06 As System.Data.IDbCommand
    Public Shared cmd07 As System.Data.IDbCommand
    Public Shared cmd08 As System.Data.IDbCommand
    Public Shared cmd09 As System.Data.IDbCommand
    Public Shared cmd10 As System.Data.IDbCommand
#End Region

    ''' <summary>
    ''' Command texts are set once here; each method clears and re-binds parameters before every
    ''' execution, so the texts never change for the life of the instance.
    ''' </summary>
    Public Sub New(ByRef cn As System.Data.IDbConnection)
        con = cn

        cmd01 = con.CreateCommand()
        cmd02 = con.CreateCommand()
        cmd03 = con.CreateCommand()
        cmd04 = con.CreateCommand()
        cmd05 = con.CreateCommand()
        cmd06 = con.CreateCommand()
        cmd07 = con.CreateCommand()
        cmd08 = con.CreateCommand()
        cmd09 = con.CreateCommand()
        cmd10 = con.CreateCommand()

        ' Unlike the other nine, cmd01's text comes from clsSql, keyed by the header table name.
        ' CheckUpdateNeed reads its column 0 as the data kind and column 1 as the creation stamp.
        cmd01.CommandText = clsSql.getKubunSql("ODDS_TANPUKUWAKU_HEAD")
        cmd02.CommandText = SharedSql.sql.selectODDS_TANPUKUWAKU_HEAD
        cmd03.CommandText = SharedSql.sql.selectODDS_TANPUKU
        cmd04.CommandText = SharedSql.sql.selectODDS_WAKU
        cmd05.CommandText = SharedSql.sql.insertODDS_TANPUKUWAKU_HEAD
        cmd06.CommandText = SharedSql.sql.insertODDS_TANPUKU
        cmd07.CommandText = SharedSql.sql.insertODDS_WAKU
        cmd08.CommandText = SharedSql.sql.deleteODDS_TANPUKUWAKU_HEAD
        cmd09.CommandText = SharedSql.sql.deleteODDS_TANPUKU
        cmd10.CommandText = SharedSql.sql.deleteODDS_WAKU

    End Sub

    ''' <summary>
    ''' Returns 0 when the record is skipped, otherwise 1 for the header plus the number of child
    ''' entries handled. For example, 2 entries in childInfo1 and 3 in childInfo2 give 6. Every
    ''' child is counted, whether its upsert wrote it or skipped it.
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        Dim childCount As Integer = 0

        Dim j As Integer
        Dim kubunHead As JVLink_Stluct.KUBUN_HEAD = New JVLink_Stluct.KUBUN_HEAD
        Dim info As JVLink_Stluct.JV_O1

        ' Only the header part of the buffer is parsed at this point, so a skipped record costs
        ' one lookup and is never fully parsed into JV_O1.
        kubunHead.SetData(bBuff)
        If Not CheckUpdateNeed(kubunHead) Then
            Return 0
        End If

        info = New JVLink_Stluct.JV_O1
        info.SetData(bBuff)
        ' childInfo1 entries go to the table behind cmd03, cmd06 and cmd09, and childInfo2 entries
        ' go to the table behind cmd04, cmd07 and cmd10.
        For j = 0 To info.childInfo1.Length - 1
            AddChild1(info.childInfo1(j))
            childCount += 1
        Next

        For j = 0 To info.childInfo2.Length - 1
            AddChild2(info.childInfo2(j))
            childCount += 1
        Next

        ' The header is written after all children, so if any child write throws, this call never
        ' writes the header row.
        AddParent(info.parentInfo)

        Return 1 + childCount
    End Function

    ''' <summary>
    ''' Returns True when the header row was inserted or replaced, and False when the stored row has
    ''' a newer stamp and is left as it is.
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.ODDS_TANPUKUWAKU_HEAD) As Boolean
        Dim result As Boolean = False
        Dim existance As Integer = CheckExistParent(info)
        If existance = 0 Then
            InsertDBParent(info)
            result = True
        ElseIf existance = 1 Then
            UpdateDBParent(info)
            result = True
        Else
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same insert, replace or skip decision as AddParent, keyed by the race fields plus umaban.
    ''' </summary>
    Public Function AddChild1(ByRef info As JVLink_Stluct.ODDS_TANPUKU) As Boolean
        Dim result As Boolean = False
        Dim existance As Integer = CheckExistChild1(info)
        If existance = 0 Then
            InsertDBChild1(info)
            result = True
        ElseIf existance = 1 Then
            UpdateDBChild1(info)
            result = True
        Else
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same insert, replace or skip decision as AddParent, keyed by the race fields plus kumi.
    ''' </summary>
    Public Function AddChild2(ByRef info As JVLink_Stluct.ODDS_WAKU) As Boolean
        Dim result As Boolean = False
        Dim existance As Integer = CheckExistChild2(info)
        If existance = 0 Then
            InsertDBChild2(info)
            result = True
        ElseIf existance = 1 Then
            UpdateDBChild2(info)
            result = True
        Else
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Stamps are compared as strings, which orders them correctly only while both have the same
    ''' number of digits. For example, "10" &gt; "09", but "9" &gt; "10" also holds.
    ''' </summary>
    Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD) As Boolean
        Dim result As Boolean
        Dim dataKubun As String
        Dim makeDate As String

        cmd01.Parameters.Clear()
        ' The race key is bound with the paramHYOSU names at indexes 3 to 8, not with the header
        ' table's own parameter names that cmd02 and cmd08 use.
        cmd01.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU(3), info.year, 4))
        cmd01.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU(4), info.monthDay, 4))
        cmd01.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU(5), info.jyoCD, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU(6), info.kaiji, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU(7), info.nichiji, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHYOSU(8), info.raceNum, 2))

        dr = cmd01.ExecuteReader()
        ' Only the first row is read. With no row the race has never been stored, so the record is
        ' imported.
        If dr.Read() = True Then
            dataKubun = dr.Item(0).ToString
            makeDate = dr.Item(1).ToString

            'MAKE_DATEがDBより新しい
            If info.makeDate > makeDate Then
                result = True
                'MAKE_DATEがDBと同じ
            ElseIf info.makeDate = makeDate Then
                '通常データであり第1版（初回登録）
                If info.dataKubun = "1" Then
                    ' Incoming data kind "1" is imported on an equal stamp even when the stored
                    ' kind is also "1", so delivering such a record again rewrites its rows.
                    result = True
                    '通常データであり第1版以外
                ElseIf info.dataKubun = dataKubun Then
                    ' An equal stamp with an equal kind other than "1" is skipped. For example,
                    ' stored "2" with incoming "2" returns False, while stored "2" with incoming
                    ' "3" reaches the Else and returns True.
                    result = False
                    '速報データ、中止連絡データ
                Else
                    'DBにも登録処理を行う
                    result = True
                End If
                'MAKE_DATEがDBより古い
            Else
                ' An incoming stamp older than the stored one is never imported, whatever its data
                ' kind.
                result = False
            End If
        Else
            '新規登録
            result = True
        End If

        ' Closing here means no reader is still open on the connection when the lookups, inserts
        ' and deletes run.
        dr.Close()
        Return result
    End Function

    Private Function CheckExistParent(ByRef info As JVLink_Stluct.ODDS_TANPUKUWAKU_HEAD) As Integer
        '戻り値
        '0:レコードなし
        '1:レコードあり、新
        '2:レコードあり、古

        cmd02.Parameters.Clear()
        ' Binds only the six race key fields, the same ones UpdateDBParent deletes by, so the row
        ' whose stamp is checked here is the row that gets replaced.
        SetInfoParentKey(cmd02, info)

        Dim obj As Object
        Dim makeDate As String

        obj = cmd02.ExecuteScalar()

        ' No row (Nothing) leads to a plain insert. A NULL column means a stored row, which is
        ' replaced.
        If obj Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(obj) Then
            Return 1
        End If

        ' With equal stamps the result is 1, so a record delivered again replaces the stored row.
        ' Only a strictly newer stored stamp returns 2 and is skipped, for example stored "10"
        ' against incoming "09".
        makeDate = CStr(obj)
        If makeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function

    Private Function CheckExistChild1(ByRef info As JVLink_Stluct.ODDS_TANPUKU) As Integer
        '戻り値
        '0:レコードなし
        '1:レコードあり、新
        '2:レコードあり、古

        cmd03.Parameters.Clear()
        ' Keyed by the race fields plus umaban; makeDate, parameter index 0, is only compared here
        ' and is not part of the key.
        SetInfoChildKey1(cmd03, info)

        Dim obj As Object
        Dim makeDate As String

        obj = cmd03.ExecuteScalar()

        If obj Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(obj) Then
            Return 1
        End If

        makeDate = CStr(obj)
        ' Same rule as the header: equal stamps replace the row and a newer stored stamp skips it.
        If makeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function

    Private Function CheckExistChild2(ByRef info As JVLink_Stluct.ODDS_WAKU) As Integer
        '戻り値
        '0:レコードなし
        '1:レコードあり、新
        '2:レコードあり、古

        cmd04.Parameters.Clear()
        ' Keyed by the race fields plus kumi; as with the other child table, makeDate is compared
        ' rather than bound.
        SetInfoChildKey2(cmd04, info)

        Dim obj As Object
        Dim makeDate As String

        obj = cmd04.ExecuteScalar()

        If obj Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(obj) Then
            Return 1
        End If

        makeDate = CStr(obj)
        If makeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function

    ''' <summary>
    ''' Binds all 19 header fields and requires exactly one affected row. Any other count raises
    ''' EveryDbException, which nothing in this class catches, so it propagates out of Add.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.ODDS_TANPUKUWAKU_HEAD) As Boolean
        Dim countItem As Integer

        cmd05.Parameters.Clear()
        SetInfoParent(cmd05, info)

        countItem = cmd05.ExecuteNonQuery()

        If countItem <> 1 Then
            Dim msg As String = "ODDS_TANPUKUWAKU_HEADデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    ''' <summary>
    ''' Inserts one childInfo1 entry with its makeDate, which later CheckExistChild1 calls compare
    ''' against. Exactly one row must be affected.
    ''' </summary>
    Public Function InsertDBChild1(ByRef info As JVLink_Stluct.ODDS_TANPUKU) As Boolean
        Dim countItem As Integer

        cmd06.Parameters.Clear()
        SetInfoChild1(cmd06, info)

        countItem = cmd06.ExecuteNonQuery()

        If countItem <> 1 Then
            Dim msg As String = "ODDS_TANPUKUデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    ''' <summary>
    ''' Inserts one childInfo2 entry with its makeDate. Exactly one row must be affected, or
    ''' EveryDbException is raised.
    ''' </summary>
    Public Function InsertDBChild2(ByRef info As JVLink_Stluct.ODDS_WAKU) As Boolean
        Dim countItem As Integer

        cmd07.Parameters.Clear()
        SetInfoChild2(cmd07, info)

        countItem = cmd07.ExecuteNonQuery()

        If countItem <> 1 Then
            Dim msg As String = "ODDS_WAKUデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    ''' <summary>
    ''' Replaces the header by deleting on the race key and inserting the new values. The delete
    ''' must remove exactly one row; zero or several matches raise EveryDbException before anything
    ''' is inserted.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.ODDS_TANPUKUWAKU_HEAD) As Boolean
        Dim countItem As Integer

        cmd08.Parameters.Clear()
        SetInfoParentKey(cmd08, info)

        countItem = cmd08.ExecuteNonQuery()

        If countItem <> 1 Then
            Dim msg As String = "ODDS_TANPUKUWAKU_HEADデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If

        ' The insert clears and binds cmd05 itself, so it does not depend on the parameters bound
        ' to cmd08.
        InsertDBParent(info)
    End Function

    ''' <summary>
    ''' Same delete-then-insert replacement as UpdateDBParent, keyed by the race fields plus umaban.
    ''' </summary>
    Public Function UpdateDBChild1(ByRef info As JVLink_Stluct.ODDS_TANPUKU) As Boolean
        Dim countItem As Integer

        cmd09.Parameters.Clear()
        SetInfoChildKey1(cmd09, info)

        countItem = cmd09.ExecuteNonQuery()

        If countItem <> 1 Then
            Dim msg As String = "ODDS_TANPUKUデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If

        InsertDBChild1(info)
    End Function

    ''' <summary>
    ''' Same delete-then-insert replacement as UpdateDBParent, keyed by the race fields plus kumi.
    ''' </summary>
    Public Function UpdateDBChild2(ByRef info As JVLink_Stluct.ODDS_WAKU) As Boolean
        Dim countItem As Integer

        cmd10.Parameters.Clear()
        SetInfoChildKey2(cmd10, info)

        countItem = cmd10.ExecuteNonQuery()

        If countItem <> 1 Then
            Dim msg As String = "ODDS_WAKUデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If

        InsertDBChild2(info)
    End Function

    ''' <summary>
    ''' Appends parameters without clearing, so callers must clear cmd.Parameters first. Indexes 0
    ''' to 18 are bound in order: record spec, data kind, stamp, the six race key fields, then the
    ''' remaining header fields.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.ODDS_TANPUKUWAKU_HEAD)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(9), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(10), info.torokuTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(11), info.syussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(12), info.tansyoFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(13), info.fukusyoFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(14), info.wakurenFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(15), info.fukuChakuBaraiKey, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(16), info.totalHyosuTansyo, 11))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(17), info.totalHyosuFukusyo, 11))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(18), info.totalHyosuWakuren, 11))
    End Sub

    ''' <summary>
    ''' Binds indexes 3 to 8 of the same name list SetInfoParent uses, so the key parameters have
    ''' the same names in the lookup, the delete and the insert.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.ODDS_TANPUKUWAKU_HEAD)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKUWAKU_HEAD(8), info.raceNum, 2))
    End Sub

    ''' <summary>
    ''' Binds makeDate at index 0, the race key at 1 to 6, umaban at 7, and the remaining fields at
    ''' 8 to 12, appending to whatever the caller left in the collection.
    ''' </summary>
    Public Sub SetInfoChild1(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.ODDS_TANPUKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(7), info.umaban, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(8), info.tanOdds, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(9), info.tanNinki, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(10), info.fukuOddsLow, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(11), info.fukuOddsHigh, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(12), info.fukuNinki, 2))
    End Sub

    ''' <summary>
    ''' Key subset of SetInfoChild1, indexes 1 to 7. It leaves out makeDate at index 0 and every
    ''' field after umaban.
    ''' </summary>
    Public Sub SetInfoChildKey1(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.ODDS_TANPUKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_TANPUKU(7), info.umaban, 2))
    End Sub

    ''' <summary>
    ''' Binds makeDate, the race key, kumi, odds and ninki in index order 0 to 9, appending without
    ''' clearing like the other binders.
    ''' </summary>
    Public Sub SetInfoChild2(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.ODDS_WAKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(7), info.kumi, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(8), info.odds, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(9), info.ninki, 2))
    End Sub

    ''' <summary>
    ''' Key subset of SetInfoChild2, indexes 1 to 7 ending with kumi. It leaves out makeDate and the
    ''' fields after kumi.
    ''' </summary>
    Public Sub SetInfoChildKey2(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.ODDS_WAKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramODDS_WAKU(7), info.kumi, 2))
    End Sub

End Class
