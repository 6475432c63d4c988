''' <summary>
''' The UM, WH, WE and YS importers against PostgreSQL, and the schedule reader clsSelectYS.
''' Records are built at the offsets listed in the SetData of UMA, BATAIJYU, TENKO_BABA and
''' SCHEDULE.
''' </summary>
Public Class ImporterTests

    ''' <summary>
    ''' Imports three records with one key: a first one, a newer one that must replace it and an
    ''' older one that must not. record(makeDate, value) builds a record whose data column holds
    ''' value; where selects the key's row.
    ''' </summary>
    Private Shared Sub CheckReplaceNewerOnly(ByVal con As IDbConnection, ByVal add As Func(Of Byte(), Integer),
                                             ByVal record As Func(Of String, String, Byte()),
                                             ByVal table As String, ByVal where As String, ByVal column As String)
        Dim fromRow As String = " from " & table & " where " & where
        Dim steps As String()() = {
            New String() {"20240110", "11", "20240110", "11"},
            New String() {"20240220", "22", "20240220", "22"},
            New String() {"20240115", "33", "20240220", "22"}}
        ' Each step lists the makeDate and value to import, then the makeDate and value expected
        ' afterwards. 20240220 replaces 20240110, but 20240115 is older than the stored 20240220,
        ' so the row keeps 22.
        For Each s As String() In steps
            ' add must report one record for every step, including the older one that changes
            ' nothing.
            Assert.Equal(1, add(record(s(0), s(1))))
            ' The count stays 1, so a newer record replaces the row instead of adding a second
            ' one.
            Assert.Equal(1, CInt(TestDb.Scalar(con, "select count(*)" & fromRow)))
            Assert.Equal(s(2), CStr(TestDb.Scalar(con, "select makeDate" & fromRow)))
            Assert.Equal(s(3), CStr(TestDb.Scalar(con, "select " & column & fromRow)))
        Next
    End Sub

    <Fact>
    Public Sub UmReplacesAHorseOnlyWithANewerRecord()
        ' The count check relies on UMA holding no row for this key when the test starts.
        Using con As IDbConnection = TestDb.Open("UMA")
            Dim importer As New clsImportUM(con)
            ' kettoNum at 11, bamei at 46, the last field raceCount at 1572.
            CheckReplaceNewerOnly(con, Function(b) importer.Add(b),
                Function(md, v) TestDb.Record(1575, 0, "UM", 2, "1", 3, md, 11, "2019104321",
                                              46, "テスト" & v, 1572, v),
                "UMA", "kettoNum = '2019104321'", "raceCount")
            ' bamei follows the newer record too, which shows the whole row is replaced and not
            ' only the checked column.
            Assert.Equal("テスト22", CStr(TestDb.Scalar(con, "select bamei from UMA")))
        End Using
    End Sub

    <Fact>
    Public Sub WhReplacesARaceOnlyWithANewerRecord()
        Using con As IDbConnection = TestDb.Open("BATAIJYU")
            ' happyoTime is 04061 plus the value plus 0, so 04061110, 04061220 and 04061330 rise
            ' step by step. The third record is still rejected, so its older makeDate decides the
            ' outcome and its later happyoTime does not.
            Dim importer As New clsImportWH(con)
            ' Race key at 11 to 26, happyoTime at 27, slot 1 at 35, slot 18 at 800 (baTaijyu18 at 838).
            CheckReplaceNewerOnly(con, Function(b) importer.Add(b),
                Function(md, v) TestDb.Record(845, 0, "WH", 2, "1", 3, md, 11, "2024", 15, "0406",
                                              19, "05", 21, "02", 23, "04", 25, "11", 27, "04061" & v & "0",
                                              35, "01", 37, "ウマイチ", 800, "18", 838, v),
                "BATAIJYU", "year = '2024' and monthDay = '0406' and jyoCD = '05' and kaiji = '02' " &
                            "and nichiji = '04' and raceNum = '11'", "baTaijyu18")
            ' ウマイチ is the same in every record, so this only checks that slot 1's name reaches the
            ' table.
            Assert.Equal("ウマイチ", CStr(TestDb.Scalar(con, "select bamei1 from BATAIJYU")))
        End Using
    End Sub

    <Fact>
    Public Sub WeReplacesAnAnnouncementOnlyWithANewerRecord()
        ' happyoTime and henkoID are fixed in every record and belong to the row's key in the
        ' where clause.
        Using con As IDbConnection = TestDb.Open("TENKO_BABA")
            ' Each two-digit value is split: its first digit goes to atoTenkoCD at 34 and its
            ' second to maeDirtBabaCD at 39. The checked expression joins them again, so 22 reads
            ' back as 22.
            Dim importer As New clsImportWE(con)
            ' Day key at 11 to 24, happyoTime at 25, henkoID at 33, atoTenkoCD at 34, maeDirtBabaCD at 39.
            CheckReplaceNewerOnly(con, Function(b) importer.Add(b),
                Function(md, v) TestDb.Record(40, 0, "WE", 2, "1", 3, md, 11, "2024", 15, "0406",
                                              19, "05", 21, "02", 23, "04", 25, "04060930", 33, "2",
                                              34, v.Substring(0, 1), 39, v.Substring(1, 1)),
                "TENKO_BABA", "year = '2024' and monthDay = '0406' and jyoCD = '05' and kaiji = '02' " &
                              "and nichiji = '04' and happyoTime = '04060930' and henkoID = '2'",
                "atoTenkoCD || maeDirtBabaCD")
        End Using
    End Sub

    <Fact>
    Public Sub YsReplacesAMeetingDayOnlyWithANewerRecord()
        Using con As IDbConnection = TestDb.Open("SCHEDULE")
            Dim importer As New clsImportYS(con)
            ' Day key at 11 to 24, jyusyo1Hondai at 30, the last field jyusyo3TrackCD at 378.
            CheckReplaceNewerOnly(con, Function(b) importer.Add(b),
                Function(md, v) TestDb.Record(380, 0, "YS", 2, "1", 3, md, 11, "2024", 15, "0406",
                                              19, "05", 21, "02", 23, "04", 25, "6",
                                              30, "重賞" & v, 378, v),
                "SCHEDULE", "year = '2024' and monthDay = '0406' and jyoCD = '05' and kaiji = '02' " &
                            "and nichiji = '04'", "jyusyo3TrackCD")
            ' Like bamei in the UM test, the title shows the rest of the row also comes from the
            ' newer record.
            Assert.Equal("重賞22", CStr(TestDb.Scalar(con, "select jyusyo1Hondai from SCHEDULE")))
        End Using
    End Sub

    ''' <summary>
    ''' The invariant culture keeps the digits in the Gregorian yyyyMMdd form whatever the machine's
    ''' culture is.
    ''' </summary>
    Private Shared Function Format8(ByVal day As Date) As String
        Return day.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub SelectYsListsTheMeetingsOfThisWeekOnly()
        Using con As IDbConnection = TestDb.Open("SCHEDULE")
            Dim importer As New clsImportYS(con)
            ' Only the date and jyoCD vary between calls. kaiji 03, nichiji 08 and makeDate are
            ' fixed.
            Dim addDay = Sub(day As Date, jyoCD As String)
                             Dim ymd8 As String = Format8(day)
                             importer.Add(TestDb.Record(380, 0, "YS", 2, "1", 3, "20240101",
                                                        11, ymd8.Substring(0, 4), 15, ymd8.Substring(4, 4),
                                                        19, jyoCD, 21, "03", 23, "08", 25, "1"))
                         End Sub
            ' Of the six days, only today and seven days back are expected in the list. Eight days
            ' back, eight ahead and thirty ahead must be left out.
            Dim today As Date = Date.Today
            addDay(today.AddDays(30), "06")
            ' Today's 09 goes in before 05, so the order asserted below cannot come from insertion
            ' order.
            addDay(today, "09")
            addDay(today, "05")
            addDay(today.AddDays(-7), "01")
            addDay(today.AddDays(-8), "02")
            addDay(today.AddDays(8), "03")

            Dim list As JVLink_Stluct.THISWEEK() = clsSelectYS.getList()

            Dim ymd As String = Format8(today)
            Dim weekAgo As String = Format8(today.AddDays(-7))
            ' Entries are ordered by date, then jyoCD. raceId is the date, jyoCD, kaiji and
            ' nichiji, for example today followed by 050308. kaisaiId is the date alone.
            Assert.Equal(3, list.Length)
            Assert.Equal(weekAgo & "010308", list(0).raceId)
            Assert.Equal(weekAgo, list(0).kaisaiId)
            Assert.Equal(ymd & "050308", list(1).raceId)
            Assert.Equal(ymd, list(1).kaisaiId)
            Assert.Equal(ymd & "090308", list(2).raceId)
            Assert.Equal(ymd, list(2).kaisaiId)
        End Using
    End Sub

    <Fact>
    Public Sub SelectYsGivesAnEmptyArrayWithoutMeetings()
        Using con As IDbConnection = TestDb.Open("SCHEDULE")
            ' With no meeting at all, getList must give an empty array rather than Nothing.
            Dim list As JVLink_Stluct.THISWEEK() = clsSelectYS.getList()
            Assert.NotNull(list)
            Assert.Empty(list)
        End Using
    End Sub

End Class
