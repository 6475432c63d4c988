<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The PostgreSQL database the tests use: everydb_test on 127.0.0.1 (EVERYDB_TEST_PG overrides the
''' server part of the connection string), made anew with all tables once per run.
''' </summary>
Module TestDb
    Public ReadOnly Server As String = If(Environment.GetEnvironmentVariable("EVERYDB_TEST_PG"),
        "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres")
    Public ReadOnly ConnectString As String = Server & ";Database=everydb_test"
    Private created As Boolean = False

    ''' <summary>Points the settings at the test database, as the connection dialog would.</summary>
    Public Sub UseTestDb()
        clsSettingManage.setting.dbType = 5
        clsSettingManage.setting.connectString = ConnectString
        SharedSql.make()
        If Not created Then
            Execute(Server & ";Database=postgres", "DROP DATABASE IF EXISTS everydb_test")
            Execute(Server & ";Database=postgres", "CREATE DATABASE everydb_test")
            Dim db As New clsDBImport(True)
            db.createTable(5)
            db.close()
            created = True
        End If
    End Sub

    ''' <summary>An open connection to the test database with the given tables emptied.</summary>
    Public Function Open(ParamArray tables() As String) As IDbConnection
        UseTestDb()
        Dim con As IDbConnection = EveryDbConnection.create(True)
        con.Open()
        For Each table As String In tables
            Execute(con, "DELETE FROM " & table)
        Next
        Return con
    End Function

    Public Sub Execute(ByVal connectString As String, ByVal sql As String)
        Using con As New Npgsql.NpgsqlConnection(connectString)
            con.Open()
            Execute(con, sql)
        End Using
    End Sub

    Public Sub Execute(ByVal con As IDbConnection, ByVal sql As String)
        Using cmd As IDbCommand = con.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal con As IDbConnection, ByVal sql As String) As Object
        Using cmd As IDbCommand = con.CreateCommand()
            cmd.CommandText = sql
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A JV-Data record of the given length: spaces, the texts at their offsets, CR LF.</summary>
    Public Function Record(ByVal length As Integer, ParamArray fields() As Object) As Byte()
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim buff(length + 1) As Byte
        For i As Integer = 0 To length - 1
            buff(i) = 32
        Next
        buff(length) = 13
        buff(length + 1) = 10
        For i As Integer = 0 To fields.Length - 1 Step 2
            Dim bytes() As Byte = sjis.GetBytes(CStr(fields(i + 1)))
            Array.Copy(bytes, 0, buff, CInt(fields(i)), bytes.Length)
        Next
        Return buff
    End Function
End Module
