Imports System.IO
Imports System.Text

''' <summary>
''' CSV出力画面。SQL の結果をファイルへ書き出す（Shift_JIS、CRLF、先頭行は列名）。
''' </summary>
Public Class frmOutCSV

    ''' <summary>
    ''' Holds the SQL given by the caller; the dialog only runs it on export and never changes it.
    ''' </summary>
    Private strSql As String

    ''' <summary>
    ''' fileName may be empty, and then the box starts empty, so btnOut_Click asks for a name before
    ''' any query runs.
    ''' </summary>
    Public Sub New(ByVal fileName As String, ByVal sql As String)
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        txtFileName.Text = fileName
        strSql = sql
    End Sub

    Private Sub btnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRef.Click
        ' Seeding the save dialog with the current text makes it open on the path already given,
        ' such as a table-named file in the startup folder.
        dlgSave.FileName = txtFileName.Text
        If dlgSave.ShowDialog(Me) = DialogResult.OK Then
            txtFileName.Text = dlgSave.FileName
        End If
    End Sub

    Private Sub btnOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOut.Click
        Dim fileName As String = txtFileName.Text.Trim()
        If fileName = "" Then
            MessageBox.Show("出力ファイル名を指定してください。", "CSV出力", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim count As Integer
        Dim errMsg As String = Nothing
        ' Disabling the button keeps a repeated click from starting a second export while this one
        ' runs on the UI thread.
        btnOut.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Any exception from the connection, the query or the file is kept as text and shown
            ' only after the button and cursor are restored.
            count = exportCsv(fileName, strSql)
        Catch ex As Exception
            errMsg = ex.Message
        End Try
        btnOut.Enabled = True
        Me.Cursor = Cursors.Default

        If errMsg IsNot Nothing Then
            MessageBox.Show("CSV出力に失敗しました。" & vbCrLf & errMsg, "CSV出力エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MessageBox.Show(String.Format("{0:#,##0} 件出力しました。", count), "CSV出力", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' DialogResult is set only on success, which closes the modal dialog; after a failure it
        ' stays open so the name can be changed and the export tried again.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' sql の結果を fileName へ CSV で書き出し、書いた行数（列名の行を除く）を返す。
    ''' ファイルは SQL の実行に成功してから作る（上書き）。
    ''' </summary>
    Friend Shared Function exportCsv(ByVal fileName As String, ByVal sql As String) As Integer
        Dim count As Integer = 0
        ' The nested Using blocks dispose the writer, reader, command and connection in reverse
        ' order, even when a step throws.
        Using con As IDbConnection = EveryDbConnection.create(True)
            con.Open()
            Using command As IDbCommand = con.CreateCommand()
                command.CommandText = sql
                Using reader As IDataReader = command.ExecuteReader()
                    ' One array is sized from FieldCount and reused for the header and every row.
                    Dim fields(reader.FieldCount - 1) As String
                    ' The writer is created only after ExecuteReader returns, so a failing query
                    ' leaves an existing file untouched; False overwrites instead of appending.
                    Using writer As New StreamWriter(fileName, False, Encoding.GetEncoding(932))
                        writer.NewLine = vbCrLf

                        '列名
                        For i As Integer = 0 To fields.Length - 1
                            fields(i) = csvField(reader.GetName(i))
                        Next
                        writer.WriteLine(String.Join(",", fields))

                        'データ
                        While reader.Read()
                            For i As Integer = 0 To fields.Length - 1
                                ' DBNull is written as an empty field, the same as an empty
                                ' string, so the file cannot tell the two apart.
                                If reader.IsDBNull(i) Then
                                    fields(i) = ""
                                Else
                                    ' Convert.ToString formats with the current culture, so dates
                                    ' and decimals appear as that culture writes them.
                                    fields(i) = csvField(Convert.ToString(reader.GetValue(i)))
                                End If
                            Next
                            writer.WriteLine(String.Join(",", fields))
                            ' Only data rows are counted; exportAll adds these counts across
                            ' tables.
                            count += 1
                        End While
                    End Using
                End Using
            End Using
        End Using
        Return count
    End Function

    ''' <summary>
    ''' CSV の1項目。カンマ、ダブルクォート、改行（CR/LF）を含むときだけ " で囲み、中の " は "" にする。
    ''' </summary>
    Friend Shared Function csvField(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' For example, the value a,"b" contains a comma and becomes "a,""b"""; values with only
        ' spaces or leading zeros stay unquoted.
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function

End Class
