''' <summary>
''' Imports one record of type JV_H1 from a byte buffer into a parent table and five child tables
''' through one database connection. Add first reads the record header and asks the database,
''' through cmd01, whether the stored data is older or of a different data division; if not, the
''' buffer is skipped. Otherwise each child entry and then the parent go through the same steps. A
''' select command looks up the stored makeDate by key, and the result picks insert,
''' delete-then-insert, or no action. Every SQL text comes from `sql` and `clsSql`, and the
''' constructor prepares all 19 commands once. The SetInfo routines bind values into those commands
''' in the fixed order the SQL expects.
''' </summary>
Friend Class clsImportH1

    ''' <summary>
    ''' Connection passed to the constructor. Every command in this class is created from it, so
    ''' they all run on the same connection.
    ''' </summary>
    Dim con As System.Data.IDbConnection
    ''' <summary>
    ''' Reader shared by the class and used only inside CheckUpdateNeed. It is opened and closed
    ''' within that one call.
    ''' </summary>
    Dim dr As System.Data.IDataReader

    ''' <summary>
    ''' Must run before Add is called, because it creates and fills the shared commands that every
    ''' other method uses. The commands are Shared while this constructor is per instance, so each
    ''' new instance replaces the commands for all existing instances. The connection is only stored
    ''' here. It is not opened, so its state is up to the caller.
    ''' </summary>
    Sub New(ByRef cn As System.Data.IDbConnection)
        con = cn
        ' Nineteen commands are created, one per SQL statement, so each statement keeps its own
        ' text. Only its parameter list is rebuilt on each use.
        cmd01 = con.CreateCommand()
        cmd02 = con.CreateCommand()
        cmd03 = con.CreateCommand()
        cmd04 = con.CreateCommand()
        cmd05 = con.CreateCommand()
        cmd06 = con.CreateCommand()
        cmd07 = con.CreateCommand()
        cmd08 = con.CreateCommand()
        cmd09 = con.CreateCommand()
        cmd10 = con.CreateCommand()
        cmd11 = con.CreateCommand()
        cmd12 = con.CreateCommand()
        cmd13 = con.CreateCommand()
        cmd14 = con.CreateCommand()
        cmd15 = con.CreateCommand()
        cmd16 = con.CreateCommand()
        cmd17 = con.CreateCommand()
        cmd18 = con.CreateCommand()
        cmd19 = con.CreateCommand()
        ' cmd01 gets its SQL from clsSql rather than from `sql`. CheckUpdateNeed reads column 0 of
        ' its result as the data division and column 1 as the make date, so the statement must
        ' return them in that order.
        cmd01.CommandText = clsSql.getKubunSql("HYOSU")
        ' cmd02 to cmd07 are lookups for the parent and the five child tables. They are bound only
        ' with key parameters. Their first result column is compared with makeDate in the
        ' CheckExist functions.
        cmd02.CommandText = sql.selectHYOSU
        cmd03.CommandText = sql.selectHYOSU_TANPUKU
        cmd04.CommandText = sql.selectHYOSU_WAKU
        cmd05.CommandText = sql.selectHYOSU_UMARENWIDE
        cmd06.CommandText = sql.selectHYOSU_UMATAN
        cmd07.CommandText = sql.selectHYOSU_SANREN
        ' cmd08 to cmd13 are the inserts for the same six tables. Each is expected to affect
        ' exactly one row, and any other count throws.
        cmd08.CommandText = sql.insertHYOSU
        cmd09.CommandText = sql.insertHYOSU_TANPUKU
        cmd10.CommandText = sql.insertHYOSU_WAKU
        cmd11.CommandText = sql.insertHYOSU_UMARENWIDE
        cmd12.CommandText = sql.insertHYOSU_UMATAN
        cmd13.CommandText = sql.insertHYOSU_SANREN
        ' cmd14 to cmd19 are the deletes. They reuse the key binding of the matching lookup and
        ' are used only by the UpdateDB functions, which insert again right after the delete.
        cmd14.CommandText = sql.deleteHYOSU
        cmd15.CommandText = sql.deleteHYOSU_TANPUKU
        cmd16.CommandText = sql.deleteHYOSU_WAKU
        cmd17.CommandText = sql.deleteHYOSU_UMARENWIDE
        cmd18.CommandText = sql.deleteHYOSU_UMATAN
        cmd19.CommandText = sql.deleteHYOSU_SANREN
    End Sub


    ''' <summary>
    ''' Shared fields, so their values belong to the class rather than to an instance. Their order
    ''' mirrors the constructor: 01 header check, 02 to 07 lookups, 08 to 13 inserts, 14 to 19
    ''' deletes.
    ''' </summary>
    Public Shared cmd01 As System.Data.IDbCommand
    Public Shared cmd02 As System.Data.IDbCommand
    Public Shared cmd03 As System.Data.IDbCommand
    Public Shared cmd04 As System.Data.IDbCommand
    Public Shared cmd05 As System.Data.IDbCommand
    Public Shared cmd06 As System.Data.IDbCommand
    Public Shared cmd07 As System.Data.IDbCommand
    Public Shared cmd08 As System.Data.IDbCommand
    Public Shared cmd09 As System.Data.IDbCommand
    Public Shared cmd10 As System.Data.IDbCommand
    Public Shared cmd11 As System.Data.IDbCommand
    Public Shared cmd12 As System.Data.IDbCommand
    Public Shared cmd13 As System.Data.IDbCommand
    Public Shared cmd14 As System.Data.IDbCommand
    Public Shared cmd15 As System.Data.IDbCommand
    Public Shared cmd16 As System.Data.IDbCommand
    Public Shared cmd17 As System.Data.IDbCommand
    Public Shared cmd18 As System.Data.IDbCommand
    Public Shared cmd19 As System.Data.IDbCommand

    ''' <summary>
    ''' Counts processed child entries across all Add calls made on this instance. It drives the
    ''' periodic Application.DoEvents call, so the UI keeps responding during a long import.
    ''' </summary>
    Private count As Integer = 0


    ''' <summary>
    ''' Takes one raw record and returns 0 when the header check says nothing needs updating.
    ''' Otherwise it returns 1 for the parent plus the number of child entries processed. Child
    ''' entries are written before the parent. Any EveryDbException from an insert or delete stops
    ''' the loop and leaves the parent unwritten.
    ''' </summary>
    Function Add(ByRef bBuff() As Byte) As Integer

        Dim ii As Integer
        Dim myInfo As JVLink_Stluct.JV_H1
        Dim myKubunHead As JVLink_Stluct.KUBUN_HEAD
        Dim addCount As Integer = 0

        ' Only the header is parsed first, so a record that needs no update costs one query and no
        ' full parse.
        myKubunHead = New JVLink_Stluct.KUBUN_HEAD
        myKubunHead.SetData(bBuff)
        ' When the stored data is at least as new, the whole record, children included, is skipped
        ' and 0 is returned.
        If Not CheckUpdateNeed(myKubunHead) Then
            Return 0
        End If

        ' The same buffer is parsed again as the full record. That gives parentInfo and up to five
        ' child arrays, any of which may be Nothing.
        myInfo = New JVLink_Stluct.JV_H1
        myInfo.SetData(bBuff)
        ' A Nothing array is skipped entirely and adds nothing to the count. An empty array runs
        ' no loop and adds 0.
        If Not myInfo.childInfo1 Is Nothing Then
            For ii = 0 To myInfo.childInfo1.Length - 1
                AddChild1(myInfo.childInfo1(ii))
                count += 1
                ' count must exceed 100, so DoEvents runs on every 101st child entry and count
                ' restarts at 0. Because count is a field, the cycle carries over between Add
                ' calls. For example, 90 entries in one call and 20 in the next trigger DoEvents
                ' once, during the second call.
                If count > 100 Then
                    Application.DoEvents()
                    count = 0
                End If
            Next
            ' The whole array length is added, whether each AddChild1 call inserted, replaced or
            ' skipped its entry. The result counts entries seen, not rows written.
            addCount += myInfo.childInfo1.Length
        End If
        ' childInfo2 entries go through AddChild2 and the lookup, insert and delete commands for
        ' HYOSU_WAKU, using the same DoEvents counter.
        If Not myInfo.childInfo2 Is Nothing Then
            For ii = 0 To myInfo.childInfo2.Length - 1
                AddChild2(myInfo.childInfo2(ii))
                count += 1
                If count > 100 Then
                    Application.DoEvents()
                    count = 0
                End If
            Next
            addCount += myInfo.childInfo2.Length
        End If
        ' childInfo3 entries go through AddChild3, which uses the HYOSU_UMARENWIDE commands.
        If Not myInfo.childInfo3 Is Nothing Then
            For ii = 0 To myInfo.childInfo3.Length - 1
                AddChild3(myInfo.childInfo3(ii))
                count += 1
                If count > 100 Then
                    Application.DoEvents()
                    count = 0
                End If
            Next
            addCount += myInfo.childInfo3.Length
        End If
        ' childInfo4 entries go through AddChild4, which uses the HYOSU_UMATAN commands.
        If Not myInfo.childInfo4 Is Nothing Then
            For ii = 0 To myInfo.childInfo4.Length - 1
                AddChild4(myInfo.childInfo4(ii))
                count += 1
                If count > 100 Then
                    Application.DoEvents()
                    count = 0
                End If
            Next
            addCount += myInfo.childInfo4.Length
        End If
        ' childInfo5 entries go through AddChild5, which uses the HYOSU_SANREN commands.
        If Not myInfo.childInfo5 Is Nothing Then
            For ii = 0 To myInfo.childInfo5.Length - 1
                AddChild5(myInfo.childInfo5(ii))
                count += 1
                If count > 100 Then
                    Application.DoEvents()
                    count = 0
                End If
            Next
            addCount += myInfo.childInfo5.Length
        End If
        ' The parent is written only after every child loop has finished without throwing. Its
        ' Boolean result is not used.
        AddParent(myInfo.parentInfo)

        ' For example, with 18 entries in childInfo1, 8 in childInfo2 and the other arrays
        ' Nothing, the result is 1 + 26 = 27. The parent adds 1 even if AddParent decided to skip
        ' it.
        Add = 1 + addCount

    End Function

    ''' <summary>
    ''' Chooses among insert, delete-then-insert and no action for the parent row, based on
    ''' CheckExistParent. Returns True when something was written. The header check in Add has
    ''' already run, but this lookup compares makeDate again on its own terms.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.HYOSU) As Boolean

        Dim ret As Boolean = False
        ' 0 means no stored row, 1 means the stored row is older, equal or has a NULL date, and 2
        ' means the stored row is newer. Any other value would also fall through to no action.
        Dim ret2 As Integer = CheckExistParent(info)
        If ret2 = 0 Then
            'データがない場合は、登録
            InsertDBParent(info)
            ret = True
        ElseIf ret2 = 1 Then
            'データがある場合は、Update
            UpdateDBParent(info)
            ret = True
        Else
            '更新する必要なし
            ret = False
        End If
        ' Add ignores this result, so it is only visible to callers outside this class.
        AddParent = ret

    End Function

    ''' <summary>
    ''' Same three-way dispatch as AddParent, for one HYOSU_TANPUKU entry. Its key includes umaban
    ''' in addition to the race key.
    ''' </summary>
    Function AddChild1(ByRef info As JVLink_Stluct.HYOSU_TANPUKU) As Boolean

        Dim ret As Boolean = False
        Dim ret2 As Integer = CheckExistChild1(info)
        If ret2 = 0 Then
            InsertDBChild1(info)
            ret = True
        ElseIf ret2 = 1 Then
            UpdateDBChild1(info)
            ret = True
        Else
            '更新する必要なし
            ret = False
        End If
        AddChild1 = ret

    End Function

    ''' <summary>
    ''' Same dispatch for one HYOSU_WAKU entry. Its row is identified by the race key plus kumi.
    ''' </summary>
    Function AddChild2(ByRef info As JVLink_Stluct.HYOSU_WAKU) As Boolean

        Dim ret As Boolean = False
        Dim ret2 As Integer = CheckExistChild2(info)
        If ret2 = 0 Then
            InsertDBChild2(info)
            ret = True
        ElseIf ret2 = 1 Then
            UpdateDBChild2(info)
            ret = True
        Else
            '更新する必要なし
            ret = False
        End If
        AddChild2 = ret

    End Function

    ''' <summary>
    ''' Same dispatch for one HYOSU_UMARENWIDE entry. The kumi used as key is bound with width 4
    ''' here.
    ''' </summary>
    Function AddChild3(ByRef info As JVLink_Stluct.HYOSU_UMARENWIDE) As Boolean

        Dim ret As Boolean = False
        Dim ret2 As Integer = CheckExistChild3(info)
        If ret2 = 0 Then
            InsertDBChild3(info)
            ret = True
        ElseIf ret2 = 1 Then
            UpdateDBChild3(info)
            ret = True
        Else
            '更新する必要なし
            ret = False
        End If
        AddChild3 = ret

    End Function

    ''' <summary>
    ''' Same dispatch for one HYOSU_UMATAN entry, keyed by the race key plus a width-4 kumi.
    ''' </summary>
    Function AddChild4(ByRef info As JVLink_Stluct.HYOSU_UMATAN) As Boolean

        Dim ret As Boolean = False
        Dim ret2 As Integer = CheckExistChild4(info)
        If ret2 = 0 Then
            InsertDBChild4(info)
            ret = True
        ElseIf ret2 = 1 Then
            UpdateDBChild4(info)
            ret = True
        Else
            '更新する必要なし
            ret = False
        End If
        AddChild4 = ret

    End Function

    ''' <summary>
    ''' Same dispatch for one HYOSU_SANREN entry, keyed by the race key plus a width-6 kumi.
    ''' </summary>
    Function AddChild5(ByRef info As JVLink_Stluct.HYOSU_SANREN) As Boolean

        Dim ret As Boolean = False
        Dim ret2 As Integer = CheckExistChild5(info)
        If ret2 = 0 Then
            InsertDBChild5(info)
            ret = True
        ElseIf ret2 = 1 Then
            UpdateDBChild5(info)
            ret = True
        Else
            '更新する必要なし
            ret = False
        End If
        AddChild5 = ret

    End Function

    ''' <summary>
    ''' Decides whether a record is worth importing by comparing its header with the stored make
    ''' date and data division. It returns True when no row is stored, when the incoming makeDate is
    ''' later, or when the dates are equal but the data division differs.
    ''' </summary>
    Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD) As Boolean

        ' cmd01 is shared and reused on every call, so the previous call's parameters must be
        ' removed before new ones are added. Otherwise the list would keep growing.
        cmd01.Parameters.Clear()
        ' The header's key fields are bound with paramHYOSU indices 3 to 8, the same names and
        ' order SetInfoParentKey uses for the parent table. Only makeDate and dataKubun are
        ' absent, because those are what the query returns.
        cmd01.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(3), _
                          info.year, _
                          4))
        cmd01.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(4), _
                          info.monthDay, _
                          4))
        cmd01.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(5), _
                          info.jyoCD, _
                          2))
        cmd01.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(6), _
                          info.kaiji, _
                          2))
        cmd01.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(7), _
                          info.nichiji, _
                          2))
        cmd01.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(8), _
                          info.raceNum, _
                          2))

        Dim dataKubun As String
        Dim makeDate As String

        ' The reader is kept in the field dr. Nothing else in this class opens a reader, so it is
        ' closed again before the function returns on the normal path.
        dr = cmd01.ExecuteReader()

        ' Only the first row is read. If the statement returned several rows, the rest would be
        ' ignored.
        If dr.Read() Then
            dataKubun = dr.Item(0).ToString
            makeDate = dr.Item(1).ToString
            ' Both dates are compared as strings, so the order is lexical. For two digit strings
            ' of the same length this equals numeric order. For example, "00000121" > "00000120"
            ' is True, so the record is imported.
            If info.makeDate > makeDate Then
                CheckUpdateNeed = True
            ElseIf info.makeDate = makeDate Then
                If info.dataKubun = dataKubun Then
                    CheckUpdateNeed = False
                Else
                    CheckUpdateNeed = True
                End If
            Else
                ' An incoming makeDate earlier than the stored one never replaces the stored data,
                ' whatever the division.
                CheckUpdateNeed = False
            End If
        Else
            ' No stored row means the record is new, so it is always imported.
            CheckUpdateNeed = True
        End If
        ' The reader is closed before any other command runs on the connection. Many providers
        ' allow only one open reader per connection, and the lookups that follow run on the same
        ' one.
        dr.Close()

    End Function
#Region "レコードの存在チェック"
    '************************************************************
    'レコードの存在チェック用関数
    'return      0 ：新規レコードである
    '            1 ：レコードは古く更新が必要である
    '            2 ：レコードは新しい。データダウン中に更新があった
    '************************************************************
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.HYOSU) As Integer

        ' Holds the raw ExecuteScalar result, which can be Nothing, DBNull or a value, so it is
        ' typed Object until the checks below narrow it.
        Dim tmp As Object
        Dim tmpstr As String

        ' cmd02 is shared, so its parameters from the previous lookup are cleared before the key
        ' is bound again.
        cmd02.Parameters.Clear()
        SetInfoParentKey(cmd02, info)
        ' ExecuteScalar yields only the first column of the first row. The SELECT for cmd02 must
        ' therefore return the stored make date as its first column.
        tmp = cmd02.ExecuteScalar()
        ' "No row" (Nothing) is reported as a new record, 0, which leads to a plain insert. A NULL
        ' column gives 1, so that row is replaced.
        If tmp Is Nothing Then
            CheckExistParent = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            CheckExistParent = 1
        Else
            ' CType turns the stored value into text so it can be compared with the incoming
            ' makeDate string.
            tmpstr = CType(tmp, String)
            ' An equal date counts as older and leads to delete-then-insert. For example, stored
            ' "00000120" against incoming "00000120" gives 1, while stored "00000121" gives 2 and
            ' the row is kept. CheckUpdateNeed, by contrast, skips equal dates when the division
            ' also matches.
            If tmpstr <= info.makeDate Then
                CheckExistParent = 1
            Else
                CheckExistParent = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Same lookup and decision as CheckExistParent, run through cmd03 with the HYOSU_TANPUKU key,
    ''' which includes umaban.
    ''' </summary>
    Private Function CheckExistChild1(ByRef info As JVLink_Stluct.HYOSU_TANPUKU) As Integer

        Dim tmp As Object
        Dim tmpstr As String

        cmd03.Parameters.Clear()
        ' The key binding skips paramHYOSU_TANPUKU index 0 (makeDate), so the lookup matches on
        ' race key and umaban alone, whatever date is stored.
        SetInfoChildKey1(cmd03, info)
        tmp = cmd03.ExecuteScalar()
        If tmp Is Nothing Then
            CheckExistChild1 = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            CheckExistChild1 = 1
        Else
            tmpstr = CType(tmp, String)
            If tmpstr <= info.makeDate Then
                CheckExistChild1 = 1
            Else
                CheckExistChild1 = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Same lookup for a HYOSU_WAKU entry through cmd04. The entry's own makeDate is compared with
    ''' the stored one.
    ''' </summary>
    Private Function CheckExistChild2(ByRef info As JVLink_Stluct.HYOSU_WAKU) As Integer

        Dim tmp As Object
        Dim tmpstr As String

        cmd04.Parameters.Clear()
        SetInfoChildKey2(cmd04, info)
        tmp = cmd04.ExecuteScalar()
        If tmp Is Nothing Then
            CheckExistChild2 = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            CheckExistChild2 = 1
        Else
            tmpstr = CType(tmp, String)
            If tmpstr <= info.makeDate Then
                CheckExistChild2 = 1
            Else
                CheckExistChild2 = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Same lookup for a HYOSU_UMARENWIDE entry through cmd05, keyed by race key and kumi.
    ''' </summary>
    Private Function CheckExistChild3(ByRef info As JVLink_Stluct.HYOSU_UMARENWIDE) As Integer

        Dim tmp As Object
        Dim tmpstr As String

        cmd05.Parameters.Clear()
        SetInfoChildKey3(cmd05, info)
        tmp = cmd05.ExecuteScalar()
        If tmp Is Nothing Then
            CheckExistChild3 = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            CheckExistChild3 = 1
        Else
            tmpstr = CType(tmp, String)
            If tmpstr <= info.makeDate Then
                CheckExistChild3 = 1
            Else
                CheckExistChild3 = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Same lookup for a HYOSU_UMATAN entry through cmd06.
    ''' </summary>
    Private Function CheckExistChild4(ByRef info As JVLink_Stluct.HYOSU_UMATAN) As Integer

        Dim tmp As Object
        Dim tmpstr As String

        cmd06.Parameters.Clear()
        SetInfoChildKey4(cmd06, info)
        tmp = cmd06.ExecuteScalar()
        If tmp Is Nothing Then
            CheckExistChild4 = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            CheckExistChild4 = 1
        Else
            tmpstr = CType(tmp, String)
            If tmpstr <= info.makeDate Then
                CheckExistChild4 = 1
            Else
                CheckExistChild4 = 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Same lookup for a HYOSU_SANREN entry through cmd07, the last of the five child tables.
    ''' </summary>
    Private Function CheckExistChild5(ByRef info As JVLink_Stluct.HYOSU_SANREN) As Integer

        Dim tmp As Object
        Dim tmpstr As String

        cmd07.Parameters.Clear()
        SetInfoChildKey5(cmd07, info)
        tmp = cmd07.ExecuteScalar()
        If tmp Is Nothing Then
            CheckExistChild5 = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            CheckExistChild5 = 1
        Else
            tmpstr = CType(tmp, String)
            If tmpstr <= info.makeDate Then
                CheckExistChild5 = 1
            Else
                CheckExistChild5 = 2
            End If
        End If

    End Function
