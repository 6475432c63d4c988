''' <summary>
''' Imports UM records (競走馬マスタ) into UMA, one row per horse keyed by kettoNum.
''' A stored row is replaced when the record's makeDate is the same or newer, and kept when it is
''' newer than the record.
''' </summary>
Class clsImportUM

    Private con As IDbConnection

    ''' <summary>
    ''' Shared like the other importers' commands: every New rebinds them to its connection.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    ''' <summary>
    ''' cmd2 carries insertUMA and is filled with the full set of 227 parameters for every write,
    ''' both for a plain insert and for the second half of a replacement.
    ''' </summary>
    Public Shared cmd2 As IDbCommand
    ''' <summary>
    ''' cmd3 carries deleteUMA and, like cmd1, takes only the kettoNum parameter bound by
    ''' SetInfoParentKey, so the row the select looks at is the row the delete removes.
    ''' </summary>
    Public Shared cmd3 As IDbCommand

    ''' <summary>
    ''' Because cmd1 to cmd3 are Shared, constructing a second instance replaces them for every
    ''' instance: an older instance's Add then runs its select, delete and insert on the commands of
    ''' the instance built last. New must run before any other member, since until then the three
    ''' commands are Nothing.
    ''' </summary>
    Sub New(ByRef cn As IDbConnection)
        con = cn
        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand

        ' The SQL text is set once here and never changed afterwards; each later call only clears
        ' and re-adds parameters, so the parameters bound by the Set methods are the only
        ' per-record input these three statements receive.
        cmd1.CommandText = SharedSql.sql.selectUMA
        cmd2.CommandText = SharedSql.sql.insertUMA
        cmd3.CommandText = SharedSql.sql.deleteUMA
    End Sub

    ''' <summary>
    ''' Stores one UM record. Returns 1 whether the row was inserted, replaced or kept.
    ''' </summary>
    ''' <param name="bBuff">UMレコードの内容が入ったバイト配列</param>
    Function Add(ByRef bBuff() As Byte) As Integer
        ' A fresh structure is made for every call, and only its parentInfo part is passed on, so
        ' no field of one record is left over in the next.
        Dim data As New JVLink_Stluct.JV_UM
        data.SetData(bBuff)

        ' AddParent's Boolean is discarded, so an inserted, a replaced and a kept row all end in
        ' Return 1 and a caller counting results cannot tell them apart. A failed delete or insert
        ' never reaches Return 1; it leaves Add as the EveryDbException thrown further down.
        AddParent(data.parentInfo)

        Return 1
    End Function

    ''' <summary>
    ''' Returns True when a row was inserted or replaced, False when the stored row is newer.
    ''' </summary>
    Function AddParent(ByRef info As JVLink_Stluct.UMA) As Boolean
        ' ret starts False, and only codes 0 and 1 set it to True.
        Dim ret As Boolean = False
        ' The select in CheckExistParent runs first, and the write chosen here relies on its
        ' answer with no second check. Code 0 leads to a plain insert, code 1 to
        ' delete-then-insert, and code 2 or any other value writes nothing.
        Select Case CheckExistParent(info)
            Case 0
                ' No row exists for the key. If the insert fails, it throws out of AddParent
                ' before ret is set.
                InsertDBParent(info)
                ret = True
            Case 1
                ' ret becomes True only after both the delete and the insert inside UpdateDBParent
                ' have succeeded.
                UpdateDBParent(info)
                ret = True
            ' Code 2 lands here: the stored makeDate is later than the record's, so the stored row
            ' is left untouched and the select is the only command that ran.
            Case Else
                ret = False
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' 0: no row for the key, 1: the stored makeDate is the same or older, 2: it is newer.
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.UMA) As Integer
        ' cmd1 is Shared and reused for every record, so its parameters are cleared first.
        ' Otherwise the previous record's kettoNum would still be attached when SetInfoParentKey
        ' adds the new one.
        cmd1.Parameters.Clear()
        SetInfoParentKey(cmd1, info)

        ' ExecuteScalar yields the first column of the first row of selectUMA's result, which this
        ' method treats as the stored makeDate. A Nothing result is read as no row for the key.
        Dim md As Object = cmd1.ExecuteScalar
        If md Is Nothing Then
            Return 0
        ElseIf DBNull.Value.Equals(md) Then
            ' A row that exists with a null makeDate counts as older and is replaced. The DBNull
            ' test has to come before CStr below, because CStr cannot convert DBNull.Value.
            Return 1
        End If

        ' makeDate is an 8-digit YYYYMMDD text, so comparing the strings compares the dates.
        If CStr(md) <= info.makeDate Then
            ' Equal strings also give 1, so a record sent again with the same makeDate still
            ' replaces the row. The comparison runs character by character from the left and the
            ' first differing digit decides. If the two values agree in their first five digits
            ' and the stored one has 2 where the record has 1 in the sixth, code 2 is returned and
            ' the row is kept.
            Return 1
        Else
            Return 2
        End If
    End Function

    ''' <summary>
    ''' Writes the record as a new row, either directly for code 0 or as the second step of
    ''' UpdateDBParent. It returns True or throws, so its Boolean never carries False.
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.UMA) As Boolean
        ' SetInfoParent only appends, so without this Clear a second insert on the Shared cmd2
        ' would carry 454 parameters instead of 227.
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        ' ExecuteNonQuery returns the number of rows affected. Any count other than exactly one,
        ' including 0 when nothing was written, is reported by throwing rather than by returning
        ' False.
        If cmd2.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("UMAデータのInsertに失敗しました。")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes the stored row for the key, then inserts the record. The delete must remove
    ''' exactly one row.
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.UMA) As Boolean
        ' Cleared for the same reason as cmd1 and cmd2; the delete's only condition is the
        ' kettoNum bound next.
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)

        ' The insert is reached only after the delete removed exactly one row. When it removed
        ' none or several, the exception is thrown before any insert, so this call stores nothing.
        If cmd3.ExecuteNonQuery() <> 1 Then
            Throw New EveryDbException("UMAデータの削除に失敗しました。")
        End If

        ' Deleting first means the insert never meets the old row for the same kettoNum. The value
        ' returned is InsertDBParent's, which is True whenever no exception is thrown. The delete
        ' and the insert are two separate commands, so by the time the insert's own check runs the
        ' delete has already been executed.
        Return InsertDBParent(info)
    End Function

    ''' <summary>
    ''' All 227 columns of insertUMA, in its placeholder order (paramUMA indexes 0 to 226), with the
    ''' column widths of UMA. Index 12 is the reserved column.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.UMA)
        ' Each Add passes a parameter name from paramUMA, the value from info and a width. The
        ' order of the Adds follows the paramUMA index, 0 first and 226 last. Callers clear cmd
        ' before calling, because this method only appends.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(1), info.dataKubun, 1))
        ' makeDate is bound with width 8, the same 8-digit form that the string comparison in
        ' CheckExistParent relies on.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(2), info.makeDate, 8))
        ' kettoNum is bound here under the same name (index 3) and width 10 as in
        ' SetInfoParentKey, so the key of the inserted row and the key the select and delete look
        ' for come from the same field.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(3), info.kettoNum, 10))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(4), info.delKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(5), info.regDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(6), info.delDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(7), info.birthDate, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(8), info.bamei, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(9), info.bameiKana, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(10), info.bameiEng, 60))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(11), info.zaikyuFlag, 1))
        ' reserved is bound like any other field, with width 19, so every index after 12 keeps its
        ' place.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(12), info.reserved, 19))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(13), info.umaKigoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(14), info.sexCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(15), info.hinsyuCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(16), info.keiroCD, 2))
        ' Indexes 17 to 44 hold 14 pairs: an 8-wide ketto3InfoHansyokuNum followed by a 36-wide
        ' ketto3InfoBamei. Pair n sits at 17 + 2(n−1) and 18 + 2(n−1), so pair 14 lands on 43 and
        ' 44.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(17), info.ketto3InfoHansyokuNum1, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(18), info.ketto3InfoBamei1, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(19), info.ketto3InfoHansyokuNum2, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(20), info.ketto3InfoBamei2, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(21), info.ketto3InfoHansyokuNum3, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(22), info.ketto3InfoBamei3, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(23), info.ketto3InfoHansyokuNum4, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(24), info.ketto3InfoBamei4, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(25), info.ketto3InfoHansyokuNum5, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(26), info.ketto3InfoBamei5, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(27), info.ketto3InfoHansyokuNum6, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(28), info.ketto3InfoBamei6, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(29), info.ketto3InfoHansyokuNum7, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(30), info.ketto3InfoBamei7, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(31), info.ketto3InfoHansyokuNum8, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(32), info.ketto3InfoBamei8, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(33), info.ketto3InfoHansyokuNum9, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(34), info.ketto3InfoBamei9, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(35), info.ketto3InfoHansyokuNum10, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(36), info.ketto3InfoBamei10, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(37), info.ketto3InfoHansyokuNum11, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(38), info.ketto3InfoBamei11, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(39), info.ketto3InfoHansyokuNum12, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(40), info.ketto3InfoBamei12, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(41), info.ketto3InfoHansyokuNum13, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(42), info.ketto3InfoBamei13, 36))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(43), info.ketto3InfoHansyokuNum14, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(44), info.ketto3InfoBamei14, 36))
        ' Indexes 45 to 53 are single fields of differing widths, from 1 for tozaiCD up to 70 for
        ' breederName.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(45), info.tozaiCD, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(46), info.chokyosiCode, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(47), info.chokyosiRyakusyo, 8))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(48), info.syotai, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(49), info.breederCode, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(50), info.breederName, 70))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(51), info.sanchiName, 20))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(52), info.banusiCode, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(53), info.banusiName, 64))
        ' Indexes 54 to 59 are six fields of width 9 each.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(54), info.ruikeiHonsyoHeiti, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(55), info.ruikeiHonsyoSyogai, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(56), info.ruikeiFukaHeichi, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(57), info.ruikeiFukaSyogai, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(58), info.ruikeiSyutokuHeichi, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(59), info.ruikeiSyutokuSyogai, 9))
        ' From here to index 221 the parameters come in groups of six, each of width 3.
        ' sogoChakukaisu starts at 60, chuoChakukaisu at 66, ba1 to ba7 at 72, jyotai1 to jyotai12
        ' at 114 and kyori1 to kyori6 at 186. Member k of group n in a numbered family sits at
        ' base + 6(n−1) + (k−1); for jyotai5Chakukaisu3 that is 114 + 24 + 2 = 140.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(60), info.sogoChakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(61), info.sogoChakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(62), info.sogoChakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(63), info.sogoChakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(64), info.sogoChakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(65), info.sogoChakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(66), info.chuoChakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(67), info.chuoChakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(68), info.chuoChakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(69), info.chuoChakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(70), info.chuoChakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(71), info.chuoChakukaisu6, 3))
        ' The seven ba groups take 7 × 6 = 42 parameters, indexes 72 to 113, and ba7Chakukaisu6
        ' sits at 72 + 36 + 5 = 113.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(72), info.ba1Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(73), info.ba1Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(74), info.ba1Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(75), info.ba1Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(76), info.ba1Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(77), info.ba1Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(78), info.ba2Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(79), info.ba2Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(80), info.ba2Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(81), info.ba2Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(82), info.ba2Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(83), info.ba2Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(84), info.ba3Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(85), info.ba3Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(86), info.ba3Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(87), info.ba3Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(88), info.ba3Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(89), info.ba3Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(90), info.ba4Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(91), info.ba4Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(92), info.ba4Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(93), info.ba4Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(94), info.ba4Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(95), info.ba4Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(96), info.ba5Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(97), info.ba5Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(98), info.ba5Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(99), info.ba5Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(100), info.ba5Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(101), info.ba5Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(102), info.ba6Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(103), info.ba6Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(104), info.ba6Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(105), info.ba6Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(106), info.ba6Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(107), info.ba6Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(108), info.ba7Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(109), info.ba7Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(110), info.ba7Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(111), info.ba7Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(112), info.ba7Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(113), info.ba7Chakukaisu6, 3))
        ' The twelve jyotai groups take 12 × 6 = 72 parameters, indexes 114 to 185.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(114), info.jyotai1Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(115), info.jyotai1Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(116), info.jyotai1Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(117), info.jyotai1Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(118), info.jyotai1Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(119), info.jyotai1Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(120), info.jyotai2Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(121), info.jyotai2Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(122), info.jyotai2Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(123), info.jyotai2Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(124), info.jyotai2Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(125), info.jyotai2Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(126), info.jyotai3Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(127), info.jyotai3Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(128), info.jyotai3Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(129), info.jyotai3Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(130), info.jyotai3Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(131), info.jyotai3Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(132), info.jyotai4Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(133), info.jyotai4Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(134), info.jyotai4Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(135), info.jyotai4Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(136), info.jyotai4Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(137), info.jyotai4Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(138), info.jyotai5Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(139), info.jyotai5Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(140), info.jyotai5Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(141), info.jyotai5Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(142), info.jyotai5Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(143), info.jyotai5Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(144), info.jyotai6Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(145), info.jyotai6Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(146), info.jyotai6Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(147), info.jyotai6Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(148), info.jyotai6Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(149), info.jyotai6Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(150), info.jyotai7Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(151), info.jyotai7Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(152), info.jyotai7Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(153), info.jyotai7Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(154), info.jyotai7Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(155), info.jyotai7Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(156), info.jyotai8Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(157), info.jyotai8Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(158), info.jyotai8Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(159), info.jyotai8Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(160), info.jyotai8Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(161), info.jyotai8Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(162), info.jyotai9Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(163), info.jyotai9Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(164), info.jyotai9Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(165), info.jyotai9Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(166), info.jyotai9Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(167), info.jyotai9Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(168), info.jyotai10Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(169), info.jyotai10Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(170), info.jyotai10Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(171), info.jyotai10Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(172), info.jyotai10Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(173), info.jyotai10Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(174), info.jyotai11Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(175), info.jyotai11Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(176), info.jyotai11Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(177), info.jyotai11Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(178), info.jyotai11Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(179), info.jyotai11Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(180), info.jyotai12Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(181), info.jyotai12Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(182), info.jyotai12Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(183), info.jyotai12Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(184), info.jyotai12Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(185), info.jyotai12Chakukaisu6, 3))
        ' The six kyori groups take 6 × 6 = 36 parameters, indexes 186 to 221, and
        ' kyori6Chakukaisu6 sits at 186 + 30 + 5 = 221.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(186), info.kyori1Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(187), info.kyori1Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(188), info.kyori1Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(189), info.kyori1Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(190), info.kyori1Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(191), info.kyori1Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(192), info.kyori2Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(193), info.kyori2Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(194), info.kyori2Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(195), info.kyori2Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(196), info.kyori2Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(197), info.kyori2Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(198), info.kyori3Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(199), info.kyori3Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(200), info.kyori3Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(201), info.kyori3Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(202), info.kyori3Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(203), info.kyori3Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(204), info.kyori4Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(205), info.kyori4Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(206), info.kyori4Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(207), info.kyori4Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(208), info.kyori4Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(209), info.kyori4Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(210), info.kyori5Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(211), info.kyori5Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(212), info.kyori5Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(213), info.kyori5Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(214), info.kyori5Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(215), info.kyori5Chakukaisu6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(216), info.kyori6Chakukaisu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(217), info.kyori6Chakukaisu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(218), info.kyori6Chakukaisu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(219), info.kyori6Chakukaisu4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(220), info.kyori6Chakukaisu5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(221), info.kyori6Chakukaisu6, 3))
        ' After the last group, the four kyakusitu fields take indexes 222 to 225, each of width
        ' 3.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(222), info.kyakusitu1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(223), info.kyakusitu2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(224), info.kyakusitu3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(225), info.kyakusitu4, 3))
        ' raceCount at index 226 is the last parameter, making 227 in all. A column added to
        ' insertUMA needs its own Add here at the matching paramUMA index, with later indexes
        ' following it.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(226), info.raceCount, 3))
    End Sub

    ''' <summary>
    ''' The key is kettoNum alone (index 3), the column of UMA's primary key and the only condition
    ''' of selectUMA and deleteUMA.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.UMA)
        ' Used by both cmd1 and cmd3, and each of their callers clears the command first, because
        ' this only appends the one parameter. The select and the delete therefore always match on
        ' the same single value.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramUMA(3), info.kettoNum, 10))
    End Sub

End Class
