''' <summary>
''' Holds one open database connection and routes raw import records to handler objects, one handler
''' type per record ID, which write the records through that connection. The constructor opens the
''' connection. createDatabase, createTable and checkExistTables then work on that same connection
''' through clsDBBuilder and the schema. SetData is called once per record. It keeps the current
''' handler while the record ID repeats and builds a new one, bound to the same connection, when the
''' ID changes. close releases the handler and closes the connection, so it has to be the last call.
''' </summary>
Class clsDBImport
    'メンバ
    Private strRecIDCur As String
    ''' <summary>
    ''' Record ID of the last record whose Add succeeded. It starts as Nothing, which VB compares
    ''' equal to "", so the first non-empty ID always builds a handler.
    ''' </summary>
    Private strRecIDOld As String

    '処理担当オブジェクト用
    Private ImportObj As Object '処理担当オブジェクト
    ''' <summary>
    ''' Opened once in the constructor and passed to every handler and builder this class creates.
    ''' It is closed only in close.
    ''' </summary>
    Private gCon As System.Data.IDbConnection

    Public Shared cntError As Integer

    ''' <summary>
    ''' isDbExists is passed unchanged to EveryDbConnection.create. The connection is opened here,
    ''' so the other methods can assume an open connection until close.
    ''' </summary>
    Sub New(ByVal isDbExists As Boolean)
        'コネクションの作成！
        MyBase.New()
        Try
            gCon = EveryDbConnection.create(isDbExists)
            gCon.Open()
        Catch ex As Exception
            ' Any failure while creating or opening the connection is replaced by this fixed
            ' message, and the original exception is dropped.
            Throw New Exception(MsgList.DB_CONNECT_ERROR)
        End Try
    End Sub
    Sub close()
        If strRecIDOld = "" Then
            'まだ stclass を作っていなかった
        Else
            ImportObj = Nothing
        End If
        ' Closes the connection that every handler's commands use, so no SetData call may follow.
        gCon.Close()
    End Sub

    Sub createDatabase()
        Dim Creater As New clsDBBuilder(gCon)
        Creater.CreateDB()
    End Sub

    Function checkExistTables() As String
        Dim ret As String = Nothing
        Dim schema As DataTable
        Dim schemaRow As DataRow
        Dim schemaColumn As DataColumn
        ' Typed as Object so GetSchema is called late-bound, because IDbConnection does not
        ' declare it.
        Dim connection As Object

        Dim tableNames() As String = clsDBBuilder.tableName
        Dim cellTexts As ArrayList = New ArrayList
        connection = gCon
        schema = connection.GetSchema("Tables")

        For Each schemaRow In schema.Rows
            For Each schemaColumn In schema.Columns
                ' Every column of every schema row is collected in upper case. A required name
                ' therefore counts as present if it appears in any column, and it matches only if
                ' clsDBBuilder.tableName spells it in upper case.
                cellTexts.Add(schemaRow.Item(schemaColumn).ToString.ToUpper)
            Next
        Next

        ' Returns the first missing name in clsDBBuilder.tableName order. Nothing means all
        ' tables exist; a failure while reading the schema is passed on to the caller.
        For Each tableName As String In tableNames
            If Not cellTexts.Contains(tableName) Then
                ret = tableName
                Exit For
            End If
        Next

        Return ret
    End Function

    Sub createTable(ByVal dbType As Integer)
        'テーブルを作成する
        Dim Creater As New clsDBBuilder(gCon)
        ' dbType goes straight to CreateAllTable. A new builder is made on each call, on the
        ' shared connection.
        Creater.CreateAllTable(dbType)
    End Sub

    Function SetData(ByRef byteBuff() As Byte, ByVal recId As String, _
                     ByVal isJikei As Boolean) As Integer

        Dim ret As Integer = 0

        '新しいレコードタイプのデータ？
        strRecIDCur = recId
        ' The handler is reused while consecutive records share an ID. Records that alternate
        ' between IDs rebuild the handler on every switch.
        If strRecIDOld <> strRecIDCur Then
            'Call stclass.DBupdate の終了処理
            If strRecIDOld = "" Then
                'まだ stclass を作っていなかった
            Else
                ImportObj = Nothing
            End If

            ' An ID with no matching case leaves ImportObj as Nothing, so the Add call below fails
            ' and is reported through the Catch.
            Select Case strRecIDCur
                Case "TK"
                    ImportObj = New clsImportTK(gCon)
                Case "RA"
                    ImportObj = New clsImportRA(gCon)
                Case "SE"
                    ImportObj = New clsImportSE(gCon)
                Case "HR"
                    ImportObj = New clsImportHR(gCon)
                Case "H1"
                    ImportObj = New clsImportH1(gCon)
                Case "H6"
                    ImportObj = New clsImportH6(gCon)
                Case "O1"
                    ' isJikei only matters for O1 and O2, where it chooses the J1 or J2 handler
                    ' instead of O1 or O2.
                    If isJikei Then
                        ImportObj = New clsImportJ1(gCon)
                    Else
                        ImportObj = New clsImportO1(gCon)
                    End If
                Case "O2"
                    If isJikei Then
                        ImportObj = New clsImportJ2(gCon)
                    Else
                        ImportObj = New clsImportO2(gCon)
                    End If
                Case "O3"
                    ImportObj = New clsImportO3(gCon)
                Case "O4"
                    ImportObj = New clsImportO4(gCon)
                Case "O5"
                    ImportObj = New clsImportO5(gCon)
                Case "O6"
                    ImportObj = New clsImportO6(gCon)
                Case "UM"
                    ImportObj = New clsImportUM(gCon)
                Case "KS"
                    ImportObj = New clsImportKS(gCon)
                Case "CH"
                    ImportObj = New clsImportCH(gCon)
                Case "BR"
                    ImportObj = New clsImportBR(gCon)
                Case "BN"
                    ImportObj = New clsImportBN(gCon)
                Case "RC"
                    ImportObj = New clsImportRC(gCon)
                Case "HN"
                    ImportObj = New clsImportHN(gCon)
                Case "SK"
                    ImportObj = New clsImportSK(gCon)
                Case "HC"
                    ImportObj = New clsImportHC(gCon)
                Case "WH"
                    ImportObj = New clsImportWH(gCon)
                Case "WE"
                    ImportObj = New clsImportWE(gCon)
                Case "AV"
                    ImportObj = New clsImportAV(gCon)
                Case "JC"
                    ImportObj = New clsImportJC(gCon)
                Case "TC"
                    ImportObj = New clsImportTC(gCon)
                Case "CC"
                    ImportObj = New clsImportCC(gCon)
                Case "DM"
                    ImportObj = New clsImportDM(gCon)
                Case "YS"
                    ImportObj = New clsImportYS(gCon)
                Case "HS"
                    ImportObj = New clsImportHS(gCon)
                Case "HY"
                    ImportObj = New clsImportHY(gCon)
            End Select
        End If

        '更新
        Try
            '戻り値：　暫定で 0;ｽｷｯﾌﾟ ,1;処理完了 としておく
            ret = ImportObj.Add(byteBuff)
        Catch ex As Exception
            Dim msgBuff As String = "ＤＢ更新エラーが発生しました。更新処理を中止します。" & vbCrLf

            msgBuff &= "例外情報１ : " + ex.Message + vbCrLf
            msgBuff &= "例外情報２ : " + ex.StackTrace + vbCrLf
            msgBuff &= "ファイル名 : " + frmDataImport.DefInstance.strFileName + vbCrLf
            ' The raw bytes are decoded as code page 932 (Shift_JIS) so the failing record appears
            ' as text in the message, with trailing spaces trimmed.
            msgBuff &= "入力データ : " + System.Text.Encoding.GetEncoding(932).GetString(byteBuff).TrimEnd() + vbCrLf

            ' The original message and stack trace travel only as text, not as an inner exception.
            ' This throw also skips the strRecIDOld update, so a later record with the same ID
            ' builds a fresh handler.
            Throw New Exception(msgBuff)
        End Try

        '(今回のレコードが)dataspecをセットしたタイプとは別のタイプだった時！
        strRecIDOld = strRecIDCur

        ' Passes on the handler's value. The AV and BN handlers always return 1.
        Return ret
    End Function

End Class