#End Region
#Region "DBへのデータ登録処理"
    '************************************************************
    'レコード追加用関数群
    '************************************************************
    Function InsertDBParent(ByRef info As JVLink_Stluct.HYOSU) As Boolean

        ' Binds all parent fields into cmd08 and runs it once. Callers in this class ignore the
        ' Boolean result and rely on the exception to report failure.
        Dim intRet As Integer

        cmd08.Parameters.Clear()
        SetInfoParent(cmd08, info)
        ' ExecuteNonQuery returns the affected row count. A plain INSERT of one row should return
        ' exactly 1.
        intRet = cmd08.ExecuteNonQuery()
        ' Zero rows, or more than one, both count as failure. The exception stops Add and
        ' everything after this call for the current record.
        If intRet <> 1 Then
            'Insert件数が１件でなかったらエラー終了
            Dim msg As String = "HYOSUデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        Else
            '成功
        End If

    End Function

    ''' <summary>
    ''' Inserts one HYOSU_TANPUKU row through cmd09. It is called directly for a new entry and from
    ''' UpdateDBChild1 after its delete.
    ''' </summary>
    Function InsertDBChild1(ByRef info As JVLink_Stluct.HYOSU_TANPUKU) As Boolean

        Dim intRet As Integer

        cmd09.Parameters.Clear()
        ' SetInfoChild1 binds makeDate first and the key fields after it, matching the column
        ' order of the insert statement.
        SetInfoChild1(cmd09, info)
        intRet = cmd09.ExecuteNonQuery()
        If intRet <> 1 Then
            'Insert件数が１件でなかったらエラー終了
            Dim msg As String = "HYOSU_TANPUKUデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        Else
            '成功
        End If

    End Function

    ''' <summary>
    ''' Inserts one HYOSU_WAKU row through cmd10, with the same one-row rule.
    ''' </summary>
    Function InsertDBChild2(ByRef info As JVLink_Stluct.HYOSU_WAKU) As Boolean

        Dim intRet As Integer

        cmd10.Parameters.Clear()
        SetInfoChild2(cmd10, info)
        intRet = cmd10.ExecuteNonQuery()
        If intRet <> 1 Then
            'Insert件数が１件でなかったらエラー終了
            Dim msg As String = "HYOSU_WAKUデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        Else
            '成功
        End If

    End Function

    ''' <summary>
    ''' Inserts one HYOSU_UMARENWIDE row through cmd11. Both value pairs bound by SetInfoChild3 go
    ''' into the same row.
    ''' </summary>
    Function InsertDBChild3(ByRef info As JVLink_Stluct.HYOSU_UMARENWIDE) As Boolean

        Dim intRet As Integer

        cmd11.Parameters.Clear()
        SetInfoChild3(cmd11, info)
        intRet = cmd11.ExecuteNonQuery()
        If intRet <> 1 Then
            'Insert件数が１件でなかったらエラー終了
            Dim msg As String = "HYOSU_UMARENWIDEデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        Else
            '成功
        End If

    End Function

    ''' <summary>
    ''' Inserts one HYOSU_UMATAN row through cmd12.
    ''' </summary>
    Function InsertDBChild4(ByRef info As JVLink_Stluct.HYOSU_UMATAN) As Boolean

        Dim intRet As Integer

        cmd12.Parameters.Clear()
        SetInfoChild4(cmd12, info)
        intRet = cmd12.ExecuteNonQuery()
        If intRet <> 1 Then
            'Insert件数が１件でなかったらエラー終了
            Dim msg As String = "HYOSU_UMATANデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        Else
            '成功
        End If

    End Function

    ''' <summary>
    ''' Inserts one HYOSU_SANREN row through cmd13. Its failure message names that table, so the
    ''' exception shows which of the six inserts failed.
    ''' </summary>
    Function InsertDBChild5(ByRef info As JVLink_Stluct.HYOSU_SANREN) As Boolean

        Dim intRet As Integer

        cmd13.Parameters.Clear()
        SetInfoChild5(cmd13, info)
        intRet = cmd13.ExecuteNonQuery()
        If intRet <> 1 Then
            'Insert件数が１件でなかったらエラー終了
            Dim msg As String = "HYOSU_SANRENデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        Else
            '成功
        End If

    End Function
