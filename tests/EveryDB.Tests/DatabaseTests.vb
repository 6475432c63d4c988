''' <summary>
''' The tables the connection dialog creates through clsDBImport, against PostgreSQL.
''' </summary>
Public Class DatabaseTests
    <Fact>
    Public Sub CreatedTablesAreAllFoundAndAMissingOneIsNamed()
        TestDb.UseTestDb()
        Dim db As New clsDBImport(True)
        Try
            Assert.Null(db.checkExistTables())

            TestDb.Execute(TestDb.ConnectString, "DROP TABLE HANRO")
            Assert.Equal("HANRO", db.checkExistTables())

            db.createTable(5)
            Assert.Null(db.checkExistTables())
        Finally
            db.close()
        End Try
    End Sub

    <Fact>
    Public Sub AnUnreachableServerFailsWithTheProgramsOwnMessage()
        TestDb.UseTestDb()
        clsSettingManage.setting.connectString = "Host=127.0.0.1;Port=1;Username=postgres;Password=postgres;Database=everydb_test"
        Try
            Dim ex As Exception = Assert.Throws(Of Exception)(Function() New clsDBImport(True))
            Assert.Equal(MsgList.DB_CONNECT_ERROR, ex.Message)
        Finally
            clsSettingManage.setting.connectString = TestDb.ConnectString
        End Try
    End Sub
End Class
