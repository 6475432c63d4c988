Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Runs EveryDB.exe CMDLINE as a user would: in a folder of its own, with a setting.xml beside it
''' and the JV-Link stand-in reading a JV-Data folder that the test writes.
''' </summary>
Module ProgramRun
    Public ReadOnly RegistryKeyName As String = "SOFTWARE\SolvaNix\EveryDB\1.2"

    Public Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "everydb-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes one JV-Data file: the records, each ending in CR LF.</summary>
    Public Sub WriteJvFile(ByVal dataFolder As String, ByVal spec As String, ByVal name As String, ParamArray records()() As Byte)
        Directory.CreateDirectory(Path.Combine(dataFolder, spec))
        Using file As New FileStream(Path.Combine(dataFolder, spec, name), FileMode.Create)
            For Each record As Byte() In records
                file.Write(record, 0, record.Length)
            Next
        End Using
    End Sub

    ''' <summary>The settings of the test database with the chosen data specs.</summary>
    Public Function TestSetting() As clsSetting
        Return New clsSetting With {.dbType = 5, .connectString = TestDb.ConnectString}
    End Function

    ''' <summary>Runs one update pass and returns what it wrote to standard output.</summary>
    Public Function RunCmdline(ByVal setting As clsSetting, ByVal dataFolder As String) As String
        Dim programFolder As String = NewFolder()
        Try
            For Each file As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
                If file.EndsWith(".dll") Or file.EndsWith(".exe") Or file.EndsWith(".config") Then
                    System.IO.File.Copy(file, Path.Combine(programFolder, Path.GetFileName(file)))
                End If
            Next
            Using writer As New StreamWriter(Path.Combine(programFolder, "setting.xml"))
                Call New XmlSerializer(GetType(clsSetting)).Serialize(writer, setting)
            End Using

            Dim start As New ProcessStartInfo("mono", "EveryDB.exe CMDLINE")
            start.WorkingDirectory = programFolder
            start.UseShellExecute = False
            start.RedirectStandardOutput = True
            start.RedirectStandardError = True
            start.StandardOutputEncoding = System.Text.Encoding.UTF8
            start.EnvironmentVariables("MONO_IOMAP") = "all"
            start.EnvironmentVariables("LANG") = "C.UTF-8"
            start.EnvironmentVariables("JVLINK_DATA") = dataFolder
            Using program As Process = Process.Start(start)
                Dim errors As Threading.Tasks.Task(Of String) = program.StandardError.ReadToEndAsync()
                Dim output As String = program.StandardOutput.ReadToEnd()
                Assert.True(program.WaitForExit(120000), "EveryDB.exe CMDLINE did not end")
                Assert.True(output <> "", "EveryDB.exe CMDLINE wrote nothing; exit code " & program.ExitCode & ", standard error:" & vbLf & errors.Result)
                Return output
            End Using
        Finally
            Directory.Delete(programFolder, True)
        End Try
    End Function

    ''' <summary>An install day of today: the trial has just begun.</summary>
    Public Sub InsideTrial()
        MyRegistry.setInstallDay(Date.Today.ToString("yyyy/MM/dd"))
    End Sub
End Module
