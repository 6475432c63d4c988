Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The 90-day trial that MyRegistry keeps and frmDataImport.checkRegistry enforces.
''' </summary>
Public Class TrialTests
    ''' <summary>
    ''' Passing False makes the delete quiet when the key is already gone.
    ''' </summary>
    Private Shared Sub ForgetInstallDay()
        Registry.CurrentUser.DeleteSubKeyTree(ProgramRun.RegistryKeyName, False)
    End Sub

    <Fact>
    Public Sub FirstStartInsideTheTrialShowsTheLimitAndLetsTheUpdateRun()
        ForgetInstallDay()
        ' With no settings file, the form starts from default settings.
        File.Delete(Path.Combine(System.Windows.Forms.Application.StartupPath, "setting.xml"))
        TestDb.UseTestDb()
        Try
            Using form As New frmDataImport()
                form.Show()
                ' The first start records today as the install day.
                Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), MyRegistry.getInstallDay())
                ' The trial limit shown is the install day plus 90 days.
                Assert.Contains("試用期限：" & Date.Today.AddDays(90).ToString("yyyy/MM/dd"), form.toolStrip.Text)

                form.btnStart.PerformClick()

                ' The start message must appear with no abort text, which shows the update
                ' actually began.
                Assert.Contains("ＤＢ更新処理を開始しました。", form.display.Text)
                Assert.DoesNotContain("中止", form.display.Text)
                form.Hide()
            End Using
        Finally
            clsSettingManage.setting = New clsSetting()
        End Try
    End Sub

    <Fact>
    Public Sub InstallDayMoreThanNinetyDaysBackBlocksTheUpdate()
        ' 91 days back is one day past the 90-day limit.
        MyRegistry.setInstallDay(Date.Today.AddDays(-91).ToString("yyyy/MM/dd"))
        Try
            ' Runs the program from the command line with the test settings in a new folder and
            ' returns its log.
            Dim log As String = ProgramRun.RunCmdline(ProgramRun.TestSetting(), ProgramRun.NewFolder())
            Assert.Contains("試用期間が過ぎています", log)
            Assert.DoesNotContain("ＤＢ更新処理を開始しました。", log)
        Finally
            ' Puts the registry back through ProgramRun.InsideTrial so the tests that follow can
            ' run the update.
            ProgramRun.InsideTrial()
        End Try
    End Sub

    <Fact>
    Public Sub SettingsWithoutAnInstallDayBlockTheUpdate()
        ForgetInstallDay()
        Try
            Dim log As String = ProgramRun.RunCmdline(ProgramRun.TestSetting(), ProgramRun.NewFolder())
            ' Without an install day, the run stops at the settings load and never starts the
            ' update.
            Assert.Contains("設定情報のロードに失敗しました", log)
            Assert.DoesNotContain("ＤＢ更新処理を開始しました。", log)
        Finally
            ProgramRun.InsideTrial()
        End Try
    End Sub
End Class