#End Region
#Region "DBへのデータ更新処理"
    '************************************************************
    'レコード更新用関数群
    '************************************************************
    Function UpdateDBParent(ByRef info As JVLink_Stluct.HYOSU) As Boolean

        ' Replaces an existing parent row by deleting it by key and then inserting the new values.
        ' No UPDATE statement is used, so every column is rewritten from info.
        Dim intRet As Integer

        'キー情報設定
        cmd14.Parameters.Clear()
        ' The delete is bound with the same six key fields as the lookup, so it targets the same
        ' row that CheckExistParent found.
        SetInfoParentKey(cmd14, info)
        ' The delete must remove exactly one row. If the key matched several rows, or none because
        ' the row vanished after the lookup, the method throws.
        intRet = cmd14.ExecuteNonQuery()
        ' On failure nothing is inserted, so the existing row stays as it was.
        If intRet <> 1 Then
            'DELETEはリトライの可能性もあるのでMessageBoxは出さない
            Dim msg As String = "HYOSUデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        Else
            ' The insert runs only after a successful delete. It can throw on its own, in which
            ' case the delete has already been carried out.
            InsertDBParent(info)
        End If

    End Function

    ''' <summary>
    ''' Delete-then-insert for one HYOSU_TANPUKU entry through cmd15 and then cmd09. It is chosen
    ''' when CheckExistChild1 returns 1.
    ''' </summary>
    Function UpdateDBChild1(ByRef info As JVLink_Stluct.HYOSU_TANPUKU) As Boolean

        Dim intRet As Integer

        'キー情報設定
        cmd15.Parameters.Clear()
        ' The key from SetInfoChildKey1 is race key plus umaban, so only that one entry's row is
        ' deleted, not the whole race.
        SetInfoChildKey1(cmd15, info)
        intRet = cmd15.ExecuteNonQuery()
        If intRet <> 1 Then
            'DELETEはリトライの可能性もあるのでMessageBoxは出さない
            Dim msg As String = "HYOSU_TANPUKUデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        Else
            InsertDBChild1(info)
        End If

    End Function

    ''' <summary>
    ''' Delete-then-insert for one HYOSU_WAKU entry through cmd16 and then cmd10.
    ''' </summary>
    Function UpdateDBChild2(ByRef info As JVLink_Stluct.HYOSU_WAKU) As Boolean

        Dim intRet As Integer

        'キー情報設定
        cmd16.Parameters.Clear()
        ' Deletes by race key plus kumi, the same key CheckExistChild2 used to find the row.
        SetInfoChildKey2(cmd16, info)
        intRet = cmd16.ExecuteNonQuery()
        If intRet <> 1 Then
            'DELETEはリトライの可能性もあるのでMessageBoxは出さない
            Dim msg As String = "HYOSU_WAKUデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        Else
            InsertDBChild2(info)
        End If

    End Function

    ''' <summary>
    ''' Delete-then-insert for one HYOSU_UMARENWIDE entry through cmd17 and then cmd11.
    ''' </summary>
    Function UpdateDBChild3(ByRef info As JVLink_Stluct.HYOSU_UMARENWIDE) As Boolean

        Dim intRet As Integer

        'キー情報設定
        cmd17.Parameters.Clear()
        SetInfoChildKey3(cmd17, info)
        intRet = cmd17.ExecuteNonQuery()
        If intRet <> 1 Then
            'DELETEはリトライの可能性もあるのでMessageBoxは出さない
            Dim msg As String = "HYOSU_UMARENWIDEデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        Else
            InsertDBChild3(info)
        End If

    End Function

    ''' <summary>
    ''' Delete-then-insert for one HYOSU_UMATAN entry through cmd18 and then cmd12.
    ''' </summary>
    Function UpdateDBChild4(ByRef info As JVLink_Stluct.HYOSU_UMATAN) As Boolean

        Dim intRet As Integer

        'キー情報設定
        cmd18.Parameters.Clear()
        SetInfoChildKey4(cmd18, info)
        intRet = cmd18.ExecuteNonQuery()
        If intRet <> 1 Then
            'DELETEはリトライの可能性もあるのでMessageBoxは出さない
            Dim msg As String = "HYOSU_UMATANデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        Else
            InsertDBChild4(info)
        End If

    End Function

    ''' <summary>
    ''' Delete-then-insert for one HYOSU_SANREN entry through cmd19 and then cmd13. This is the last
    ''' of the six replace paths.
    ''' </summary>
    Function UpdateDBChild5(ByRef info As JVLink_Stluct.HYOSU_SANREN) As Boolean

        Dim intRet As Integer

        'キー情報設定
        cmd19.Parameters.Clear()
        SetInfoChildKey5(cmd19, info)
        intRet = cmd19.ExecuteNonQuery()
        If intRet <> 1 Then
            'DELETEはリトライの可能性もあるのでMessageBoxは出さない
            Dim msg As String = "HYOSU_SANRENデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        Else
            InsertDBChild5(info)
        End If

    End Function
#End Region
#Region "DbParameter設定処理"
    '************************************************************
    'レコード追加・更新用パラメータ設定関数群
    'パラメータ配列はSQLステートメント内のVALUE句で指定したパラメータと同順であること
    '************************************************************
    Sub SetInfoParent(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU)
        ' Binds 77 parameters, paramHYOSU indices 0 to 76, in ascending order. A parameter added
        ' to or removed from the insert statement must be added here at the same position, or
        ' every later value moves to the wrong column.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(0), _
                          info.recordSpec, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(1), _
                          info.dataKubun, _
                          1))
        ' makeDate is bound with the number 8 and dataKubun with 1. These are the same two fields
        ' CheckUpdateNeed and CheckExistParent compare before a row is written.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(2), _
                          info.makeDate, _
                          8))
        ' Indices 3 to 8 are the race key, with 4 given for year and monthDay and 2 for the rest.
        ' SetInfoParentKey repeats them with the same indices, so insert, lookup and delete agree
        ' on the key.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(3), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(4), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(5), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(6), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(7), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(8), _
                          info.raceNum, _
                          2))
        ' torokuTosu and syussoTosu occupy indices 9 and 10, between the key and the flag fields.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(9), _
                          info.torokuTosu, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(10), _
                          info.syussoTosu, _
                          2))
        ' hatubaiFlag1 to hatubaiFlag7 occupy indices 11 to 17, each bound with 1.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(11), _
                          info.hatubaiFlag1, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(12), _
                          info.hatubaiFlag2, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(13), _
                          info.hatubaiFlag3, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(14), _
                          info.hatubaiFlag4, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(15), _
                          info.hatubaiFlag5, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(16), _
                          info.hatubaiFlag6, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(17), _
                          info.hatubaiFlag7, _
                          1))
        ' fukuChakuBaraiKey sits alone at index 18, just before the henkanUma block.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(18), _
                          info.fukuChakuBaraiKey, _
                          1))
        ' henkanUma1 to henkanUma28 take indices 19 to 46. Index = 18 + n, so henkanUma10 is at
        ' 28.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(19), _
                          info.henkanUma1, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(20), _
                          info.henkanUma2, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(21), _
                          info.henkanUma3, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(22), _
                          info.henkanUma4, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(23), _
                          info.henkanUma5, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(24), _
                          info.henkanUma6, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(25), _
                          info.henkanUma7, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(26), _
                          info.henkanUma8, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(27), _
                          info.henkanUma9, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(28), _
                          info.henkanUma10, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(29), _
                          info.henkanUma11, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(30), _
                          info.henkanUma12, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(31), _
                          info.henkanUma13, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(32), _
                          info.henkanUma14, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(33), _
                          info.henkanUma15, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(34), _
                          info.henkanUma16, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(35), _
                          info.henkanUma17, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(36), _
                          info.henkanUma18, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(37), _
                          info.henkanUma19, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(38), _
                          info.henkanUma20, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(39), _
                          info.henkanUma21, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(40), _
                          info.henkanUma22, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(41), _
                          info.henkanUma23, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(42), _
                          info.henkanUma24, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(43), _
                          info.henkanUma25, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(44), _
                          info.henkanUma26, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(45), _
                          info.henkanUma27, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(46), _
                          info.henkanUma28, _
                          1))
        ' henkanWaku1 to henkanWaku8 take indices 47 to 54. Index = 46 + n.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(47), _
                          info.henkanWaku1, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(48), _
                          info.henkanWaku2, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(49), _
                          info.henkanWaku3, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(50), _
                          info.henkanWaku4, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(51), _
                          info.henkanWaku5, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(52), _
                          info.henkanWaku6, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(53), _
                          info.henkanWaku7, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(54), _
                          info.henkanWaku8, _
                          1))
        ' henkanDoWaku1 to henkanDoWaku8 take indices 55 to 62. Index = 54 + n.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(55), _
                          info.henkanDoWaku1, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(56), _
                          info.henkanDoWaku2, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(57), _
                          info.henkanDoWaku3, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(58), _
                          info.henkanDoWaku4, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(59), _
                          info.henkanDoWaku5, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(60), _
                          info.henkanDoWaku6, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(61), _
                          info.henkanDoWaku7, _
                          1))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(62), _
                          info.henkanDoWaku8, _
                          1))
        ' hyoTotal1 to hyoTotal14 take indices 63 to 76, each bound with 11. Index = 62 + n, so
        ' hyoTotal14 is the final parameter at 76.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(63), _
                          info.hyoTotal1, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(64), _
                          info.hyoTotal2, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(65), _
                          info.hyoTotal3, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(66), _
                          info.hyoTotal4, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(67), _
                          info.hyoTotal5, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(68), _
                          info.hyoTotal6, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(69), _
                          info.hyoTotal7, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(70), _
                          info.hyoTotal8, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(71), _
                          info.hyoTotal9, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(72), _
                          info.hyoTotal10, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(73), _
                          info.hyoTotal11, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(74), _
                          info.hyoTotal12, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(75), _
                          info.hyoTotal13, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(76), _
                          info.hyoTotal14, _
                          11))
    End Sub
    ''' <summary>
    ''' Binds only the six race-key fields, paramHYOSU indices 3 to 8. It serves both the parent
    ''' lookup (cmd02) and the parent delete (cmd14), so both statements must use these parameters
    ''' in this order.
    ''' </summary>
    Sub SetInfoParentKey(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(3), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(4), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(5), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(6), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(7), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU(8), _
                          info.raceNum, _
                          2))
    End Sub

    ''' <summary>
    ''' Binds the 12 HYOSU_TANPUKU values, paramHYOSU_TANPUKU indices 0 to 11. Index 0 is makeDate,
    ''' 1 to 6 are the race key, 7 is umaban, and 8 to 11 are the value pairs.
    ''' </summary>
    Sub SetInfoChild1(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_TANPUKU)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(0), _
                          info.makeDate, _
                          8))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(6), _
                          info.raceNum, _
                          2))
        ' umaban at index 7 is part of the row key. SetInfoChildKey1 binds it too, so lookup and
        ' delete find one entry per umaban.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(7), _
                          info.umaban, _
                          2))
        ' tanHyo and fukuHyo are bound with 11, and their tanNinki and fukuNinki partners with 2.
        ' Each amount is followed by its rank.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(8), _
                          info.tanHyo, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(9), _
                          info.tanNinki, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(10), _
                          info.fukuHyo, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(11), _
                          info.fukuNinki, _
                          2))
    End Sub
    ''' <summary>
    ''' Binds indices 1 to 7 of paramHYOSU_TANPUKU, skipping makeDate at 0. It is used by the lookup
    ''' cmd03 and the delete cmd15.
    ''' </summary>
    Sub SetInfoChildKey1(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_TANPUKU)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(6), _
                          info.raceNum, _
                          2))
        ' umaban closes the key. Leaving it out would make the delete match every entry of the
        ' race, and the one-row check would then throw.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_TANPUKU(7), _
                          info.umaban, _
                          2))
    End Sub

    ''' <summary>
    ''' Binds the 10 HYOSU_WAKU values, indices 0 to 9. makeDate comes first, then the race key,
    ''' kumi, hyo and ninki.
    ''' </summary>
    Sub SetInfoChild2(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_WAKU)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(0), _
                          info.makeDate, _
                          8))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(6), _
                          info.raceNum, _
                          2))
        ' kumi is bound with 2 here, less than the 4 used for the other combination tables.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(7), _
                          info.kumi, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(8), _
                          info.hyo, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(9), _
                          info.ninki, _
                          2))
    End Sub
    ''' <summary>
    ''' Key-only binding for HYOSU_WAKU, indices 1 to 7. It is shared by lookup cmd04 and delete
    ''' cmd16.
    ''' </summary>
    Sub SetInfoChildKey2(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_WAKU)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(6), _
                          info.raceNum, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_WAKU(7), _
                          info.kumi, _
                          2))
    End Sub

    ''' <summary>
    ''' Binds the 12 HYOSU_UMARENWIDE values, indices 0 to 11. Two amount-and-rank pairs follow the
    ''' key: umaren at 8 and 9, and wide at 10 and 11.
    ''' </summary>
    Sub SetInfoChild3(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_UMARENWIDE)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(0), _
                          info.makeDate, _
                          8))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(6), _
                          info.raceNum, _
                          2))
        ' kumi is bound with 4 here and in SetInfoChildKey3. Both must change together, or the
        ' lookup and delete would bind the key differently from the insert.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(7), _
                          info.kumi, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(8), _
                          info.umarenHyo, _
                          11))
        ' The rank fields in this table are bound with 3, while the amounts keep 11.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(9), _
                          info.umarenNinki, _
                          3))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(10), _
                          info.wideHyo, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(11), _
                          info.wideNinki, _
                          3))
    End Sub
    ''' <summary>
    ''' Key-only binding for HYOSU_UMARENWIDE, indices 1 to 7, used by lookup cmd05 and delete
    ''' cmd17.
    ''' </summary>
    Sub SetInfoChildKey3(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_UMARENWIDE)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(6), _
                          info.raceNum, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMARENWIDE(7), _
                          info.kumi, _
                          4))
    End Sub

    ''' <summary>
    ''' Binds the 10 HYOSU_UMATAN values, indices 0 to 9. The layout is the same as the WAKU setter,
    ''' but kumi uses 4 and ninki uses 3.
    ''' </summary>
    Sub SetInfoChild4(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_UMATAN)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(0), _
                          info.makeDate, _
                          8))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(6), _
                          info.raceNum, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(7), _
                          info.kumi, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(8), _
                          info.hyo, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(9), _
                          info.ninki, _
                          3))
    End Sub
    ''' <summary>
    ''' Key-only binding for HYOSU_UMATAN, indices 1 to 7, used by lookup cmd06 and delete cmd18.
    ''' </summary>
    Sub SetInfoChildKey4(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_UMATAN)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(6), _
                          info.raceNum, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_UMATAN(7), _
                          info.kumi, _
                          4))
    End Sub

    ''' <summary>
    ''' Binds the 10 HYOSU_SANREN values, indices 0 to 9. makeDate comes first, then the race key,
    ''' kumi, hyo and ninki.
    ''' </summary>
    Sub SetInfoChild5(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_SANREN)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(0), _
                          info.makeDate, _
                          8))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(6), _
                          info.raceNum, _
                          2))
        ' kumi is bound with 6, the largest of the combination keys, and SetInfoChildKey5 uses the
        ' same number.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(7), _
                          info.kumi, _
                          6))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(8), _
                          info.hyo, _
                          11))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(9), _
                          info.ninki, _
                          3))
    End Sub
    ''' <summary>
    ''' Key-only binding for HYOSU_SANREN, indices 1 to 7, used by lookup cmd07 and delete cmd19.
    ''' makeDate is left out as in every key setter.
    ''' </summary>
    Sub SetInfoChildKey5(ByRef cmd As System.Data.IDbCommand, ByRef info As JVLink_Stluct.HYOSU_SANREN)
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(1), _
                          info.year, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(2), _
                          info.monthDay, _
                          4))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(3), _
                          info.jyoCD, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(4), _
                          info.kaiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(5), _
                          info.nichiji, _
                          2))
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(6), _
                          info.raceNum, _
                          2))
        ' kumi is the last key part. Together with the six race fields it identifies one
        ' HYOSU_SANREN row, the row the delete before a reinsert expects to match.
        cmd.Parameters.Add( _
                    EveryDbParameter.create( _
                          sql.paramHYOSU_SANREN(7), _
                          info.kumi, _
                          6))
    End Sub
#End Region

End Class
