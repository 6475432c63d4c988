''' <summary>
''' Stores one raw record buffer in two tables, KISYU for the parent record and KISYU_SEISEKI for
''' its child records, keeping whichever copy has the later make date. Add parses the buffer, sends
''' each child through AddChild and then the parent through AddParent. Each of those asks a check
''' method whether a stored row exists and how its make date compares, then inserts, replaces
''' (delete followed by a full insert), or leaves the row alone. Six commands, one select, insert
''' and delete per table, live in Shared fields built once in the constructor; before each run a
''' command's parameters are cleared and refilled. Database failures surface as EveryDbException,
''' while a skipped write shows only as a False result.
''' </summary>
Friend Class clsImportKS
    ''' <summary>
    ''' The connection given to the constructor; in this class it is read only there, to create the
    ''' six commands.
    ''' </summary>
    Dim con As IDbConnection

    ''' <summary>
    ''' Shared fields belong to the type, not to an instance, so constructing a second clsImportKS
    ''' replaces all six commands for every existing instance, and all instances then run on the
    ''' newest connection. cmd1 and cmd2 return the stored value that the check methods compare with
    ''' makeDate, cmd3 and cmd4 insert, cmd5 and cmd6 delete.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    Public Shared cmd4 As IDbCommand
    Public Shared cmd5 As IDbCommand
    Public Shared cmd6 As IDbCommand

    'コンストラクタ
    Public Sub New(ByRef cn As IDbConnection)
        ' Each command is created once and reused by every later call to Add; only CommandText is
        ' set here, because the parameter values change per record and are added by the Set
        ' methods after a Clear.
        con = cn
        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand
        cmd4 = con.CreateCommand
        cmd5 = con.CreateCommand
        cmd6 = con.CreateCommand

        ' The command-to-statement pairing fixed here is what the other methods rely on: cmd1 and
        ' cmd2 for the existence checks, cmd3 and cmd4 for inserts, cmd5 and cmd6 for the deletes
        ' that begin a replace.
        cmd1.CommandText = sql.selectKISYU
        cmd2.CommandText = sql.selectKISYU_SEISEKI
        cmd3.CommandText = sql.insertKISYU
        cmd4.CommandText = sql.insertKISYU_SEISEKI
        cmd5.CommandText = sql.deleteKISYU
        cmd6.CommandText = sql.deleteKISYU_SEISEKI
    End Sub

    'KISYUを追加
    Public Function Add(ByRef bBuff As Byte()) As Integer
        ' Everything written below comes from this single parse of bBuff into one parent record
        ' and an array of child records. Children are stored first, in array order, and the parent
        ' last.
        Dim info As JVLink_Stluct.JV_KS = New JVLink_Stluct.JV_KS
        info.SetData(bBuff)

        'レコード追加
        Dim i As Integer
        ' The bound is Length - 1, so an empty childInfo array runs no iterations and only the
        ' parent is handled.
        For i = 0 To info.childInfo.Length - 1
            ' The Boolean from AddChild is not consulted, so a child skipped because the stored
            ' copy is newer does not stop the loop or change the count. A failed insert or delete
            ' throws out of Add, leaving the children already executed in place.
            AddChild(info.childInfo(i))
        Next
        ' The parent check runs independently of what happened to the children; it looks only at
        ' its own stored make date.
        AddParent(info.parentInfo)

        ' The result counts records handled, not rows changed: three children give 1 + 3 = 4 even
        ' when every check decides not to write, and no children give 1. Nothing is returned when
        ' a write throws.
        Return 1 + info.childInfo.Length
    End Function

    '親テーブルにレコードを追加
    Public Function AddParent(ByRef info As JVLink_Stluct.KISYU) As Boolean
        ' Maps the three results of CheckExistParent onto a write: 0 inserts, 1 deletes and
        ' reinserts through UpdateDBParent, 2 writes nothing. True therefore means a write
        ' happened; False means only that the stored row was kept, because database failures throw
        ' instead of returning False.
        Dim status As Boolean = False

        'レコード存在チェック
        Dim exist As Integer = Me.CheckExistParent(info)

        If exist = 0 Then
            'レコード追加
            Me.InsertDBParent(info)
            status = True
        ElseIf exist = 1 Then
            'レコードを更新
            Me.UpdateDBParent(info)
            status = True
        Else
            ' Reached for result 2, when the stored row's make date is later than the incoming
            ' one, so the stored row is kept.
            status = False
        End If

        Return status
    End Function

    '子テーブルにレコードを追加
    Public Function AddChild(ByRef info As JVLink_Stluct.KISYU_SEISEKI) As Boolean
        ' Same decision as AddParent, but the check and the replace use the two-part key of
        ' kisyuCode and num, so each child is graded against its own stored row rather than
        ' against the parent.
        Dim status As Boolean = False

        'レコード存在チェック
        Dim exist As Integer = Me.CheckExistChild(info)

        If exist = 0 Then
            'レコード追加
            Me.InsertDBChild(info)
            status = True
        ElseIf exist = 1 Then
            'レコードを更新
            Me.UpdateDBChild(info)
            status = True
        Else
            ' Result 2: the stored child row has a later make date and stays as it is.
            status = False
        End If

        Return status
    End Function

    '親テーブルにレコードが存在するかチェック
    '戻り値 0:存在しない 1:存在する(更新が必要) 2:存在する（更新は不要）
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.KISYU) As Integer
        ' cmd1 is run with only the kisyuCode key, so a parent row is identified by that one
        ' value. The Clear before SetInfoParentKey is needed because the Set methods only append;
        ' without it each call would leave one more key parameter on cmd1. ExecuteScalar yields
        ' the first column of the first returned row, which is read here as the stored make date.
        Dim retValue As Integer
        'パラメータクリア
        cmd1.Parameters.Clear()
        'パラメータセット
        Call Me.SetInfoParentKey(cmd1, info)
        'KISYU取得
        Dim storedMakeDate As Object = cmd1.ExecuteScalar
        ' ExecuteScalar gives Nothing when no row matches and DBNull when the value is null. Only
        ' Nothing counts as no stored row; a stored row with a null date is replaced.
        If storedMakeDate Is Nothing Then
            ' No matching row: AddParent will insert.
            retValue = 0
        ElseIf System.DBNull.Value.Equals(storedMakeDate) Then
            ' A row exists but its date is DBNull, so there is nothing to compare and the row is
            ' replaced.
            retValue = 1
        Else
            'レコードが見つかった場合、現在の作成日付と比較
            Dim beforeDate As String = storedMakeDate
            ' The Object from ExecuteScalar becomes a String by implicit conversion, and the
            ' comparison is textual, so it follows numeric order only while both values have the
            ' same width. Stored "0012" against incoming "0013" gives 1, equal values also give 1
            ' and are rewritten, stored "0014" gives 2; but stored "9" against incoming "10" gives
            ' 2 because "9" sorts after "1".
            If beforeDate <= info.makeDate Then
                '比較したレコードよりも新しいデータだった場合、更新が必要
                retValue = 1
            Else
                '比較したレコードよりも古いデータなので更新は不要
                retValue = 2
            End If
        End If

        Return retValue
    End Function

    '子テーブルにレコードが存在するかチェック
    '戻り値 0:存在しない 1:存在する(更新が必要) 2:存在する（更新は不要）
    Private Function CheckExistChild(ByRef info As JVLink_Stluct.KISYU_SEISEKI) As Integer
        ' cmd2 is cleared and then filled by SetInfoChildKey with both kisyuCode and num, so a
        ' child's stored make date is looked up by that pair. The grading that follows matches the
        ' parent check.
        Dim retValue As Integer
        'パラメータクリア
        cmd2.Parameters.Clear()
        'パラメータセット
        Call Me.SetInfoChildKey(cmd2, info)
        'KISYU_SEISEKI取得
        Dim storedMakeDate As Object = cmd2.ExecuteScalar
        ' As in the parent check, Nothing leads to a plain insert and DBNull to a replace.
        If storedMakeDate Is Nothing Then
            retValue = 0
        ElseIf System.DBNull.Value.Equals(storedMakeDate) Then
            ' DBNull in the stored date makes the child row be replaced, as with the parent.
            retValue = 1
        Else
            'レコードが見つかった場合、現在の作成日付と比較
            Dim beforeDate As String = storedMakeDate
            ' Same textual comparison as in CheckExistParent: a tie or an older stored value leads
            ' to a replace, and only a strictly later stored value keeps the row.
            If beforeDate <= info.makeDate Then
                '比較したレコードよりも新しいデータだった場合、更新が必要
                retValue = 1
            Else
                '比較したレコードよりも古いデータなので更新は不要
                retValue = 2
            End If
        End If

        Return retValue
    End Function

    '親テーブルにレコードを追加
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.KISYU) As Boolean
        'パラメータクリア
        cmd3.Parameters.Clear()
        'パラメータセット
        SetInfoParent(cmd3, info)

        'データ追加
        Dim ret As Integer = cmd3.ExecuteNonQuery()
        ' Before this, cmd3 was cleared and refilled with all 67 parent columns by SetInfoParent.
        ' ExecuteNonQuery returns the number of affected rows; anything but exactly one, zero
        ' included, is turned into EveryDbException, so reaching the end of this method is the
        ' only success path the callers see.
        If ret <> 1 Then
            Dim ErrMes As String = "KISYUデータのInsertに失敗しました。"
            Throw New EveryDbException(ErrMes)
        End If
    End Function

    '子テーブルにレコードを追加
    Public Function InsertDBChild(ByRef info As JVLink_Stluct.KISYU_SEISEKI) As Boolean
        'パラメータクリア
        cmd4.Parameters.Clear()
        'パラメータセット
        SetInfoChild(cmd4, info)

        'データ追加
        Dim ret As Integer = cmd4.ExecuteNonQuery()
        ' The same one-row rule applies to cmd4, which carries the 176 child parameters from
        ' SetInfoChild.
        If ret <> 1 Then
            Dim ErrMes As String = "KISYU_SEISEKIデータのInsertに失敗しました。"
            Throw New EveryDbException(ErrMes)
        End If
    End Function

    '親テーブルのデータを更新
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.KISYU) As Boolean
        'パラメータクリア
        cmd5.Parameters.Clear()
        'パラメータセット
        SetInfoParentKey(cmd5, info)
        ' A replace is a delete followed by an insert: cmd5 is bound with the same single key that
        ' the check used, and InsertDBParent runs only after exactly one row was deleted, so every
        ' column afterwards comes from the incoming record. Zero rows or more than one throws
        ' before any insert is attempted.
        Dim ret As Integer = cmd5.ExecuteNonQuery()
        If ret <> 1 Then
            Dim ErrMes As String = "KISYUデータの削除に失敗しました。"
            Throw New EveryDbException(ErrMes)
        End If
        'インサートする
        InsertDBParent(info)
    End Function

    '子テーブルのデータを更新
    Public Function UpdateDBChild(ByRef info As JVLink_Stluct.KISYU_SEISEKI) As Boolean
        'パラメータクリア
        cmd6.Parameters.Clear()
        'パラメータセット
        Call Me.SetInfoChildKey(cmd6, info)
        ' cmd6 gets the same two key parameters as the child check, and the delete must affect
        ' exactly one row before InsertDBChild writes the whole incoming child record.
        Dim ret As Integer = cmd6.ExecuteNonQuery()
        If ret <> 1 Then
            Dim ErrMes As String = "KISYU_SEISEKIデータの削除に失敗しました。"
            Throw New EveryDbException(ErrMes)
        End If
        'インサートする
        InsertDBChild(info)
    End Function

    '親テーブルのパラメータをセット
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.KISYU)
        'パラメータにデータセット
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(0), info.recordSpec, 2))
        ' Adds one parameter per parent column, 67 in all, using indices 0 through 66 of
        ' sql.paramKISYU for the names. Callers clear the command first because this only appends.
        ' The third argument varies by field, for example 8 for makeDate and 5 for kisyuCode.
        ' SetInfoParentKey reuses index 3 with the same field and 5, so the key bound by the
        ' select and delete carries the same name and value as the inserted column.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(1), info.dataKubun, 1))
        ' Index 2 carries makeDate, the incoming value CheckExistParent compares with the stored
        ' one.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(2), info.makeDate, 8))
        ' Index 3, kisyuCode, is the only key the parent select and delete receive.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(3), info.kisyuCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(4), info.delKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(5), info.issueDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(6), info.delDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(7), info.birthDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(8), info.kisyuName, 34))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(9), info.reserved, 34))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(10), info.kisyuNameKana, 30))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(11), info.kisyuRyakusyo, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(12), info.kisyuNameEng, 80))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(13), info.sexCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(14), info.sikakuCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(15), info.minaraiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(16), info.tozaiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(17), info.syotai, 20))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(18), info.chokyosiCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(19), info.chokyosiRyakusyo, 8))
        ' Indices 20 to 31 hold two groups of six fields, numbered 1 and 2, listed in the same
        ' field order with the same third arguments.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(20), info.hatuKiJyo1Hatukijyoid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(21), info.hatuKiJyo1SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(22), info.hatuKiJyo1KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(23), info.hatuKiJyo1Bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(24), info.hatuKiJyo1KakuteiJyuni, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(25), info.hatuKiJyo1IJyoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(26), info.hatuKiJyo2Hatukijyoid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(27), info.hatuKiJyo2SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(28), info.hatuKiJyo2KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(29), info.hatuKiJyo2Bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(30), info.hatuKiJyo2KakuteiJyuni, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(31), info.hatuKiJyo2IJyoCD, 1))
        ' Indices 32 to 39 hold two groups of four fields: the id, SyussoTosu, KettoNum and Bamei
        ' pattern of the groups above, without KakuteiJyuni and IJyoCD.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(32), info.hatuSyori1Hatusyoriid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(33), info.hatuSyori1SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(34), info.hatuSyori1KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(35), info.hatuSyori1Bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(36), info.hatuSyori2Hatusyoriid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(37), info.hatuSyori2SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(38), info.hatuSyori2KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(39), info.hatuSyori2Bamei, 36))
        ' Indices 40 to 66 hold three groups of nine fields; group n starts at 40 + 9 × (n − 1),
        ' so group 2 starts at 49 and group 3 at 58, ending at 66.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(40), info.saikinJyusyo1SaikinJyusyoid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(41), info.saikinJyusyo1Hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(42), info.saikinJyusyo1Ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(43), info.saikinJyusyo1Ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(44), info.saikinJyusyo1Ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(45), info.saikinJyusyo1GradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(46), info.saikinJyusyo1SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(47), info.saikinJyusyo1KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(48), info.saikinJyusyo1Bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(49), info.saikinJyusyo2SaikinJyusyoid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(50), info.saikinJyusyo2Hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(51), info.saikinJyusyo2Ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(52), info.saikinJyusyo2Ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(53), info.saikinJyusyo2Ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(54), info.saikinJyusyo2GradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(55), info.saikinJyusyo2SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(56), info.saikinJyusyo2KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(57), info.saikinJyusyo2Bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(58), info.saikinJyusyo3SaikinJyusyoid, 16))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(59), info.saikinJyusyo3Hondai, 60))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(60), info.saikinJyusyo3Ryakusyo10, 20))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(61), info.saikinJyusyo3Ryakusyo6, 12))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(62), info.saikinJyusyo3Ryakusyo3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(63), info.saikinJyusyo3GradeCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(64), info.saikinJyusyo3SyussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(65), info.saikinJyusyo3KettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(66), info.saikinJyusyo3Bamei, 36))
    End Sub

    '子テーブルのパラメータをセット
    Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.KISYU_SEISEKI)

        'パラメータにデータセット
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(0), info.makeDate, 8))
        ' Adds 176 parameters, indices 0 through 175 of sql.paramKISYU_SEISEKI: four leading
        ' fields (makeDate at 0, kisyuCode, num, setYear), four amounts passed with 10, then 28
        ' groups of six counts passed with 6, since 8 + 28 × 6 = 176. makeDate is the incoming
        ' value CheckExistChild compares, and kisyuCode and num at 1 and 2 are the pair
        ' SetInfoChildKey binds with the same names and lengths.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(1), info.kisyuCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(2), info.num, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(3), info.setYear, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(4), info.honSyokinHeichi, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(5), info.honSyokinSyogai, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(6), info.fukaSyokinHeichi, 10))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(7), info.fukaSyokinSyogai, 10))
        ' heichi counts fill indices 8 to 13 and syogai counts 14 to 19; every group lists its
        ' counts 1 through 6 in order.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(8), info.heichiChakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(9), info.heichiChakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(10), info.heichiChakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(11), info.heichiChakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(12), info.heichiChakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(13), info.heichiChakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(14), info.syogaiChakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(15), info.syogaiChakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(16), info.syogaiChakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(17), info.syogaiChakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(18), info.syogaiChakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(19), info.syogaiChakukaisu6, 6))
        ' Group jyoK starts at 20 + 6 × (K − 1): jyo1 at 20, jyo5 at 44, jyo20 at 134, so the jyo
        ' groups end at 139.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(20), info.jyo1Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(21), info.jyo1Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(22), info.jyo1Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(23), info.jyo1Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(24), info.jyo1Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(25), info.jyo1Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(26), info.jyo2Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(27), info.jyo2Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(28), info.jyo2Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(29), info.jyo2Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(30), info.jyo2Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(31), info.jyo2Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(32), info.jyo3Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(33), info.jyo3Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(34), info.jyo3Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(35), info.jyo3Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(36), info.jyo3Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(37), info.jyo3Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(38), info.jyo4Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(39), info.jyo4Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(40), info.jyo4Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(41), info.jyo4Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(42), info.jyo4Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(43), info.jyo4Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(44), info.jyo5Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(45), info.jyo5Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(46), info.jyo5Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(47), info.jyo5Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(48), info.jyo5Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(49), info.jyo5Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(50), info.jyo6Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(51), info.jyo6Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(52), info.jyo6Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(53), info.jyo6Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(54), info.jyo6Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(55), info.jyo6Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(56), info.jyo7Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(57), info.jyo7Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(58), info.jyo7Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(59), info.jyo7Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(60), info.jyo7Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(61), info.jyo7Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(62), info.jyo8Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(63), info.jyo8Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(64), info.jyo8Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(65), info.jyo8Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(66), info.jyo8Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(67), info.jyo8Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(68), info.jyo9Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(69), info.jyo9Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(70), info.jyo9Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(71), info.jyo9Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(72), info.jyo9Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(73), info.jyo9Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(74), info.jyo10Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(75), info.jyo10Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(76), info.jyo10Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(77), info.jyo10Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(78), info.jyo10Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(79), info.jyo10Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(80), info.jyo11Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(81), info.jyo11Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(82), info.jyo11Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(83), info.jyo11Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(84), info.jyo11Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(85), info.jyo11Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(86), info.jyo12Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(87), info.jyo12Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(88), info.jyo12Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(89), info.jyo12Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(90), info.jyo12Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(91), info.jyo12Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(92), info.jyo13Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(93), info.jyo13Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(94), info.jyo13Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(95), info.jyo13Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(96), info.jyo13Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(97), info.jyo13Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(98), info.jyo14Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(99), info.jyo14Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(100), info.jyo14Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(101), info.jyo14Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(102), info.jyo14Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(103), info.jyo14Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(104), info.jyo15Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(105), info.jyo15Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(106), info.jyo15Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(107), info.jyo15Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(108), info.jyo15Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(109), info.jyo15Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(110), info.jyo16Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(111), info.jyo16Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(112), info.jyo16Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(113), info.jyo16Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(114), info.jyo16Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(115), info.jyo16Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(116), info.jyo17Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(117), info.jyo17Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(118), info.jyo17Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(119), info.jyo17Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(120), info.jyo17Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(121), info.jyo17Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(122), info.jyo18Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(123), info.jyo18Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(124), info.jyo18Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(125), info.jyo18Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(126), info.jyo18Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(127), info.jyo18Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(128), info.jyo19Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(129), info.jyo19Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(130), info.jyo19Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(131), info.jyo19Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(132), info.jyo19Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(133), info.jyo19Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(134), info.jyo20Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(135), info.jyo20Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(136), info.jyo20Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(137), info.jyo20Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(138), info.jyo20Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(139), info.jyo20Chakukaisu6, 6))
        ' Group kyoriM starts at 140 + 6 × (M − 1): kyori4 at 158, and kyori6 fills 170 to 175,
        ' the last index of the list.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(140), info.kyori1Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(141), info.kyori1Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(142), info.kyori1Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(143), info.kyori1Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(144), info.kyori1Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(145), info.kyori1Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(146), info.kyori2Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(147), info.kyori2Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(148), info.kyori2Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(149), info.kyori2Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(150), info.kyori2Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(151), info.kyori2Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(152), info.kyori3Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(153), info.kyori3Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(154), info.kyori3Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(155), info.kyori3Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(156), info.kyori3Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(157), info.kyori3Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(158), info.kyori4Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(159), info.kyori4Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(160), info.kyori4Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(161), info.kyori4Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(162), info.kyori4Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(163), info.kyori4Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(164), info.kyori5Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(165), info.kyori5Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(166), info.kyori5Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(167), info.kyori5Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(168), info.kyori5Chakukaisu5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(169), info.kyori5Chakukaisu6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(170), info.kyori6Chakukaisu1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(171), info.kyori6Chakukaisu2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(172), info.kyori6Chakukaisu3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(173), info.kyori6Chakukaisu4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(174), info.kyori6Chakukaisu5, 6))
        ' Every index from 0 to 175 is used exactly once.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(175), info.kyori6Chakukaisu6, 6))

    End Sub

    '親テーブルのキーをセット
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.KISYU)
        'パラメータにデータセット
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU(3), info.kisyuCode, 5))
    End Sub

    '子テーブルのキーをセット
    Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.KISYU_SEISEKI)
        'パラメータにデータセット
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(1), info.kisyuCode, 5))
        ' num is added after kisyuCode, so cmd2 and cmd6 both receive the two-part key, with the
        ' names and lengths of indices 1 and 2 of the full child list.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramKISYU_SEISEKI(2), info.num, 1))
    End Sub

End Class
