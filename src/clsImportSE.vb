''' <summary>
''' Writes one decoded SE record into the UMA_RACE table and keeps only the copy with the latest
''' makeDate. Add decodes the raw bytes into a JV_SE structure and passes its parentInfo to
''' AddParent. AddParent asks CheckExistParent whether a row with the same key exists and how its
''' makeDate compares. A missing row is inserted, an existing row that is not newer is deleted and
''' re-inserted through UpdateDBParent, and a newer stored row is left alone. The constructor builds
''' three commands that every call reuses, so each use clears their parameters before
''' SetInfoParentKey or SetInfoParent refills them.
''' </summary>
Class clsImportSE
    ''' <summary>
    ''' Used only by the constructor to create the commands; no other method reads it.
    ''' </summary>
    Dim con As IDbConnection
    ''' <summary>
    ''' These are Shared, so all instances use the same three commands, and each new instance
    ''' rebinds them to its own connection for every instance. cmd1 runs the existence select, cmd2
    ''' the insert and cmd3 the delete.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        con = cn
        ' Each command is created once and keeps fixed SQL; only its parameters change from record
        ' to record.
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        cmd1.CommandText = SharedSql.sql.selectUMA_RACE
        cmd2.CommandText = SharedSql.sql.insertUMA_RACE
        cmd3.CommandText = SharedSql.sql.deleteUMA_RACE
    End Sub
    ''' <summary>
    ''' SEレコードの内容をもとにDBのUMA_RACEテーブル行を更新します。
    ''' </summary>
    ''' <param name="bBuff">SEレコードの内容が入ったバイト配列</param>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        Dim data As New JVLink_Stluct.JV_SE
        ' parentInfo is read only after SetData has filled the structure from bBuff.
        data.SetData(bBuff)
        ' The Boolean from AddParent is discarded, so a record skipped because the stored row is
        ' newer still yields 1. Failures surface only as exceptions from the insert or delete.
        Call AddParent(data.parentInfo)
        Return 1
    End Function
    ''' <summary>
    ''' 1レコードの内容をもとに、DBのUMA_RACEテーブルを更新します。
    ''' </summary>
    ''' <param name="info">UMA_RACEのレコード</param>
    Public Function AddParent(ByRef info As JVLink_Stluct.UMA_RACE) As Boolean
        Dim ret As Boolean = False
        ' Returns 0 when no row matches the key, 1 when the stored makeDate is DBNull or not later
        ' than the incoming one, and 2 when the stored one is later. For stored '12345678' and
        ' incoming '12345679' it returns 1, so the row is replaced.
        Dim exist As Integer = CheckExistParent(info) '0:Noexist 1:Update >1:No Update
        If exist = 0 Then
            Call InsertDBParent(info)
            ret = True
        ElseIf exist = 1 Then
            Call UpdateDBParent(info)
            ret = True
        Else
            ' A stored row with a later makeDate wins, so the incoming record is dropped and False
            ' tells the caller that nothing was written.
            ret = False
        End If
        Return ret
    End Function
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.UMA_RACE) As Integer
        '0:Noexist 1:Update 2>:No Update
        '既にデータが存在するのかチェックする。
        cmd1.Parameters.Clear()
        ' cmd1 is reused, so its parameters must be cleared first; without the Clear, each call
        ' would append another key set to the previous ones.
        Call SetInfoParentKey(cmd1, info)
        ' ExecuteScalar gives the first column of the first row, or Nothing when the query returns
        ' no rows, and that is how a missing row is detected below.
        Dim md As Object = cmd1.ExecuteScalar()

        If md Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(md) Then
            ' A row exists but its makeDate is DBNull, so it cannot be compared; it is treated as
            ' older and replaced.
            Return 1
        End If
        ' The cast expects the selected column to come back as a String.
        Dim strMakeDate As String = CType(md, String)
        ' This is a string comparison, not a numeric one, so it orders makeDate values by number
        ' only when both are digit strings of equal length. An equal makeDate counts as not newer,
        ' so sending the same record again replaces the row again.
        If strMakeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Called for new keys and also as the second half of UpdateDBParent; it always rebuilds the
    ''' full parameter set on cmd2.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.UMA_RACE) As Boolean
        '該当データが登録されてないのでINSERTかける
        ' The insert must affect exactly one row. Any other count throws EveryDbException.
        cmd2.Parameters.Clear()
        ' SetInfoParent binds 73 fields, indexes 0 through 72 of paramUMA_RACE.
        Call SetInfoParent(cmd2, info)
        Dim ret2 As Integer = cmd2.ExecuteNonQuery()
        If ret2 <> 1 Then
            Dim strErr As String = "UMA_RACEデータのInsertに失敗しました。"
            Throw New EveryDbException(strErr)
        End If
    End Function
    ''' <summary>
    ''' Replaces an existing row: it deletes the row by key with cmd3, then inserts the incoming
    ''' record with cmd2. The two run as separate commands, so if the insert throws the old row is
    ''' already gone unless a transaction on the connection rolls both back.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.UMA_RACE) As Boolean
        'データ削除
        cmd3.Parameters.Clear()
        Call SetInfoParentKey(cmd3, info)
        Dim ret2 As Integer = cmd3.ExecuteNonQuery()
        ' Zero deleted rows or more than one both throw here, before any insert runs.
        If ret2 <> 1 Then
            Dim strErr As String = "UMA_RACEデータの削除に失敗しました。"
            Throw New EveryDbException(strErr)
        End If
        '該当データの作成年月日が古いのでINSERTかける
        Call InsertDBParent(info)

    End Function

    ''' <summary>
    ''' UMA_RACE用パラメータセット
    ''' </summary>
    ''' <param name="cmd">更新コマンド設定先</param>
    Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.UMA_RACE)
        ' Each field is paired with the name at the same index of paramUMA_RACE, so this order
        ' must follow that array. The third argument varies per field, for example 2 for
        ' recordSpec and 36 for bamei.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(9), info.wakuban, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(10), info.umaban, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(11), info.kettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(12), info.bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(13), info.umaKigoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(14), info.sexCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(15), info.hinsyuCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(16), info.keiroCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(17), info.barei, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(18), info.tozaiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(19), info.chokyosiCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(20), info.chokyosiRyakusyo, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(21), info.banusiCode, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(22), info.banusiName, 64))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(23), info.fukusyoku, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(24), info.reserved1, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(25), info.futan, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(26), info.futanBefore, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(27), info.blinker, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(28), info.reserved2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(29), info.kisyuCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(30), info.kisyuCodeBefore, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(31), info.kisyuRyakusyo, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(32), info.kisyuRyakusyoBefore, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(33), info.minaraiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(34), info.minaraiCDBefore, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(35), info.baTaijyu, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(36), info.zogenFugo, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(37), info.zogenSa, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(38), info.iJyoCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(39), info.nyusenJyuni, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(40), info.kakuteiJyuni, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(41), info.dochakuKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(42), info.dochakuTosu, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(43), info.time, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(44), info.chakusaCD, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(45), info.chakusaCDP, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(46), info.chakusaCDPP, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(47), info.jyuni1c, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(48), info.jyuni2c, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(49), info.jyuni3c, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(50), info.jyuni4c, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(51), info.odds, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(52), info.ninki, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(53), info.honsyokin, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(54), info.fukasyokin, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(55), info.reserved3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(56), info.reserved4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(57), info.haronTimeL4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(58), info.haronTimeL3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(59), info.kettoNum1, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(60), info.bamei1, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(61), info.kettoNum2, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(62), info.bamei2, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(63), info.kettoNum3, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(64), info.bamei3, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(65), info.timeDiff, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(66), info.recordUpKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(67), info.dMKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(68), info.dMTime, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(69), info.dMGosaP, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(70), info.dMGosaM, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(71), info.dMJyuni, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(72), info.kyakusituKubun, 1))
    End Sub
    Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.UMA_RACE)
        ' Only the key subset is bound: indexes 3 through 8, then 10 and 11, skipping 9 (wakuban).
        ' The select on cmd1 and the delete on cmd3 both fill their parameters here, so their SQL
        ' must take the same parameters.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(10), info.umaban, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA_RACE(11), info.kettoNum, 10))
    End Sub
End Class
