Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' The main window as a user sees it under Mono: its tabs, and the SQL tab's grid.
''' </summary>
Public Class MainWindowTests
    Private Shared Sub AllInside(ByVal page As TabPage, ByVal parent As Control)
        For Each child As Control In parent.Controls
            ' The JV-Link control has a size in the designer but shows nothing.
            If TypeOf child Is AxJVDTLabLib.AxJVLink Then Continue For
            Dim onPage As Drawing.Rectangle = page.RectangleToClient(parent.RectangleToScreen(child.Bounds))
            Assert.True(page.ClientRectangle.Contains(onPage),
                        child.Name & " " & onPage.ToString() & " lies outside " & page.Text & " " & page.ClientSize.ToString())
            AllInside(page, child)
        Next
    End Sub

    <Fact>
    Public Sub EveryTabShowsAllOfItsControlsInsideTheWindow()
        ProgramRun.InsideTrial()
        Using form As New frmDataImport()
            form.Show()
            For Each page As TabPage In form.Tab.TabPages
                form.Tab.SelectedTab = page
                Application.DoEvents()
                AllInside(page, page)
            Next
            form.Hide()
        End Using
    End Sub

    <Fact>
    Public Sub SqlGridHoldsAtMostTheRowLimit()
        ProgramRun.InsideTrial()
        TestDb.UseTestDb()
        Try
            Using form As New frmDataImport()
                form.Show()
                form.Tab.SelectedTab = form.TabPage3
                form.numSqlMax.Value = 100
                form.SqlBox.Text = "SELECT generate_series(1, 150) AS n"

                Using con As IDbConnection = TestDb.Open()
                    form.btnSqlGo.PerformClick()

                    Assert.Equal(100, form.SqlGridView.Rows.Count)
                    Assert.Equal(100, clsSettingManage.getSqlMaxRow())

                    ' A run gives its connection back, so the next runs, of the box and of a
                    ' whole table, open no new one.
                    Const backends As String = "SELECT count(*) FROM pg_stat_activity WHERE datname = 'everydb_test'"
                    Dim afterFirstRun As Object = TestDb.Scalar(con, backends)
                    form.btnSqlGo.PerformClick()
                    form.treeViewSql.SelectedNode = form.treeViewSql.Nodes(0).Nodes("RACE")
                    form.ToolStripMenuItem3.PerformClick()
                    form.ToolStripMenuItem3.PerformClick()
                    Assert.Equal(afterFirstRun, TestDb.Scalar(con, backends))
                End Using
                form.Hide()
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, "setting.xml"))
            clsSettingManage.setting = New clsSetting()
        End Try
    End Sub
End Class
