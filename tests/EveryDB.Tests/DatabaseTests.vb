''' <summary>
''' The tables the connection dialog creates through clsDBImport, against PostgreSQL.
''' </summary>
Public Class DatabaseTests
    <Fact>
    Public Sub CreatedTablesAreAllFoundAndAMissingOneIsNamed()
        TestDb.UseTestDb()
        Dim db As New clsDBImport(True)
        Try
            ' checkExistTables gives Nothing when every table exists, and otherwise the name of a
            ' missing table.
            Assert.Null(db.checkExistTables())

            ' HANRO is dropped through the connect string rather than through db, so db has to
            ' notice a table removed outside it.
            TestDb.Execute(TestDb.ConnectString, "DROP TABLE HANRO")
            Assert.Equal("HANRO", db.checkExistTables())

            ' Argument 5 is the dbType that selects NpgsqlConnection below; after recreating, no
            ' table may be reported missing.
            db.createTable(5)
            Assert.Null(db.checkExistTables())
        Finally
            db.close()
        End Try
    End Sub

    <Fact>
    Public Sub AnUnreachableServerFailsWithTheProgramsOwnMessage()
        TestDb.UseTestDb()
        ' Port 1 on the local host is expected to refuse the connection. The setting is shared, so
        ' the Finally restores it.
        clsSettingManage.setting.connectString = "Host=127.0.0.1;Port=1;Username=postgres;Password=postgres;Database=everydb_test"
        Try
            ' Assert.Throws needs the exact type, so the driver's failure must arrive as a plain
            ' Exception.
            Dim ex As Exception = Assert.Throws(Of Exception)(Function() New clsDBImport(True))
            Assert.Equal(MsgList.DB_CONNECT_ERROR, ex.Message)
        Finally
            clsSettingManage.setting.connectString = TestDb.ConnectString
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionAndSqlFollowTheDbType()
        Dim saved As clsSetting = clsSettingManage.setting
        Try
            ' Each entry maps a dbType to its connection class, its rewritten SQL and its
            ' rewritten parameter name. Types 3 and 6 both use ODBC with ? placeholders.
            Dim expected As New Dictionary(Of Integer, (String, String, String)) From {
                {1, ("SqlConnection", "where a = @001 ", "@001")},
                {3, ("OdbcConnection", "where a = ? ", "@time")},
                {4, ("OracleConnection", "where a = :time ", "time")},
                {5, ("NpgsqlConnection", "where a = :time ", "time")},
                {6, ("OdbcConnection", "where a = ? ", "@time")}}
            For Each pair In expected
                clsSettingManage.setting = New clsSetting With {.dbType = pair.Key}
                Assert.Equal(pair.Value.Item1, EveryDbConnection.create(True).GetType().Name)
                ' The input has a doubled space, a CR LF and the marker ?:@001time. Each type
                ' expects one space, a trailing space and its own placeholder.
                Assert.Equal(pair.Value.Item2, clsSql.regRepSql("where  a = ?:@001time" & vbCrLf))
                Assert.Equal(pair.Value.Item3, New clsSql().regRepParam("?:@001time"))
            Next
            clsSettingManage.setting = New clsSetting With {.dbType = 5, .connectString = "Host=h;Database=everydb"}
            ' create(True) keeps the database name in the connect string, while create(False)
            ' drops it.
            Assert.Contains("everydb", EveryDbConnection.create(True).ConnectionString)
            Assert.DoesNotContain("everydb", EveryDbConnection.create(False).ConnectionString)
        Finally
            clsSettingManage.setting = saved
        End Try
    End Sub
End Class
