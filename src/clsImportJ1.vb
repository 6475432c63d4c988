''' <summary>
''' Imports one binary odds record into three tables: a head row plus two lists of child rows. Add
''' first decodes only the key part of the buffer and asks CheckUpdateNeed whether the stored head
''' is older; if not, the whole record is skipped. Otherwise the full record is decoded, and each
''' child row and then the head go through an Add* method. Each Add* method calls a CheckExist*
''' lookup and then either inserts the row or replaces it by deleting it by key and inserting it
''' again. The ten shared commands are reused on every call, so their parameter lists are cleared
''' before each execution.
''' </summary>
Friend Class clsImportJ1

    ''' <summary>
    ''' Kept from the constructor, which creates all ten commands from it; statements run only
    ''' through those commands.
    ''' </summary>
    Private con As IDbConnection
    ''' <summary>
    ''' Set and read only inside CheckUpdateNeed, which closes it at its end.
    ''' </summary>
    Private dr As IDataReader
    Private count As Integer = 0

    'SELECT
    Public Shared cmd01 As IDbCommand
    Public Shared cmd02 As IDbCommand
    Public Shared cmd03 As IDbCommand
    Public Shared cmd04 As IDbCommand
    'Insert
    Public Shared cmd05 As IDbCommand
    Public Shared cmd06 As IDbCommand
    Public Shared cmd07 As IDbCommand
    'Delete
    Public Shared cmd08 As IDbCommand
    Public Shared cmd09 As IDbCommand
    Public Shared cmd10 As IDbCommand

    ''' <summary>
    ''' Must run before any other member, since every method executes one of the shared commands
    ''' built here.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)

        con = cn
        'コマンドオブジェクト生成
        cmd01 = con.CreateCommand
        cmd02 = con.CreateCommand
        cmd03 = con.CreateCommand
        cmd04 = con.CreateCommand
        cmd05 = con.CreateCommand
        cmd06 = con.CreateCommand
        cmd07 = con.CreateCommand
        cmd08 = con.CreateCommand
        cmd09 = con.CreateCommand
        cmd10 = con.CreateCommand

        'フォーマット
        cmd01.CommandText = clsSql.getKubunJikeiSql("JODDS_TANPUKUWAKU_HEAD")
        cmd02.CommandText = sql.selectJODDS_TANPUKUWAKU_HEAD
        cmd03.CommandText = sql.selectJODDS_TANPUKU
        cmd04.CommandText = sql.selectJODDS_WAKU
        cmd05.CommandText = sql.insertJODDS_TANPUKUWAKU_HEAD

        cmd06.CommandText = sql.insertJODDS_TANPUKU
        cmd07.CommandText = sql.insertJODDS_WAKU
        cmd08.CommandText = sql.deleteJODDS_TANPUKUWAKU_HEAD
        cmd09.CommandText = sql.deleteJODDS_TANPUKU
        cmd10.CommandText = sql.deleteJODDS_WAKU
    End Sub

    Public Function Add(ByRef bBuff() As Byte) As Integer
        Dim JV_J1 As JVLink_Stluct.JV_J1
        Dim info As JVLink_Stluct.KUBUN_HEAD_JIKEI
        'キー情報
        info = New JVLink_Stluct.KUBUN_HEAD_JIKEI
        ' Only the key portion is decoded here; the full JV_J1 decode below runs only when an
        ' update is needed.
        info.SetData(bBuff)
        If Not CheckUpdateNeed(info) Then
            Return 0
        Else
            JV_J1 = New JVLink_Stluct.JV_J1
            JV_J1.SetData(bBuff)
            Dim i As Integer
            ' Children are written before the head. A failed insert or delete in any child throws
            ' out of Add before the head row is touched, and rows already written in this call are
            ' not undone here.
            For i = 0 To JV_J1.childInfo1.Length - 1
                AddChild1(JV_J1.childInfo1(i))
            Next
            For i = 0 To JV_J1.childInfo2.Length - 1
                AddChild2(JV_J1.childInfo2(i))
            Next
            AddParent(JV_J1.parentInfo)
            ' Counts every row handed to the Add* methods, whether it was written or left as is.
            ' With 18 entries in childInfo1 and 8 in childInfo2 this gives 1 + 18 + 8 = 27; a
            ' skipped record returns 0.
            Return 1 + JV_J1.childInfo1.Length + JV_J1.childInfo2.Length

        End If

    End Function

    ''' <summary>
    ''' Returns True when the head was inserted or replaced. Returns False when the stored makeDate
    ''' is newer than the record's, and then nothing is written.
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.JODDS_TANPUKUWAKU_HEAD) As Boolean

        Dim ret As Boolean = False
        Dim chkRet As Integer

        chkRet = CheckExistParent(info)
        If chkRet = 0 Then
            Call InsertDBParent(info)
            ret = True
        ElseIf chkRet = 1 Then
            Call UpdateDBParent(info)
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Same insert-or-replace decision as AddParent, applied to one TANPUKU row.
    ''' </summary>
    Public Function AddChild1(ByRef info As JVLink_Stluct.JODDS_TANPUKU) As Boolean

        Dim ret As Boolean = False
        Dim chkRet As Integer

        chkRet = CheckExistChild1(info)
        If chkRet = 0 Then
            Call InsertDBChild1(info)
            ret = True
        ElseIf chkRet = 1 Then
            Call UpdateDBChild1(info)
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Same insert-or-replace decision as AddParent, applied to one WAKU row.
    ''' </summary>
    Public Function AddChild2(ByRef info As JVLink_Stluct.JODDS_WAKU) As Boolean

        Dim ret As Boolean = False
        Dim chkRet As Integer

        chkRet = CheckExistChild2(info)
        If chkRet = 0 Then
            Call InsertDBChild2(info)
            ret = True
        ElseIf chkRet = 1 Then
            Call UpdateDBChild2(info)
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function

    ''' <summary>
    ''' True when no row matches the key or the record's makeDate is strictly greater than the
    ''' stored one. An equal makeDate gives False, so a record identical in makeDate to what is
    ''' stored is skipped as a whole.
    ''' </summary>
    Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD_JIKEI) As Boolean

        cmd01.Parameters.Clear()
        ' Binds year through happyoTime (indices 3 to 9) only; recordSpec, dataKubun and makeDate
        ' are left out, so a stored row matches whatever its makeDate.
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(3), info.year, 4))
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(4), info.monthDay, 4))
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(5), info.jyoCD, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(6), info.kaiji, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(7), info.nichiji, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(8), info.raceNum, 2))
        cmd01.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(9), info.happyoTime, 8))
        dr = cmd01.ExecuteReader
        ' Only the first returned row is read; any further rows are ignored.
        If dr.Read Then
            ' Column 1 holds the stored makeDate; column 0, the data kubun, is not compared here.
            Dim makeDate As String = dr(1).ToString
            ' This is a string comparison, so it follows character order; for digit strings of
            ' equal length that is the same as numeric order.
            If info.makeDate > makeDate Then
                CheckUpdateNeed = True
            Else
                CheckUpdateNeed = False
            End If
        Else
            CheckUpdateNeed = True
        End If
        dr.Close()
    End Function

    ''' <summary>
    ''' Ties are handled differently from CheckUpdateNeed: here a stored makeDate equal to the
    ''' record's gives 1 (replace), and only a strictly newer stored value gives 2.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.JODDS_TANPUKUWAKU_HEAD) As Integer

        '戻り値：0:無い 1:あれば更新 2:あれば更新不要
        cmd02.Parameters.Clear()
        SetInfoParentKey(cmd02, info)
        Dim object1 As Object = cmd02.ExecuteScalar
        ' A null scalar means no stored row for this key; a DBNull result means a row to replace.
        If object1 Is Nothing Then
            CheckExistParent = 0
            Exit Function
        ElseIf DBNull.Value.Equals(object1) Then
            CheckExistParent = 1
            Exit Function
        End If
        Dim cresult As String = CType(object1, String)
        ' Example: stored "00000005" against record "00000005" gives 1, and stored "00000006"
        ' gives 2.
        If cresult <= info.makeDate Then
            CheckExistParent = 1
        Else
            CheckExistParent = 2
        End If

    End Function

    ''' <summary>
    ''' Same three-way result as CheckExistParent, looked up by the race key plus umaban, so each
    ''' umaban is decided on its own.
    ''' </summary>
    Private Function CheckExistChild1(ByRef info As JVLink_Stluct.JODDS_TANPUKU) As Integer
        '戻り値：0:無い 1:あれば更新 2:あれば更新不要
        cmd03.Parameters.Clear()
        SetInfoChildKey1(cmd03, info)
        Dim object1 As Object = cmd03.ExecuteScalar
        If object1 Is Nothing Then
            CheckExistChild1 = 0
            Exit Function
        ElseIf DBNull.Value.Equals(object1) Then
            CheckExistChild1 = 1
            Exit Function
        End If
        Dim cresult As String = CType(object1, String)
        If cresult <= info.makeDate Then
            CheckExistChild1 = 1
        Else
            CheckExistChild1 = 2
        End If
    End Function

    ''' <summary>
    ''' Same three-way result as CheckExistParent, looked up by the race key plus kumi.
    ''' </summary>
    Private Function CheckExistChild2(ByRef info As JVLink_Stluct.JODDS_WAKU) As Integer
        '戻り値：0:無い 1:あれば更新 2:あれば更新不要
        cmd04.Parameters.Clear()
        SetInfoChildKey2(cmd04, info)
        Dim object1 As Object = cmd04.ExecuteScalar
        If object1 Is Nothing Then
            CheckExistChild2 = 0
            Exit Function
        ElseIf DBNull.Value.Equals(object1) Then
            CheckExistChild2 = 1
            Exit Function
        End If
        Dim cresult As String = CType(object1, String)
        If cresult <= info.makeDate Then
            CheckExistChild2 = 1
        Else
            CheckExistChild2 = 2
        End If
    End Function

    ''' <summary>
    ''' Binds all 19 head fields and requires exactly one affected row; any other count, 0 included,
    ''' raises EveryDbException.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.JODDS_TANPUKUWAKU_HEAD) As Boolean
        cmd05.Parameters.Clear()
        SetInfoParent(cmd05, info)
        Dim ret As Integer = cmd05.ExecuteNonQuery
        If ret <> 1 Then
            Dim errmsg As String
            errmsg = "JODDS_TANPUKUWAKU_HEADデータのInsertに失敗しました。"
            Throw (New EveryDbException(errmsg))
        End If
    End Function

    ''' <summary>
    ''' Binds the 14 TANPUKU fields; any affected-row count other than one raises EveryDbException.
    ''' </summary>
    Public Function InsertDBChild1(ByRef info As JVLink_Stluct.JODDS_TANPUKU) As Boolean
        cmd06.Parameters.Clear()
        SetInfoChild1(cmd06, info)
        Dim ret As Integer = cmd06.ExecuteNonQuery
        If ret <> 1 Then
            Dim errmsg As String
            errmsg = "JODDS_TANPUKUデータのInsertに失敗しました。"
            Throw (New EveryDbException(errmsg))
        End If
    End Function

    ''' <summary>
    ''' Binds the 11 WAKU fields; any affected-row count other than one raises EveryDbException.
    ''' </summary>
    Public Function InsertDBChild2(ByRef info As JVLink_Stluct.JODDS_WAKU) As Boolean
        cmd07.Parameters.Clear()
        SetInfoChild2(cmd07, info)
        Dim ret As Integer = cmd07.ExecuteNonQuery
        If ret <> 1 Then
            Dim errmsg As String
            errmsg = "JODDS_WAKUデータのInsertに失敗しました。"
            Throw (New EveryDbException(errmsg))
        End If
    End Function

    ''' <summary>
    ''' Replaces the row rather than updating it in place: it deletes by the seven key fields and
    ''' then inserts the full record. If the key matches zero rows or several, it throws before
    ''' inserting. If the insert throws, the delete has already run.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.JODDS_TANPUKUWAKU_HEAD) As Boolean
        cmd08.Parameters.Clear()
        SetInfoParentKey(cmd08, info)
        Dim ret As Integer = cmd08.ExecuteNonQuery
        If ret <> 1 Then
            Dim errmsg As String
            errmsg = "JODDS_TANPUKUWAKU_HEADデータの削除に失敗しました。"
            Throw (New EveryDbException(errmsg))
        End If
        ' The insert reuses cmd05, which clears its own parameters, so the key parameters bound to
        ' cmd08 do not carry over.
        Call InsertDBParent(info)
    End Function

    ''' <summary>
    ''' Delete-then-insert replace for a TANPUKU row keyed by the race key plus umaban; exactly one
    ''' row must be deleted, or it throws before inserting.
    ''' </summary>
    Public Function UpdateDBChild1(ByRef info As JVLink_Stluct.JODDS_TANPUKU) As Boolean
        cmd09.Parameters.Clear()
        SetInfoChildKey1(cmd09, info)
        Dim ret As Integer = cmd09.ExecuteNonQuery
        If ret <> 1 Then
            Dim errmsg As String
            errmsg = "JODDS_TANPUKUデータの削除に失敗しました。"
            Throw (New EveryDbException(errmsg))
        End If
        Call InsertDBChild1(info)
    End Function

    ''' <summary>
    ''' Delete-then-insert replace for a WAKU row keyed by the race key plus kumi; exactly one row
    ''' must be deleted, or it throws before inserting.
    ''' </summary>
    Public Function UpdateDBChild2(ByRef info As JVLink_Stluct.JODDS_WAKU) As Boolean
        cmd10.Parameters.Clear()
        SetInfoChildKey2(cmd10, info)
        Dim ret As Integer = cmd10.ExecuteNonQuery
        If ret <> 1 Then
            Dim errmsg As String
            errmsg = "JODDS_WAKUデータの削除に失敗しました。"
            Throw (New EveryDbException(errmsg))
        End If
        Call InsertDBChild2(info)
    End Function


    'パラメータのセット　情報データ作成
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_TANPUKUWAKU_HEAD)
        ' Appends all 19 head fields in index order 0 to 18 of sql.paramJODDS_TANPUKUWAKU_HEAD. It
        ' only appends, so callers clear the collection first, or parameters from earlier calls
        ' would remain.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(9), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(10), info.torokuTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(11), info.syussoTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(12), info.tansyoFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(13), info.fukusyoFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(14), info.wakurenFlag, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(15), info.fukuChakuBaraiKey, 1))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(16), info.totalHyosuTansyo, 11))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(17), info.totalHyosuFukusyo, 11))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(18), info.totalHyosuWakuren, 11))
    End Sub
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_TANPUKUWAKU_HEAD)
        ' Used by both the makeDate lookup (cmd02) and the delete (cmd08), so both pick rows by
        ' the same seven fields; cmd01 binds the same set inline.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKUWAKU_HEAD(9), info.happyoTime, 8))
    End Sub
    Public Sub SetInfoChild1(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_TANPUKU)
        ' Appends the 14 TANPUKU fields in index order 0 to 13, with makeDate first and the race
        ' key fields copied from the head.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(7), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(8), info.umaban, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(9), info.tanOdds, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(10), info.tanNinki, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(11), info.fukuOddsLow, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(12), info.fukuOddsHigh, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(13), info.fukuNinki, 2))
    End Sub
    Public Sub SetInfoChildKey1(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_TANPUKU)
        ' Starts at index 1, leaving out makeDate, and adds umaban after the race key; shared by
        ' the lookup (cmd03) and the delete (cmd09).
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(7), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_TANPUKU(8), info.umaban, 2))
    End Sub
    Public Sub SetInfoChild2(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_WAKU)
        ' Appends the 11 WAKU fields in index order 0 to 10, with kumi, odds and ninki after the
        ' race key.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(0), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(7), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(8), info.kumi, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(9), info.odds, 5))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(10), info.ninki, 2))
    End Sub
    Public Sub SetInfoChildKey2(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.JODDS_WAKU)
        ' Starts at index 1, leaving out makeDate, and adds kumi after the race key; shared by the
        ' lookup (cmd04) and the delete (cmd10).
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(1), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(2), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(3), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(4), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(5), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(6), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(7), info.happyoTime, 8))
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramJODDS_WAKU(8), info.kumi, 2))
    End Sub

End Class
