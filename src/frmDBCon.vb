''' <summary>
''' データベース接続設定画面。データベースの種類（dbType）と接続文字列を選ぶ。
''' 接続テスト、データベース作成、テーブル作成は画面の値で行い、終われば設定を元に戻す。
''' </summary>
Public Class frmDBCon

    ''' <summary>
    ''' The stored dbType counts from 1 and the combo index from 0, so dbType 3 selects index 2.
    ''' </summary>
    Private Sub frmDBCon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '1～6 以外はその他 ODBC とする
        Dim index As Integer = clsSettingManage.setting.dbType - 1
        ' With 7 items, dbType 0 gives -1 and dbType 9 gives 8, and both fall back to index 6, the
        ' last item.
        If index < 0 Or index >= cmbDbType.Items.Count Then
            index = cmbDbType.Items.Count - 1
        End If
        cmbDbType.SelectedIndex = index
        txtConnect.Text = clsSettingManage.setting.connectString
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        runWithDialogValues("接続テスト", AddressOf testConnection, "接続に成功しました。")
    End Sub

    Private Sub btnCreateDb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateDb.Click
        runWithDialogValues("データベース作成", AddressOf createDatabase, "データベースを作成しました。")
    End Sub

    Private Sub btnCreateTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateTable.Click
        runWithDialogValues("テーブル作成", AddressOf createTable, "テーブルの作成が終了しました。")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' selectedDbType reverses the load mapping, so a stored value that was out of range is
        ' saved back as the last item's number.
        clsSettingManage.setting.dbType = selectedDbType()
        clsSettingManage.setting.connectString = txtConnect.Text
        Try
            clsSettingManage.serialize()
        Catch ex As Exception
            '設定は今回の起動中だけ有効になる
            MessageBox.Show("設定の保存に失敗しました。" & vbCrLf & ex.Message, "設定エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The dialog closes with OK even when saving fails, because the new values are already in
        ' the in-memory settings.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Function selectedDbType() As Integer
        Return cmbDbType.SelectedIndex + 1
    End Function

    ''' <summary>
    ''' 画面の dbType と接続文字列を設定に入れて action を行い、結果を表示する。設定は必ず元に戻す。
    ''' </summary>
    Private Sub runWithDialogValues(ByVal title As String, ByVal action As Action, ByVal successMsg As String)
        ' The current values are saved before the Try so that Finally can restore them even when
        ' the action throws.
        Dim oldDbType As Integer = clsSettingManage.setting.dbType
        Dim oldConnect As String = clsSettingManage.setting.connectString
        Dim errMsg As String = Nothing

        Me.Cursor = Cursors.WaitCursor
        Try
            clsSettingManage.setting.dbType = selectedDbType()
            clsSettingManage.setting.connectString = txtConnect.Text
            action()
        Catch ex As Exception
            ' A Nothing errMsg marks success, and the message box is shown only after Finally,
            ' when the settings have been restored.
            errMsg = ex.Message.Trim()
        Finally
            clsSettingManage.setting.dbType = oldDbType
            clsSettingManage.setting.connectString = oldConnect
            Me.Cursor = Cursors.Default
        End Try

        If errMsg Is Nothing Then
            MessageBox.Show(successMsg, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(title & "に失敗しました。" & vbCrLf & errMsg, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Shared Sub testConnection()
        ' The connection is built from the settings that runWithDialogValues swapped in, so this
        ' must run inside that wrapper.
        Using con As IDbConnection = EveryDbConnection.create(True)
            con.Open()
            con.Close()
        End Using
    End Sub

    Private Shared Sub createDatabase()
        Dim db As New clsDBImport(False)
        Try
            db.createDatabase()
        Finally
            ' The connection is closed even when creation throws, and the exception still reaches
            ' runWithDialogValues.
            db.close()
        End Try
    End Sub

    Private Shared Sub createTable()
        Dim db As New clsDBImport(True)
        Try
            ' The dbType passed here is the one taken from the screen, not the saved setting.
            db.createTable(clsSettingManage.setting.dbType)
        Finally
            db.close()
        End Try
    End Sub

End Class
