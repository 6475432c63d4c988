Imports System.IO

''' <summary>
''' 全テーブルCSV出力画面。選んだフォルダへテーブルごとに「テーブル名.csv」を書き出す。
''' </summary>
Public Class frmOutCSVALL

    '出力中は閉じさせない
    Private running As Boolean = False

    Private Sub btnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRef.Click
        dlgFolder.SelectedPath = txtFolder.Text
        If dlgFolder.ShowDialog(Me) = DialogResult.OK Then
            txtFolder.Text = dlgFolder.SelectedPath
        End If
    End Sub

    Private Sub btnOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOut.Click
        Dim folder As String = txtFolder.Text.Trim()
        If folder = "" Then
            MessageBox.Show("出力フォルダを指定してください。", "CSV出力", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Checking the folder here reports a missing folder before any table is queried.
        If Not Directory.Exists(folder) Then
            MessageBox.Show("出力フォルダが見つかりません。", "CSV出力", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim count As Integer
        Dim errMsg As String = Nothing
        ' The flag is set before exporting because DoEvents in exportAll lets window messages
        ' through, and FormClosing reads it to refuse a close in the meantime.
        running = True
        setButtons(False)
        Me.Cursor = Cursors.WaitCursor
        Try
            count = exportAll(folder)
        Catch ex As Exception
            errMsg = ex.Message
        Finally
            ' Finally clears the flag and re-enables the controls even when a table fails, so the
            ' form can be closed afterwards.
            running = False
            setButtons(True)
            Me.Cursor = Cursors.Default
        End Try

        If errMsg Is Nothing Then
            ' The table count comes from a second getTables call, not from exportAll.
            MessageBox.Show(String.Format("{0} テーブル、{1:#,##0} 件出力しました。", clsDBSelecter.getTables().Length, count), _
                            "CSV出力", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(errMsg, "CSV出力エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub frmOutCSVALL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If running Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' 全テーブルを folder へ出力し、出力した行数の合計を返す。
    ''' 1テーブルでも失敗すればそこで止め、テーブル名を付けた例外を投げる。
    ''' </summary>
    Friend Function exportAll(ByVal folder As String) As Integer
        ' Tables are exported in the order getTables returns. Each becomes <table>.csv in folder
        ' and overwrites any existing file of that name.
        Dim tables As String() = clsDBSelecter.getTables()
        Dim total As Integer = 0
        prgTable.Minimum = 0
        prgTable.Maximum = tables.Length
        prgTable.Value = 0

        For i As Integer = 0 To tables.Length - 1
            lblTable.Text = String.Format("{0}  ({1}/{2})", tables(i), i + 1, tables.Length)
            ' DoEvents lets the label and progress bar repaint before this table's export blocks
            ' the UI thread.
            Application.DoEvents()
            Try
                total += frmOutCSV.exportCsv(Path.Combine(folder, tables(i) & ".csv"), "SELECT * FROM " & tables(i))
            Catch ex As Exception
                ' The table name goes first in the message and the original exception is kept as
                ' InnerException; files already written for earlier tables stay on disk.
                Throw New Exception(tables(i) & " の出力に失敗しました。" & vbCrLf & ex.Message, ex)
            End Try
            ' The bar moves only after a table succeeds; for example, with 5 tables it shows 3 of
            ' 5 after the third is written.
            prgTable.Value = i + 1
        Next

        lblTable.Text = "出力完了"
        Return total
    End Function

    Private Sub setButtons(ByVal enabled As Boolean)
        txtFolder.Enabled = enabled
        btnRef.Enabled = enabled
        btnOut.Enabled = enabled
        btnClose.Enabled = enabled
    End Sub

End Class
