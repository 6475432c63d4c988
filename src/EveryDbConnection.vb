''' <summary>
''' DB接続クラス。設定の dbType に合わせて接続を作る（EveryDbParameter.create と同じ選び方）：
''' 1,2 SqlClient / 4 OracleClient / 5 Npgsql / その他 Odbc。
''' </summary>
Public Class EveryDbConnection

    ''' <summary>
    ''' 設定の接続文字列で、開いていない接続を作る。
    ''' </summary>
    ''' <param name="isDbExists">False ならデータベースを接続文字列から外す（CreateDB が作成して切り替える）</param>
    Public Shared Function create(ByVal isDbExists As Boolean) As IDbConnection
        ' Returns an unopened connection, and the caller opens and disposes it.
        Dim connectString As String = clsSettingManage.setting.connectString
        ' Both keyword spellings are removed because providers accept either for the database.
        ' Removing an absent key does nothing, and the builder may reformat the rebuilt string.
        If Not isDbExists Then
            Dim builder As New System.Data.Common.DbConnectionStringBuilder()
            builder.ConnectionString = connectString
            builder.Remove("Database")
            builder.Remove("Initial Catalog")
            connectString = builder.ConnectionString
        End If
        Return newConnection(connectString)
    End Function

    ''' <summary>
    ''' The provider is chosen from settings.dbType: 1 or 2 gives SqlClient, 4 gives OracleClient
    ''' and 5 gives Npgsql. Any other value, 0 and 3 included, falls through to Odbc.
    ''' </summary>
    Friend Shared Function newConnection(ByVal connectString As String) As IDbConnection
        Dim dbtype As Integer = clsSettingManage.setting.dbType

        If dbtype = 1 Or dbtype = 2 Then
            Return New System.Data.SqlClient.SqlConnection(connectString)
        ElseIf dbtype = 4 Then
            Return New System.Data.OracleClient.OracleConnection(connectString)
        ElseIf dbtype = 5 Then
            Return New Npgsql.NpgsqlConnection(connectString)
        Else
            Return New System.Data.Odbc.OdbcConnection(connectString)
        End If
    End Function

    ''' <summary>
    ''' テーブルの項目属性（列名、型、桁数など）を返す。
    ''' </summary>
    Public Shared Function GetSchema(ByVal tableName As String) As DataTable
        Using con As IDbConnection = create(True)
            con.Open()
            Dim command As IDbCommand = con.CreateCommand()
            ' tableName is placed into the SQL text as given, so any quoting it needs must already
            ' be in it. SchemaOnly fetches column metadata without rows, and the schema table has
            ' one row per column.
            command.CommandText = "SELECT * FROM " & tableName
            Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SchemaOnly)
                Return reader.GetSchemaTable()
            End Using
        End Using
    End Function

End Class

''' <summary>
''' DBデータアダプタクラス。SQLの結果を最大 maxRows 件まで DataSet の "Table" に読み込む。
''' </summary>
Public Class EveryDbDataAdapter
    Inherits System.Data.Common.DataAdapter

    Private sql As String
    Private connectString As String
    Private maxRows As Integer

    ''' <summary>
    ''' This is the only way to set the three private fields. The adapter keeps a connection string
    ''' rather than a connection and opens a fresh one on each Fill.
    ''' </summary>
    Public Shared Function create(ByVal sql As String, ByVal connectString As String, ByVal maxRows As Integer) As IDataAdapter
        Dim adapter As New EveryDbDataAdapter()
        adapter.sql = sql
        adapter.connectString = connectString
        adapter.maxRows = maxRows
        Return adapter
    End Function

    Public Overrides Function Fill(ByVal dataSet As DataSet) As Integer
        ' The provider still follows the current settings' dbType, even though the string is the
        ' one given to create.
        Using con As IDbConnection = EveryDbConnection.newConnection(connectString)
            con.Open()
            Dim command As IDbCommand = con.CreateCommand()
            command.CommandText = sql
            Using reader As IDataReader = command.ExecuteReader()
                ' Reading starts at record 0 with maxRows as the limit, where 0 means no limit.
                ' The result is the number of rows loaded into the "Table" table.
                Return Fill(dataSet, "Table", reader, 0, maxRows)
            End Using
        End Using
    End Function

End Class
