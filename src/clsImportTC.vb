''' <summary>
''' Stores TC records in HASSOU_JIKOKU_CHANGE with a decode, check, then insert-or-replace sequence.
''' Add decodes into JV_TC, and AddParent acts on what CheckExistParent returns. For replacement,
''' UpdateDBParent deletes the row before calling InsertDBParent. The key covers the race fields
''' plus happyoTime, so records for the same race with different happyoTime values become separate
''' rows. A record with the same happyoTime replaces the stored row unless that row's makeDate is
''' later.
''' </summary>
Class clsImportTC
    Dim con As IDbConnection
    ''' <summary>
    ''' cmd1 selects the stored makeDate, cmd2 inserts and cmd3 deletes. All three are Shared, so
    ''' every constructor call rebuilds them.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        con = cn
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        cmd1.CommandText = SharedSql.sql.selectHASSOU_JIKOKU_CHANGE
        cmd2.CommandText = SharedSql.sql.insertHASSOU_JIKOKU_CHANGE
        cmd3.CommandText = SharedSql.sql.deleteHASSOU_JIKOKU_CHANGE
    End Sub
    ''' <summary>
    ''' TCレコードの内容をもとにDBのHASSOU_JIKOKU_CHANGEテーブル行を更新します。
    ''' </summary>
    ''' <param name="bBuff">TCレコードの内容が入ったバイト配列</param>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        Dim data As New JVLink_Stluct.JV_TC
        data.SetData(bBuff)
        ' AddParent's result is not used; Add reports 1 whether the record was written or skipped.
        Call AddParent(data.parentInfo)
        Return 1
    End Function
    ''' <summary>
    ''' 1レコードの内容をもとに、DBの各テーブルを更新します。
    ''' </summary>
    ''' <param name="info">HASSOU_JIKOKU_CHANGEのレコード</param>
    Public Function AddParent(ByRef info As JVLink_Stluct.HASSOU_JIKOKU_CHANGE) As Boolean
        Dim ret As Boolean = False
        Dim exist As Integer = CheckExistParent(info) '0:Noexist 1:Update >1:No Update
        If exist = 0 Then
            Call InsertDBParent(info)
            ret = True
        ElseIf exist = 1 Then
            ' An existing row that is not newer than the incoming one is replaced by a delete
            ' followed by an insert.
            Call UpdateDBParent(info)
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.HASSOU_JIKOKU_CHANGE) As Integer
        '0:Noexist 1:Update 2>:No Update
        '既にデータが存在するのかチェックする。
        cmd1.Parameters.Clear()
        Call SetInfoParentKey(cmd1, info)
        ' With no matching row the scalar is Nothing and 0 is returned. The string comparison
        ' below runs only when a non-null makeDate comes back.
        Dim md As Object = cmd1.ExecuteScalar()

        If md Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(md) Then
            Return 1
        End If
        Dim strMakeDate As String = CType(md, String)
        ' Stored '00000005' against incoming '00000006' returns 1, and the row is replaced.
        ' Swapped, it returns 2, and the incoming record is dropped.
        If strMakeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.HASSOU_JIKOKU_CHANGE) As Boolean
        '該当データが登録されてないのでINSERTかける
        cmd2.Parameters.Clear()
        Call SetInfoParent(cmd2, info)
        ' ExecuteNonQuery returns the affected row count. Anything but 1 throws, which also stops
        ' UpdateDBParent after its delete has run.
        Dim ret2 As Integer = cmd2.ExecuteNonQuery()
        If ret2 <> 1 Then
            Dim strErr As String = "HASSOU_JIKOKU_CHANGEデータのInsertに失敗しました。"
            Throw New EveryDbException(strErr)
        End If
    End Function
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.HASSOU_JIKOKU_CHANGE) As Boolean
        'データ削除
        cmd3.Parameters.Clear()
        Call SetInfoParentKey(cmd3, info)
        Dim ret2 As Integer = cmd3.ExecuteNonQuery()
        ' The delete binds the same seven key parameters as the select. Zero rows or several rows
        ' both throw before the insert.
        If ret2 <> 1 Then
            Dim strErr As String = "HASSOU_JIKOKU_CHANGEデータの削除に失敗しました。"
            Throw New EveryDbException(strErr)
        End If
        '該当データの作成年月日が古いのでINSERTかける
        Call InsertDBParent(info)

    End Function

    ''' <summary>
    ''' HASSOU_JIKOKU_CHANGE用パラメータセット
    ''' </summary>
    ''' <param name="cmd">更新コマンド設定先</param>
    Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HASSOU_JIKOKU_CHANGE)
        ' Fourteen fields, indexes 0 through 13 of paramHASSOU_JIKOKU_CHANGE, are bound in index
        ' order. Each name must line up with the field at that index.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(9), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(10), info.atoJi, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(11), info.atoFun, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(12), info.maeJi, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(13), info.maeFun, 2))
    End Sub
    Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HASSOU_JIKOKU_CHANGE)
        ' The key uses indexes 3 through 9, reusing the names from the full set. Unlike the
        ' UMA_RACE key, the field at index 9 (happyoTime) is part of it.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHASSOU_JIKOKU_CHANGE(9), info.happyoTime, 8))

    End Sub
End Class
