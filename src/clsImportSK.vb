''' <summary>
''' Loads an SK record into the SANKU table and keeps the copy with the latest makeDate. Add decodes
''' the bytes into JV_SK and passes parentInfo to AddParent. AddParent inserts when no row has the
''' same kettoNum, deletes and re-inserts when the stored makeDate is DBNull or not later, and skips
''' the record otherwise. kettoNum alone identifies a row, so at most one SANKU row per kettoNum is
''' written through this class. The constructor creates the commands once, and all instances share
''' them.
''' </summary>
Class clsImportSK
    Dim con As IDbConnection
    ''' <summary>
    ''' These are Shared, so the most recent constructor call decides which connection all three
    ''' commands belong to.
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
        cmd1.CommandText = SharedSql.sql.selectSANKU
        cmd2.CommandText = SharedSql.sql.insertSANKU
        cmd3.CommandText = SharedSql.sql.deleteSANKU
    End Sub
    ''' <summary>
    ''' SKレコードの内容をもとにDBのSANKUテーブル行を更新します。
    ''' </summary>
    ''' <param name="bBuff">SKレコードの内容が入ったバイト配列</param>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        Dim data As New JVLink_Stluct.JV_SK
        data.SetData(bBuff)
        ' Returns 1 even when AddParent declines to write because the stored row is newer.
        Call AddParent(data.parentInfo)
        Return 1
    End Function
    ''' <summary>
    ''' 1レコードの内容をもとに、DBの各テーブルを更新します。
    ''' </summary>
    ''' <param name="info">SANKUのレコード</param>
    Public Function AddParent(ByRef info As JVLink_Stluct.SANKU) As Boolean
        Dim ret As Boolean = False
        ' The comment allows any value above 1, but CheckExistParent only ever produces 2 for a
        ' stored row with a later makeDate.
        Dim exist As Integer = CheckExistParent(info) '0:Noexist 1:Update >1:No Update
        If exist = 0 Then
            Call InsertDBParent(info)
            ret = True
        ElseIf exist = 1 Then
            Call UpdateDBParent(info)
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.SANKU) As Integer
        '0:Noexist 1:Update 2>:No Update
        '既にデータが存在するのかチェックする。
        cmd1.Parameters.Clear()
        Call SetInfoParentKey(cmd1, info)
        ' Nothing means no SANKU row has this kettoNum; DBNull means a row exists but has no
        ' makeDate to compare.
        Dim md As Object = cmd1.ExecuteScalar()

        If md Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(md) Then
            Return 1
        End If
        Dim strMakeDate As String = CType(md, String)
        ' Ties go to the incoming record: an equal makeDate returns 1, and the row is rewritten.
        If strMakeDate <= info.makeDate Then
            Return 1
        Else
            Return 2
        End If
    End Function
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.SANKU) As Boolean
        '該当データが登録されてないのでINSERTかける
        cmd2.Parameters.Clear()
        Call SetInfoParent(cmd2, info)
        Dim ret2 As Integer = cmd2.ExecuteNonQuery()
        ' Any affected-row count other than one, including zero, stops the import with
        ' EveryDbException.
        If ret2 <> 1 Then
            Dim strErr As String = "SANKUデータのInsertに失敗しました。"
            Throw New EveryDbException(strErr)
        End If
    End Function
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.SANKU) As Boolean
        'データ削除
        cmd3.Parameters.Clear()
        ' The delete binds the same single kettoNum parameter as the select. If it affects
        ' anything other than one row, it throws and the insert below never runs.
        Call SetInfoParentKey(cmd3, info)
        Dim ret2 As Integer = cmd3.ExecuteNonQuery()
        If ret2 <> 1 Then
            Dim strErr As String = "SANKUデータの削除に失敗しました。"
            Throw New EveryDbException(strErr)
        End If
        '該当データの作成年月日が古いのでINSERTかける
        Call InsertDBParent(info)

    End Function

    ''' <summary>
    ''' SANKU用パラメータセット
    ''' </summary>
    ''' <param name="cmd">更新コマンド設定先</param>
    Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.SANKU)
        ' All 26 fields, indexes 0 through 25 of paramSANKU, are bound in index order. Index 3
        ' (kettoNum) is also the lone key parameter in SetInfoParentKey.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(3), info.kettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(4), info.birthDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(5), info.sexCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(6), info.hinsyuCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(7), info.keiroCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(8), info.sankuMochiKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(9), info.importYear, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(10), info.breederCode, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(11), info.sanchiName, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(12), info.fNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(13), info.mNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(14), info.fFNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(15), info.fMNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(16), info.mFNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(17), info.mMNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(18), info.fFFNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(19), info.fFMNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(20), info.fMFNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(21), info.fMMNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(22), info.mFFNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(23), info.mFMNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(24), info.mMFNum, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(25), info.mMMNum, 8))
    End Sub
    Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.SANKU)
        ' The key reuses the index 3 name of paramSANKU, so the select and delete SQL refer to
        ' kettoNum by the same parameter name as the insert.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramSANKU(3), info.kettoNum, 10))
    End Sub
End Class
