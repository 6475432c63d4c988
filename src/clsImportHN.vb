''' <summary>
''' Imports one HANSYOKU record from a byte buffer as a single database row keyed only by
''' hansyokuNum. Add parses the full structure and hands its parent row to AddParent. AddParent lets
''' CheckExistParent compare the stored makeDate and then inserts, replaces by delete plus insert,
''' or skips. There is no header pre-check and no child rows. Three Shared commands, created in the
''' constructor, do the select, insert and delete work. Their parameter lists are cleared and
''' rebuilt before each execution.
''' </summary>
Class clsImportHN
    'DBコネクション
    Private con As IDbConnection
    'DB書き込み用Command
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand

    ''' <summary>
    ''' Because the command fields are Shared, constructing another instance replaces the commands
    ''' that every instance uses.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        'データベースコネクションの保存
        Me.con = cn
        'コマンドの作成
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()

        'コマンドにSQL文を設定
        cmd1.CommandText = SharedSql.sql.selectHANSYOKU
        cmd2.CommandText = SharedSql.sql.insertHANSYOKU
        cmd3.CommandText = SharedSql.sql.deleteHANSYOKU
    End Sub


    ' 機能:DBへのインポート
    ' 引数:Byte()       ※取得したレコードデータ
    ' 戻値:Integer      ※1:インポートレコード数

    Public Function Add(ByRef bBuff As Byte()) As Integer
        ' Always returns 1, including when the stored row is newer and nothing is written.
        Dim inData As JVLink_Stluct.JV_HN = Nothing
        inData.SetData(bBuff)
        AddParent(inData.parentInfo)
        Return 1
    End Function

    ''' <summary>
    ''' Code 0 inserts, code 1 deletes and reinserts, and code 2 leaves the stored row and returns
    ''' False. Add ignores the returned Boolean.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.HANSYOKU) As Boolean
        Dim wResult As Integer = 0
        wResult = CheckExistParent(info)

        If wResult = 0 Then
            InsertDBParent(info)
            Return True
        ElseIf wResult = 1 Then
            UpdateDBParent(info)
            Return True
        Else
            Return False
        End If
    End Function

    Private Function CheckExistParent(ByRef info As JVLink_Stluct.HANSYOKU) As Integer
        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        Dim value As Object = cmd1.ExecuteScalar()
        Dim data As String

        ' No result at all counts as a missing row, which leads to an insert. A DBNull result is a
        ' stored row with a null makeDate, which is replaced.
        If value Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(value) Then
            Return 1
        Else
            data = CType(value, String)
            ' The makeDate values are compared as text. An equal value returns 1, so the same
            ' record sent again is rewritten. Only a strictly newer stored value returns 2.
            If (data <= info.makeDate) Then
                Return 1
            Else
                Return 2
            End If
        End If
    End Function

    ''' <summary>
    ''' Throws EveryDbException when the insert affects anything other than exactly one row, which
    ''' stops the import of this record.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.HANSYOKU) As Boolean
        'コマンドにパラメータを付加
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        Dim reccnt As Integer = cmd2.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HANSYOKUデータのInsertに失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If

    End Function

    ''' <summary>
    ''' Replaces by deleting on hansyokuNum and then inserting the full row. A delete count other
    ''' than 1 throws before the insert. A failure in the insert leaves the row deleted as far as
    ''' this method is concerned.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.HANSYOKU) As Boolean
        'コマンドにパラメータを付加
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        'SQL実行
        Dim reccnt As Integer = cmd3.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HANSYOKUデータの削除に失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If
        InsertDBParent(info)
    End Function


    ''' <summary>
    ''' Adds the 19 paramHANSYOKU parameters in index order with their field widths, ranging from 1
    ''' for flag fields up to 80 for bameiEng.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HANSYOKU)
        With info
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(0), .recordSpec, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(1), .dataKubun, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(2), .makeDate, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(3), .hansyokuNum, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(4), .reserved, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(5), .kettoNum, 10))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(6), .delKubun, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(7), .bamei, 36))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(8), .bameiKana, 40))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(9), .bameiEng, 80))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(10), .birthYear, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(11), .sexCD, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(12), .hinsyuCD, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(13), .keiroCD, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(14), .hansyokuMochiKubun, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(15), .importYear, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(16), .sanchiName, 20))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(17), .hansyokuFNum, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(18), .hansyokuMNum, 8))
        End With
    End Sub

    ''' <summary>
    ''' Uses index 3 alone as the key, so the select and delete commands must expect only this
    ''' parameter.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HANSYOKU)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANSYOKU(3), info.hansyokuNum, 8))
    End Sub
End Class
