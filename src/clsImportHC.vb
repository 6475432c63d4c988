''' <summary>
''' Imports one HANRO record from a byte buffer as a single database row. It has no header check and
''' no child rows: Add parses the whole structure and passes its parent row to AddParent. AddParent
''' uses CheckExistParent to choose among inserting a missing row, deleting and reinserting a row
''' whose stored makeDate is null, equal or older, and skipping a row whose stored makeDate is
''' newer. Three Shared commands built in the constructor do the select, insert and delete work.
''' Each one has its parameters cleared and refilled before it runs.
''' </summary>
Class clsImportHC
    'DBコネクション
    Private con As IDbConnection
    'DB書き込み用Command
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand

    ''' <summary>
    ''' Assigning the Shared fields here means a later instance replaces the commands for every
    ''' existing instance as well.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        'データベースコネクションの保存
        Me.con = cn
        'コマンドの作成
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()

        'コマンドにSQL文を設定
        cmd1.CommandText = SharedSql.sql.selectHANRO
        cmd2.CommandText = SharedSql.sql.insertHANRO
        cmd3.CommandText = SharedSql.sql.deleteHANRO
    End Sub


    ' 機能:DBへのインポート
    ' 引数:Byte()       ※取得したレコードデータ
    ' 戻値:Integer      ※1:インポートレコード数

    Public Function Add(ByRef bBuff As Byte()) As Integer
        ' Returns 1 even when AddParent skips the row because the stored copy is newer, so the
        ' result counts records processed, not rows written.
        Dim inData As JVLink_Stluct.JV_HC = Nothing
        inData.SetData(bBuff)
        AddParent(inData.parentInfo)
        Return 1
    End Function

    ''' <summary>
    ''' Code 0 inserts, code 1 deletes and reinserts, and code 2 writes nothing and returns False.
    ''' Add does not check this result.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.HANRO) As Boolean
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

    ''' <summary>
    ''' Returns 0 when the key is absent (no result), 1 when the stored makeDate is null, the
    ''' same or older, and 2 when it is newer. The comparison is on text, so both values need the
    ''' same width.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.HANRO) As Integer
        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        Dim value As Object = cmd1.ExecuteScalar()
        Dim data As String

        If value Is Nothing Then
            Return 0
        ElseIf System.DBNull.Value.Equals(value) Then
            Return 1
        Else
            data = CType(value, String)
            ' Equal values return 1, so a resent record with the same makeDate is rewritten.
            If (data <= info.makeDate) Then
                Return 1
            Else
                Return 2
            End If
        End If
    End Function

    ''' <summary>
    ''' Throws EveryDbException unless exactly one row was inserted.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.HANRO) As Boolean
        'コマンドにパラメータを付加
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        Dim reccnt As Integer = cmd2.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HANROデータのInsertに失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If

    End Function

    ''' <summary>
    ''' Replaces the row by deleting it by key and then inserting it again. The delete must remove
    ''' exactly one row, or it throws before inserting. If the later insert fails, the deleted row
    ''' is not restored here.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.HANRO) As Boolean
        'コマンドにパラメータを付加
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        'SQL実行
        Dim reccnt As Integer = cmd3.ExecuteNonQuery()
        If (reccnt <> 1) Then
            Dim ErrorMessage As String = "HANROデータの削除に失敗しました。"
            Throw New EveryDbException(ErrorMessage)
        End If
        InsertDBParent(info)
    End Function


    ''' <summary>
    ''' Fills the 14 paramHANRO parameters in index order with their widths. Indices 3 to 6 also
    ''' form the key used by SetInfoParentKey.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HANRO)
        With info
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(0), .recordSpec, 2))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(1), .dataKubun, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(2), .makeDate, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(3), .tresenKubun, 1))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(4), .chokyoDate, 8))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(5), .chokyoTime, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(6), .kettoNum, 10))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(7), .haronTime4, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(8), .lapTime4, 3))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(9), .haronTime3, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(10), .lapTime3, 3))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(11), .haronTime2, 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(12), .lapTime2, 3))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(13), .lapTime1, 3))

        End With
    End Sub

    ''' <summary>
    ''' The key has four parts, tresenKubun, chokyoDate, chokyoTime and kettoNum, so rows differing
    ''' in any of them are kept separately.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HANRO)
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(3), info.tresenKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(4), info.chokyoDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(5), info.chokyoTime, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHANRO(6), info.kettoNum, 10))
    End Sub
End Class
