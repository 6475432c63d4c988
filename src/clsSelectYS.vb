''' <summary>
''' Reads the meeting days of this week from SCHEDULE, for the live-data keys built by
''' frmDataImport.getRtOpenKeys.
''' </summary>
Class clsSelectYS

    ''' <summary>
    ''' Days before and after today that still count as this week.
    ''' </summary>
    Private Const RANGE_DAYS As Integer = 7

    ''' <summary>
    ''' The SCHEDULE rows held from seven days before today to seven days after it, ordered by
    ''' day and course. The range is compared on year and monthDay separately (both VARCHAR(4)),
    ''' which gives the same result as comparing year || monthDay as one 8-character text without
    ''' needing a concatenation operator that differs between databases. Each placeholder is
    ''' written once, so the statement binds the same way whether the database names its
    ''' parameters or takes them by position.
    ''' </summary>
    Private Const SQL_THISWEEK As String =
        "Select year, monthDay, jyoCD, kaiji, nichiji from SCHEDULE where " &
        "(year > ?:@001fromYear or (year = ?:@002fromYearSame and monthDay >= ?:@003fromMonthDay)) and " &
        "(year < ?:@004toYear or (year = ?:@005toYearSame and monthDay <= ?:@006toMonthDay)) " &
        "order by year, monthDay, jyoCD, kaiji, nichiji"

    ''' <summary>
    ''' Returns the meetings held within seven days before or after today. raceId is year,
    ''' monthDay, jyoCD, kaiji and nichiji (14 characters; getRtOpenKeys adds the race number) and
    ''' kaisaiId is year and monthDay (the day, YYYYMMDD). No rows give an empty array.
    ''' </summary>
    Public Shared Function getList() As JVLink_Stluct.THISWEEK()
        Dim inv As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        Dim fromDay As Date = Date.Today.AddDays(-RANGE_DAYS)
        Dim toDay As Date = Date.Today.AddDays(RANGE_DAYS)
        Dim list As New List(Of JVLink_Stluct.THISWEEK)

        Dim con As IDbConnection = EveryDbConnection.create(True)
        Try
            con.Open()
            Dim cmd As IDbCommand = con.CreateCommand()
            cmd.CommandText = clsSql.regRepSql(SQL_THISWEEK)
            ' Added in placeholder order, as positional parameters need.
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.regRepParam("?:@001fromYear"), fromDay.ToString("yyyy", inv), 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.regRepParam("?:@002fromYearSame"), fromDay.ToString("yyyy", inv), 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.regRepParam("?:@003fromMonthDay"), fromDay.ToString("MMdd", inv), 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.regRepParam("?:@004toYear"), toDay.ToString("yyyy", inv), 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.regRepParam("?:@005toYearSame"), toDay.ToString("yyyy", inv), 4))
            cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.regRepParam("?:@006toMonthDay"), toDay.ToString("MMdd", inv), 4))

            Using reader As IDataReader = cmd.ExecuteReader()
                Do While reader.Read()
                    Dim day As String = CStr(reader(0)) & CStr(reader(1))
                    Dim item As New JVLink_Stluct.THISWEEK
                    item.raceId = day & CStr(reader(2)) & CStr(reader(3)) & CStr(reader(4))
                    item.kaisaiId = day
                    list.Add(item)
                Loop
            End Using
        Finally
            con.Close()
        End Try

        Return list.ToArray()
    End Function

End Class
