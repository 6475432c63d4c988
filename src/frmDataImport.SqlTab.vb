' Runs SQL against the database from a tab of the import form, shows the results in SqlGridView,
' and opens the CSV export dialogs. The tree of table nodes feeds it: a node's Name is used as a
' table name, either appended to SqlBox or turned into a "Select * from" query. Two fetch paths
' share the same button states and status text. The reader path adds rows one at a time until
' numSqlMax or the stop flag halts it. The adapter path fills a DataTable in one call and binds it
' to the grid. bSqlStopFlg is set by the Stop button and reset to False in every Finally, so each
' run starts unstopped.
Partial Class frmDataImport
    Inherits System.Windows.Forms.Form

#Region "SQL発行・CSV出力"

    Private Sub treeViewSql_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeViewSql.MouseDoubleClick
        ' GetNodeAt returns Nothing when the pointer is over empty space, so double-clicking off
        ' any node leaves SqlBox unchanged.
        Dim hitNode As TreeNode = treeViewSql.GetNodeAt(e.X, e.Y)
        If hitNode Is Nothing = False Then
            ' The leading space keeps the node Name separate from whatever is already typed, e.g.
            ' "select * from" becomes "select * from ORDERS".
            SqlBox.AppendText(" " + hitNode.Name)
        End If
    End Sub

    Private Sub treeViewSql_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeViewSql.MouseDown
        Dim hitNode As TreeNode = treeViewSql.GetNodeAt(e.X, e.Y)
        If hitNode Is Nothing = False Then
            ' Selecting on MouseDown lets the menu handlers below act on the node under the
            ' pointer, since they read SelectedNode rather than the hit node.
            treeViewSql.SelectedNode = hitNode
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' The current row limit is saved to settings before the table is read, then the grid is
        ' cleared so the new columns are not added beside old ones.
        clsSettingManage.setSqlMaxRow(numSqlMax.Value)
        clearSqlGridView()
        sqlGetAllReader()
    End Sub

    ''' <summary>
    ''' Runs the text in SqlBox and adds rows to the grid one at a time, until the row limit is
    ''' reached or Stop is clicked. The buttons are restored, and the reader, command and connection
    ''' disposed, in Finally, so an error leaves the form usable again.
    ''' </summary>
    Private Sub sqlExecuteReader()
        ' The limit is read once, so changing numSqlMax during the run has no effect on it.
        Dim sqlMax As Integer = numSqlMax.Value

        Dim sqlBoxStr As String = SqlBox.Text
        Dim con As IDbConnection = Nothing
        Dim command As IDbCommand = Nothing
        Dim reader As IDataReader = Nothing
        Try
            btnSqlGo.Enabled = False
            btnResultClear.Enabled = False
            btnSqlStop.Enabled = True
            sqlConsole.Text = "SQL文を実行中…"
            ' Pumps pending messages so the disabled buttons and status text repaint before the
            ' blocking ExecuteReader call.
            Application.DoEvents()

            con = EveryDbConnection.create(True)

            con.Open()

            command = con.CreateCommand()
            command.CommandText = sqlBoxStr

            reader = command.ExecuteReader()

            ' A nonzero FieldCount converts to True, so grid columns are built only when the
            ' command returns a result set.
            If reader.FieldCount Then

                ' One text column per field, headed with the reader's column name. They are added
                ' in a single AddRange, so their order matches the field indexes used for rowData
                ' below.
                Dim textBoxcolumns(reader.FieldCount() - 1) As DataGridViewTextBoxColumn
                For colIdx As Integer = 0 To reader.FieldCount() - 1
                    textBoxcolumns(colIdx) = New DataGridViewTextBoxColumn()
                    textBoxcolumns(colIdx).HeaderText = reader.GetName(colIdx)
                Next
                SqlGridView.Columns.AddRange(textBoxcolumns)

            End If

            Dim i As Integer
            Dim intCnt As Integer
            Do While reader.Read
                ' A fresh array per row holds every field value in index order, as Rows.Add
                ' expects one value per column.
                Dim rowData(reader.FieldCount - 1) As Object
                For intCnt = 0 To reader.FieldCount - 1
                    rowData(intCnt) = reader(intCnt)
                Next
                SqlGridView.Rows.Add(rowData)
                i += 1
                ' The count is checked after the row is added, so the limit is inclusive. With
                ' sqlMax = 100, the 100th row is added, i becomes 100, and the loop exits. With
                ' sqlMax = 0, one row is still shown.
                If i >= sqlMax Then
                    Exit Do
                End If
                ' The stop flag is tested only between rows, so a stop takes effect after the
                ' current row is added.
                If bSqlStopFlg = True Then
                    Exit Do
                End If
            Loop

            ' Auto-sizing runs after every row is loaded, so widths fit the full result rather
            ' than the first rows only.
            SqlGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            sqlConsole.Text = "SQLの実行が正常終了しました。DBからの返却件数：" + String.Format("{0:#,##0}", reader.RecordsAffected & " 件")
        Catch ex As Exception
            sqlConsole.Text = ex.Message
            MessageBox.Show(ex.Message, "SQL実行エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnSqlGo.Enabled = True
            btnResultClear.Enabled = True
            btnSqlStop.Enabled = False
            bSqlStopFlg = False
            If reader IsNot Nothing Then reader.Dispose()
            If command IsNot Nothing Then command.Dispose()
            If con IsNot Nothing Then con.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like sqlExecuteReader, except the SQL is "Select * from" followed by the selected tree
    ''' node's Name instead of SqlBox text.
    ''' </summary>
    Private Sub sqlGetAllReader()
        Dim sqlMax As Integer = numSqlMax.Value
        Dim selectedNode As TreeNode = treeViewSql.SelectedNode
        Dim tableName As String = selectedNode.Name
        Dim sql = "Select * from " & tableName

        Dim con As IDbConnection = Nothing
        Dim command As IDbCommand = Nothing
        Dim reader As IDataReader = Nothing
        Try
            btnSqlGo.Enabled = False
            btnResultClear.Enabled = False
            btnSqlStop.Enabled = True
            sqlConsole.Text = "SQL文を実行中…"
            Application.DoEvents()

            con = EveryDbConnection.create(True)
            con.Open()

            command = con.CreateCommand()
            command.CommandText = sql

            reader = command.ExecuteReader()

            If reader.FieldCount Then

                Dim textBoxcolumns(reader.FieldCount() - 1) As DataGridViewTextBoxColumn
                For colIdx As Integer = 0 To reader.FieldCount() - 1
                    textBoxcolumns(colIdx) = New DataGridViewTextBoxColumn()
                    textBoxcolumns(colIdx).HeaderText = reader.GetName(colIdx)
                Next
                SqlGridView.Columns.AddRange(textBoxcolumns)

            End If

            Dim i As Integer
            Dim intCnt As Integer
            Do While reader.Read
                Dim rowData(reader.FieldCount - 1) As Object
                For intCnt = 0 To reader.FieldCount - 1
                    rowData(intCnt) = reader(intCnt)
                Next
                SqlGridView.Rows.Add(rowData)
                i += 1
                If i >= sqlMax Then
                    Exit Do
                End If
                If bSqlStopFlg = True Then
                    Exit Do
                End If
            Loop

            SqlGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            sqlConsole.Text = "SQLの実行が正常終了しました。DBからの返却件数：" + String.Format("{0:#,##0}", reader.RecordsAffected & " 件")
        Catch ex As Exception
            sqlConsole.Text = ex.Message
            MessageBox.Show(ex.Message, "SQL実行エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnSqlGo.Enabled = True
            btnResultClear.Enabled = True
            btnSqlStop.Enabled = False
            bSqlStopFlg = False
            If reader IsNot Nothing Then reader.Dispose()
            If command IsNot Nothing Then command.Dispose()
            If con IsNot Nothing Then con.Dispose()
        End Try
    End Sub


    Private Sub btnSqlStop_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSqlStop.Click
        ' Only sets the flag. The running loop reads it after each row, and Finally clears it.
        bSqlStopFlg = True
    End Sub

    ''' <summary>
    ''' Loads the selected node's table through a data adapter and binds the grid to the filled
    ''' DataTable instead of adding rows by hand.
    ''' </summary>
    Private Sub sqlGetAllAdapter()
        Dim bs As New BindingSource
        Dim sqlMax As Integer = numSqlMax.Value
        Dim selectedNode As TreeNode = treeViewSql.SelectedNode
        Dim tableName As String = selectedNode.Name
        Dim sqlStr = "Select * from " & tableName
        Try
            btnSqlGo.Enabled = False
            btnResultClear.Enabled = False
            sqlConsole.Text = "SQL文を実行中…"
            Application.DoEvents()

            ' Settings are serialized before the connection string is read from them.
            clsSettingManage.serialize()
            Dim connectStr As String = clsSettingManage.setting.connectString

            Dim adap As IDataAdapter = EveryDbDataAdapter.create(sqlStr, connectStr, sqlMax)
            Dim ds As DataSet = New DataSet("sqlDataSet")
            adap.Fill(ds)
            ' "Table" is the name DataAdapter.Fill gives the first result table when no table
            ' mapping is set.
            Dim dt As DataTable = ds.Tables("Table")
            bs.DataSource = dt
            SqlGridView.DataSource = dt
            SqlGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' The count shown is the rows actually held in the DataTable.
            sqlConsole.Text = "SQLの実行が正常終了しました。DBからの返却件数：" + String.Format("{0:#,##0}", dt.Rows.Count) & " 件"
        Catch ex As Exception
            sqlConsole.Text = ex.Message
            MessageBox.Show(ex.Message, "SQL実行エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnSqlGo.Enabled = True
            btnResultClear.Enabled = True
            ' Stop was never enabled on this path, but it is disabled here so the button state
            ' matches the reader path.
            btnSqlStop.Enabled = False
            bSqlStopFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Same adapter flow as sqlGetAllAdapter, but the SQL is taken from SqlBox as typed.
    ''' </summary>
    Private Sub sqlExcecuteAdapter()
        Dim bs As New BindingSource
        Dim sqlMax As Integer = numSqlMax.Value
        Dim sqlStr = SqlBox.Text
        Try
            btnSqlGo.Enabled = False
            btnResultClear.Enabled = False
            sqlConsole.Text = "SQL文を実行中…"
            Application.DoEvents()

            clsSettingManage.serialize()
            Dim connectStr As String = clsSettingManage.setting.connectString

            Dim adap As IDataAdapter = EveryDbDataAdapter.create(sqlStr, connectStr, sqlMax)
            Dim ds As DataSet = New DataSet("sqlDataSet")
            adap.Fill(ds)
            Dim dt As DataTable = ds.Tables("Table")
            bs.DataSource = dt
            SqlGridView.DataSource = dt
            SqlGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            sqlConsole.Text = "SQLの実行が正常終了しました。DBからの返却件数：" + String.Format("{0:#,##0}", dt.Rows.Count) & " 件"
        Catch ex As Exception
            sqlConsole.Text = ex.Message
            MessageBox.Show(ex.Message, "SQL実行エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnSqlGo.Enabled = True
            btnResultClear.Enabled = True
            btnSqlStop.Enabled = False
            bSqlStopFlg = False
        End Try
    End Sub

    Private Sub btnCsvGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCsvGo.Click
        ' An empty file name is passed with the typed SQL, so frmOutCSV receives no preset path in
        ' this case.
        Dim form As New frmOutCSV("", SqlBox.Text)
        form.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Dim selectedNode As TreeNode = treeViewSql.SelectedNode
        Dim tableName As String = selectedNode.Name
        Dim sql = "SELECT * FROM " + tableName
        ' The export file is named after the table in the application's startup folder, e.g. table
        ' ORDERS gives StartupPath\ORDERS.csv.
        Dim csvFileName As String = Application.StartupPath + "\" + tableName + ".csv"
        Dim form As New frmOutCSV(csvFileName, sql)
        form.ShowDialog()
    End Sub

    Private Sub btnCsvAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCsvAll.Click
        ' Opens the export dialog built with no arguments, so it receives neither SQL nor a file
        ' name from this tab.
        Dim form As New frmOutCSVALL()
        form.ShowDialog()
    End Sub
#End Region


End Class
