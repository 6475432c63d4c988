''' <summary>
''' The update pass of mainLogic, as EveryDB.exe CMDLINE runs it: settings, PostgreSQL and the
''' JV-Link stand-in over a folder that the test writes.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' The pairs give makeDate 20241201, year and monthDay from the eight-digit day, jyoCD 05,
    ''' kaiji 04 and nichiji 08. recordSpec, dataKubun and raceNum are left to the callers.
    ''' </summary>
    Private Shared Function RaceKey(ByVal day As String) As Object()
        Return New Object() {3, "20241201", 11, day.Substring(0, 4), 15, day.Substring(4, 4), 19, "05", 21, "04", 23, "08"}
    End Function

    Private Shared Function RA(ByVal day As String) As Byte()
        Return TestDb.Record(1270, RaceKey(day).Concat(New Object() {0, "RA", 2, "7", 25, "11"}).ToArray())
    End Function

    Private Shared Function SE(ByVal day As String, ByVal umaban As String) As Byte()
        ' umaban at 28 also ends kettoNum at 30, so horses 01 and 02 get the distinct numbers
        ' 2020100001 and 2020100002.
        Return TestDb.Record(553, RaceKey(day).Concat(New Object() {0, "SE", 2, "7", 25, "11", 28, umaban, 30, "20201000" & umaban}).ToArray())
    End Function

    <Fact>
    Public Sub UpdateStoresStoreDataAndGoesOnPastASpecWithoutNewData()
        Using con As IDbConnection = TestDb.Open("RACE", "UMA_RACE")
            ProgramRun.InsideTrial()
            Dim data As String = ProgramRun.NewFolder()
            ProgramRun.WriteJvFile(data, "RACE", "20241201120000RACE.jvd", RA("20241201"), SE("20241201", "01"), SE("20241201", "02"))
            ' A stored race whose makeDate is null is replaced by the record.
            TestDb.Execute(con, "INSERT INTO RACE (Year, MonthDay, JyoCD, Kaiji, Nichiji, RaceNum) VALUES ('2024', '1201', '05', '04', '08', '11')")
            Dim setting As clsSetting = ProgramRun.TestSetting()
            ' TOKU has no folder in data, so the pass must log that it has no new data and then go
            ' on to RACE.
            setting.normalKind = New String() {"TOKU", "RACE"}

            Dim log As String = ProgramRun.RunCmdline(setting, data)

            Assert.Contains("TOKUは新しいデータがありません", log)
            Assert.Matches("RACEの更新完了 \[親件数\] +3 +\[子件数\] +3", log)
            ' Still one row for the key: the record replaced the row whose makeDate was null
            ' instead of adding another.
            Assert.Equal(1L, CLng(TestDb.Scalar(con, "SELECT COUNT(*) FROM RACE WHERE Year = '2024' AND RaceNum = '11'")))
            Assert.Equal("20241201", CStr(TestDb.Scalar(con, "SELECT makeDate FROM RACE")))
            Assert.Equal(2L, CLng(TestDb.Scalar(con, "SELECT COUNT(*) FROM UMA_RACE")))
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeSpecReachesTheDatabaseThroughTheSchedule()
        ' The YS day and the 0B12 race both use today, so the race falls on a day the schedule
        ' lists.
        Dim today As String = Date.Today.ToString("yyyyMMdd")
        Using con As IDbConnection = TestDb.Open("RACE", "SCHEDULE")
            ProgramRun.InsideTrial()
            Dim data As String = ProgramRun.NewFolder()
            ProgramRun.WriteJvFile(data, "YSCH", "20241201120000YSCH.jvd",
                TestDb.Record(380, RaceKey(today).Concat(New Object() {0, "YS", 2, "1"}).ToArray()))
            ProgramRun.WriteJvFile(data, "0B12", today & "RA.jvd", RA(today))
            Dim setting As clsSetting = ProgramRun.TestSetting()
            ' Only 0B12 is chosen, yet SCHEDULE is expected to get the YS row from the YSCH folder
            ' during this pass.
            setting.speedKind = New String() {"0B12"}

            Dim log As String = ProgramRun.RunCmdline(setting, data)

            Assert.Matches("0B12の更新完了 \[親件数\] +1", log)
            Assert.Equal(1L, CLng(TestDb.Scalar(con, "SELECT COUNT(*) FROM SCHEDULE")))
            Assert.Equal(today, CStr(TestDb.Scalar(con, "SELECT Year || MonthDay FROM RACE")))
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreachableDatabaseStopsTheUpdateWithItsMessage()
        ProgramRun.InsideTrial()
        Dim setting As clsSetting = ProgramRun.TestSetting()
        ' Port 1 is expected to refuse the connection, so the pass must stop before any spec
        ' starts.
        setting.connectString = "Host=127.0.0.1;Port=1;Username=postgres;Password=postgres;Database=everydb_test"
        setting.normalKind = New String() {"RACE"}

        Dim log As String = ProgramRun.RunCmdline(setting, ProgramRun.NewFolder())

        Assert.Contains("データベースへの接続に失敗しました。処理を中止します。", log)
        Assert.Contains("ＤＢ更新処理を中止します。", log)
        Assert.DoesNotContain("RACEの更新を開始", log)
    End Sub
End Class
