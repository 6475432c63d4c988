''' <summary>
''' Imports WH records (馬体重) into BATAIJYU, one row per race with the 18 runner slots in its
''' columns.
''' A stored row is replaced when the record's makeDate is the same or newer, and kept when it is
''' newer than the record.
''' </summary>
Class clsImportWH

    ''' <summary>
    ''' Assigned in New and, in this class, read only there to create the three commands; later
    ''' calls use the shared commands, not this field.
    ''' </summary>
    Private con As IDbConnection

    ''' <summary>
    ''' Shared like the other importers' commands: every New rebinds them to its connection.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    ''' <summary>
    ''' Runs insertBATAIJYU; InsertDBParent clears its parameters and refills them from one record
    ''' on each call.
    ''' </summary>
    Public Shared cmd2 As IDbCommand
    ''' <summary>
    ''' Runs deleteBATAIJYU, keyed by the same six race columns as cmd1 so that it removes the row
    ''' the select found.
    ''' </summary>
    Public Shared cmd3 As IDbCommand

    ''' <summary>
    ''' Only the SQL text is fixed here; no parameters are added, because each method clears its
    ''' command and binds the current record's values before executing.
    ''' </summary>
    Sub New(ByRef cn As IDbConnection)
        con = cn
        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand

        ' CheckExistParent reads this query through ExecuteScalar and compares the result with the
        ' record's makeDate, so the stored makeDate must be the first column of the first row it
        ' returns.
        cmd1.CommandText = SharedSql.sql.selectBATAIJYU
        cmd2.CommandText = SharedSql.sql.insertBATAIJYU
        cmd3.CommandText = SharedSql.sql.deleteBATAIJYU
    End Sub

    ''' <summary>
    ''' Stores one WH record. Returns 1 whether the row was inserted, replaced or kept.
    ''' </summary>
    ''' <param name="bBuff">WHレコードの内容が入ったバイト配列</param>
    Function Add(ByRef bBuff() As Byte) As Integer
        ' SetData fills the structure from the raw record bytes; only its parentInfo is used
        ' below.
        Dim data As New JVLink_Stluct.JV_WH
        data.SetData(bBuff)

        ' AddParent's True or False is dropped here, so a kept row and a written row both end with
        ' Add returning 1; only an EveryDbException from the delete or insert reaches the caller.
        AddParent(data.parentInfo)

        Return 1
    End Function

    ''' <summary>
    ''' Returns True when a row was inserted or replaced, False when the stored row is newer.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.BATAIJYU) As Boolean
        ' Starts False, but every branch assigns it, so the initial value never reaches the
        ' Return.
        Dim ret As Boolean = False
        ' Three outcomes: no stored row gives 0 and a plain insert; a stored makeDate equal to or
        ' below the record's gives 1 and a delete followed by an insert; a stored makeDate above
        ' the record's gives 2 and leaves the table untouched.
        Select Case CheckExistParent(info)
            Case 0
                InsertDBParent(info)
                ret = True
            Case 1
                UpdateDBParent(info)
                ret = True
            ' Catches 2 and any other code, so an unexpected value also leaves the stored row as
            ' it is.
            Case Else
                ret = False
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' 0: no row for the key, 1: the stored makeDate is the same or older, 2: it is newer.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.BATAIJYU) As Integer
        ' cmd1 is reused for every record, so without the Clear the previous record's key
        ' parameters would stay and each call would add six more.
        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        ' Nothing means the select found no row for the race; DBNull means a row exists but its
        ' makeDate is NULL, which is treated like an older row and replaced.
        Dim md As Object = cmd1.ExecuteScalar
        If md Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(md) Then
            Return 1
        End If

        ' makeDate is an 8-digit YYYYMMDD text, so comparing the strings compares the dates.
        If CStr(md) <= info.makeDate Then
            ' Equal makeDates fall here too, so receiving the same record twice deletes and
            ' rewrites the row rather than skipping it.
            Return 1
        Else
            ' The stored row was made later than this record, so the older record is ignored.
            Return 2
        End If
    End Function

    ''' <summary>
    ''' Always returns True, because any failure raises EveryDbException instead of producing False.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.BATAIJYU) As Boolean
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        ' Exactly one affected row is required; any other count raises the exception and stops
        ' processing of this record.
        If cmd2.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("BATAIJYUデータのInsertに失敗しました。")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes the stored row for the key, then inserts the record. The delete must remove
    ''' exactly one row.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.BATAIJYU) As Boolean
        ' Must run before the insert, since the insert would otherwise add a second row for the
        ' same race key.
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        ' Zero rows (the row vanished after the select) or more than one row (duplicate keys) both
        ' raise EveryDbException, and then the insert is not attempted.
        If cmd3.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("BATAIJYUデータの削除に失敗しました。")
        End If

        ' Only reached after a one-row delete; an exception from the insert propagates out of this
        ' function as well.
        Return InsertDBParent(info)
    End Function

    ''' <summary>
    ''' All 100 columns of insertBATAIJYU, in its placeholder order (paramBATAIJYU indexes 0 to 99):
    ''' the ten header columns, then the five columns of each of the 18 runner slots (slot s starts
    ''' at index 10 + 5 * (s - 1)).
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.BATAIJYU)
        ' Indexes 0 to 9 are the header; happyoTime at 9 is stored but is not one of the key
        ' columns bound by SetInfoParentKey.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(2), info.makeDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(9), info.happyoTime, 8))
        ' Slot 1 starts at index 10, the first after the ten header columns; each slot binds its
        ' umaban, bamei, baTaijyu, zogenFugo and zogenSa in that order.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(10), info.umaban1, 2))
        ' bamei is bound with 36 in every slot, and the other per-slot values repeat as well (2,
        ' 3, 1, 3), so a change to one slot's sizes has to be copied to all 18.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(11), info.bamei1, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(12), info.baTaijyu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(13), info.zogenFugo1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(14), info.zogenSa1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(15), info.umaban2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(16), info.bamei2, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(17), info.baTaijyu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(18), info.zogenFugo2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(19), info.zogenSa2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(20), info.umaban3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(21), info.bamei3, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(22), info.baTaijyu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(23), info.zogenFugo3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(24), info.zogenSa3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(25), info.umaban4, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(26), info.bamei4, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(27), info.baTaijyu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(28), info.zogenFugo4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(29), info.zogenSa4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(30), info.umaban5, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(31), info.bamei5, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(32), info.baTaijyu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(33), info.zogenFugo5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(34), info.zogenSa5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(35), info.umaban6, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(36), info.bamei6, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(37), info.baTaijyu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(38), info.zogenFugo6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(39), info.zogenSa6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(40), info.umaban7, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(41), info.bamei7, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(42), info.baTaijyu7, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(43), info.zogenFugo7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(44), info.zogenSa7, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(45), info.umaban8, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(46), info.bamei8, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(47), info.baTaijyu8, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(48), info.zogenFugo8, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(49), info.zogenSa8, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(50), info.umaban9, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(51), info.bamei9, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(52), info.baTaijyu9, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(53), info.zogenFugo9, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(54), info.zogenSa9, 3))
        ' Slot 10 begins at 10 + 5 * 9 = 55, matching umaban10 here; checking a slot's start index
        ' this way catches a shifted row.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(55), info.umaban10, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(56), info.bamei10, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(57), info.baTaijyu10, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(58), info.zogenFugo10, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(59), info.zogenSa10, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(60), info.umaban11, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(61), info.bamei11, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(62), info.baTaijyu11, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(63), info.zogenFugo11, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(64), info.zogenSa11, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(65), info.umaban12, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(66), info.bamei12, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(67), info.baTaijyu12, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(68), info.zogenFugo12, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(69), info.zogenSa12, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(70), info.umaban13, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(71), info.bamei13, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(72), info.baTaijyu13, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(73), info.zogenFugo13, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(74), info.zogenSa13, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(75), info.umaban14, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(76), info.bamei14, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(77), info.baTaijyu14, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(78), info.zogenFugo14, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(79), info.zogenSa14, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(80), info.umaban15, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(81), info.bamei15, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(82), info.baTaijyu15, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(83), info.zogenFugo15, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(84), info.zogenSa15, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(85), info.umaban16, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(86), info.bamei16, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(87), info.baTaijyu16, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(88), info.zogenFugo16, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(89), info.zogenSa16, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(90), info.umaban17, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(91), info.bamei17, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(92), info.baTaijyu17, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(93), info.zogenFugo17, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(94), info.zogenSa17, 3))
        ' Slot 18 begins at 10 + 5 * 17 = 95 and ends at 99, so the bound parameters total 10 + 18
        ' * 5 = 100.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(95), info.umaban18, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(96), info.bamei18, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(97), info.baTaijyu18, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(98), info.zogenFugo18, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(99), info.zogenSa18, 3))
    End Sub

    ''' <summary>
    ''' The key is the race: year, monthDay, jyoCD, kaiji, nichiji and raceNum (indexes 3 to 8), as
    ''' in selectBATAIJYU and deleteBATAIJYU. happyoTime is not part of it, so a later announcement
    ''' for the race replaces the row.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.BATAIJYU)
        ' Used for both cmd1 and cmd3, so the select and the delete see the same key values in the
        ' same order; both SQL texts must use these placeholders in this sequence.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(7), info.nichiji, 2))
        ' raceNum at index 8 is the last key part; index 9 (happyoTime) is deliberately skipped,
        ' which is why a later announcement for the same race matches the stored row.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramBATAIJYU(8), info.raceNum, 2))
    End Sub

End Class
