''' <summary>
''' Stores one record, decoded from a raw byte buffer, in a database table through three shared
''' commands: a select that reads the stored make date for a key, an insert of all 199 fields, and a
''' delete by key. Add decodes the buffer and passes its parentInfo to AddParent. AddParent asks
''' CheckExistParent how any stored row compares with the incoming one, then inserts, deletes and
''' reinserts, or leaves the table as it is. SetInfoParentKey binds the six key fields for the
''' select and the delete, and SetInfoParent binds every field for the insert. The constructor must
''' run first, because it creates the commands that every later call clears and rebinds.
''' </summary>
Friend Class clsImportHR
    ''' <summary>
    ''' The connection handed to the constructor; the three commands below are created from it and
    ''' run on it.
    ''' </summary>
    Private con As IDbConnection
    ''' <summary>
    ''' These command fields are Shared, so every instance of the class uses one set. Each new
    ''' instance overwrites all three with commands from its own connection, and any earlier
    ''' instance then runs its SQL through the latest commands.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        ' The connection is kept before the commands are created, since CreateCommand is called on
        ' this field.
        con = cn
        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand

        ' The SQL text is set once here and never changed; later calls only clear and re-add
        ' parameters. The select, insert and delete texts come from SharedSql and must use the
        ' parameter names produced by paramHARAI.
        cmd1.CommandText = SharedSql.sql.selectHARAI
        cmd2.CommandText = SharedSql.sql.insertHARAI
        cmd3.CommandText = SharedSql.sql.deleteHARAI
    End Sub

    ''' <summary>
    ''' データの解釈と親子関係にかかわらずDBへ追加する
    ''' </summary>
    ''' <param name="bBuff">読み込んだバイトデータ</param>
    ''' <returns>読み込んだレコード件数</returns>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        ' A fresh structure is made for each buffer, and SetData fills it from the bytes before
        ' anything touches the database.
        Dim data As New JVLink_Stluct.JV_HR
        data.SetData(bBuff)
        ' Only parentInfo is written. The Boolean result of AddParent is dropped, so a skipped
        ' record and a stored one look the same to the caller.
        AddParent(data.parentInfo)
        ' The count is 1 for each call that returns, whether the record was inserted, replaced or
        ' skipped. A database failure raises EveryDbException from the helpers instead of
        ' returning a count.
        Add = 1
    End Function

    ''' <summary>
    ''' DBへ追加する。
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.HARAI) As Boolean
        ' The result starts as False, so the empty Case 2 branch below returns False without
        ' writing anything.
        AddParent = False
        Dim existData As Integer
        existData = CheckExistParent(info)

        ' 0 means no row for the key, so the record is inserted. 1 means the stored row is older,
        ' equal in make date or has a null make date, so it is deleted and the record reinserted.
        ' 2 means the stored row is newer, so the table is left unchanged.
        Select Case existData
            Case 0
                InsertDBParent(info)
                AddParent = True
            Case 1
                UpdateDBParent(info)
                AddParent = True
            Case 2
            Case Else
                'Error
                AddParent = False
        End Select
    End Function

    ''' <summary>
    ''' 既存データがあるか確認する。
    ''' </summary>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.HARAI) As Integer
        ' Declared as Object because ExecuteScalar may give Nothing, DBNull.Value or the stored
        ' column value, and each leads to a different code.
        Dim makeDateCol As Object
        ' cmd1 is reused for every record, so the previous record's key parameters must be removed
        ' first. Without this the parameter collection would grow by six names on each call and
        ' bind stale values.
        cmd1.Parameters.Clear()
        ' Only the six key fields are bound, the same ones the delete uses, so the lookup and the
        ' removal match the same row.
        SetInfoParentKey(cmd1, info)

        ' ExecuteScalar returns the first column of the first row, and the code treats that value
        ' as the stored make date.
        makeDateCol = cmd1.ExecuteScalar()
        ' Nothing means no row and leads to an insert. DBNull means a row whose make date is null,
        ' and that row is replaced.
        If makeDateCol Is Nothing Then
            CheckExistParent = 0 'データなし
        ElseIf System.DBNull.Value.Equals(makeDateCol) Then
            CheckExistParent = 1
        Else
            ' The stored value is converted to a String so it can be compared as text with the
            ' incoming makeDate.
            Dim dateStr As String = CType(makeDateCol, String)
            ' The comparison is on strings, character by character, so it follows numeric order
            ' only for digit strings of equal length. For example, a stored "00000100" against an
            ' incoming "00000200" gives 1 and the row is replaced, and an equal value also gives
            ' 1. A stored "00000300" against "00000200" gives 2 and the incoming record is
            ' skipped.
            If dateStr <= info.makeDate Then
                CheckExistParent = 1      'データあり
            Else
                CheckExistParent = 2      'データあり
            End If
        End If
    End Function

    ''' <summary>
    ''' DBへのデータの挿入
    ''' </summary>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.HARAI) As Boolean
        ' cmd2 is shared between the direct insert and the reinsert in UpdateDBParent, so its full
        ' parameter set from the previous record must be cleared before rebinding all 199 values.
        cmd2.Parameters.Clear()
        SetInfoParent(cmd2, info)

        Dim ret As Integer

        ' ExecuteNonQuery returns the number of affected rows, and exactly one is expected for a
        ' single-record insert.
        ret = cmd2.ExecuteNonQuery()
        ' Zero rows or more than one both count as failure and raise EveryDbException, which stops
        ' the import of this record. The function's Boolean result is never assigned, so callers
        ' learn of success only because no exception is raised.
        If ret <> 1 Then
            Dim errmsg As String = "HARAIデータのInsertに失敗しました。"
            Throw New EveryDbException(errmsg)
        End If
    End Function

    ''' <summary>
    ''' DBのデータを削除して追加する
    ''' </summary>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.HARAI) As Boolean
        ' cmd3 keeps its parameters between calls, so they are cleared before the six key values
        ' of this record are bound.
        cmd3.Parameters.Clear()
        SetInfoParentKey(cmd3, info)
        Dim ret As Integer
        ' The delete runs before the insert, and it must affect exactly one row for the method to
        ' go on.
        ret = cmd3.ExecuteNonQuery()
        ' If the key matched no row or several rows, this throws and the insert below is never
        ' attempted, so the table keeps whatever the delete left.
        If ret <> 1 Then
            Dim errmsg As String = "HARAIデータの削除に失敗しました。"
            Throw New EveryDbException(errmsg)
        End If

        ' The replacement goes through the same insert path, so it binds and checks exactly as a
        ' first-time insert does.
        InsertDBParent(info)

    End Function

    ''' <summary>
    ''' 情報をSQLに設定する
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HARAI)
        ' Parameters are added in index order 0 through 198, and each takes its name from
        ' paramHARAI at that index. Adding or removing a field means shifting both the index and
        ' the matching paramHARAI entry. Indices 0 to 2 are record-level fields outside the key,
        ' and 3 to 8 repeat the key that SetInfoParentKey binds.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(1), info.dataKubun, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(2), info.makeDate, 8))
        ' Indices 3 to 8 are the same six key fields, with the same third arguments, that
        ' SetInfoParentKey uses for the select and the delete.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(9), info.torokuTosu, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(10), info.syussoTosu, 2))
        ' Three runs of nine single-width fields follow, numbered 1 to 9: fuseirituFlag at 11 to
        ' 19, tokubaraiFlag at 20 to 28, and henkanFlag at 29 to 37.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(11), info.fuseirituFlag1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(12), info.fuseirituFlag2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(13), info.fuseirituFlag3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(14), info.fuseirituFlag4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(15), info.fuseirituFlag5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(16), info.fuseirituFlag6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(17), info.fuseirituFlag7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(18), info.fuseirituFlag8, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(19), info.fuseirituFlag9, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(20), info.tokubaraiFlag1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(21), info.tokubaraiFlag2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(22), info.tokubaraiFlag3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(23), info.tokubaraiFlag4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(24), info.tokubaraiFlag5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(25), info.tokubaraiFlag6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(26), info.tokubaraiFlag7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(27), info.tokubaraiFlag8, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(28), info.tokubaraiFlag9, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(29), info.henkanFlag1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(30), info.henkanFlag2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(31), info.henkanFlag3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(32), info.henkanFlag4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(33), info.henkanFlag5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(34), info.henkanFlag6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(35), info.henkanFlag7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(36), info.henkanFlag8, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(37), info.henkanFlag9, 1))
        ' henkanUma runs from 1 to 28 at indices 38 to 65, and henkanWaku and henkanDoWaku follow
        ' with 8 entries each at 66 to 81, all with 1 as the third argument.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(38), info.henkanUma1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(39), info.henkanUma2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(40), info.henkanUma3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(41), info.henkanUma4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(42), info.henkanUma5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(43), info.henkanUma6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(44), info.henkanUma7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(45), info.henkanUma8, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(46), info.henkanUma9, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(47), info.henkanUma10, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(48), info.henkanUma11, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(49), info.henkanUma12, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(50), info.henkanUma13, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(51), info.henkanUma14, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(52), info.henkanUma15, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(53), info.henkanUma16, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(54), info.henkanUma17, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(55), info.henkanUma18, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(56), info.henkanUma19, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(57), info.henkanUma20, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(58), info.henkanUma21, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(59), info.henkanUma22, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(60), info.henkanUma23, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(61), info.henkanUma24, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(62), info.henkanUma25, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(63), info.henkanUma26, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(64), info.henkanUma27, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(65), info.henkanUma28, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(66), info.henkanWaku1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(67), info.henkanWaku2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(68), info.henkanWaku3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(69), info.henkanWaku4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(70), info.henkanWaku5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(71), info.henkanWaku6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(72), info.henkanWaku7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(73), info.henkanWaku8, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(74), info.henkanDoWaku1, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(75), info.henkanDoWaku2, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(76), info.henkanDoWaku3, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(77), info.henkanDoWaku4, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(78), info.henkanDoWaku5, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(79), info.henkanDoWaku6, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(80), info.henkanDoWaku7, 1))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(81), info.henkanDoWaku8, 1))
        ' From here each group repeats a triple of fields: a number or Kumi value, a Pay value
        ' passed with 9, and a Ninki value. The Tansyo group has three triples (82 to 90) and the
        ' Fukusyo group has five (91 to 105).
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(82), info.payTansyoUmaban1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(83), info.payTansyoPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(84), info.payTansyoNinki1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(85), info.payTansyoUmaban2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(86), info.payTansyoPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(87), info.payTansyoNinki2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(88), info.payTansyoUmaban3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(89), info.payTansyoPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(90), info.payTansyoNinki3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(91), info.payFukusyoUmaban1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(92), info.payFukusyoPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(93), info.payFukusyoNinki1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(94), info.payFukusyoUmaban2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(95), info.payFukusyoPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(96), info.payFukusyoNinki2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(97), info.payFukusyoUmaban3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(98), info.payFukusyoPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(99), info.payFukusyoNinki3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(100), info.payFukusyoUmaban4, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(101), info.payFukusyoPay4, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(102), info.payFukusyoNinki4, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(103), info.payFukusyoUmaban5, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(104), info.payFukusyoPay5, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(105), info.payFukusyoNinki5, 2))
        ' Wakuren triples use 2 for Kumi and 2 for Ninki, while the Umaren triples that follow use
        ' 4 and 3. The third argument varies per group, so it cannot be copied from the
        ' neighboring block.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(106), info.payWakurenKumi1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(107), info.payWakurenPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(108), info.payWakurenNinki1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(109), info.payWakurenKumi2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(110), info.payWakurenPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(111), info.payWakurenNinki2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(112), info.payWakurenKumi3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(113), info.payWakurenPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(114), info.payWakurenNinki3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(115), info.payUmarenKumi1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(116), info.payUmarenPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(117), info.payUmarenNinki1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(118), info.payUmarenKumi2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(119), info.payUmarenPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(120), info.payUmarenNinki2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(121), info.payUmarenKumi3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(122), info.payUmarenPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(123), info.payUmarenNinki3, 3))
        ' The Wide group has seven triples (124 to 144), then payReserved1 has three (145 to 153)
        ' with the same 4, 9, 3 pattern.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(124), info.payWideKumi1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(125), info.payWidePay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(126), info.payWideNinki1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(127), info.payWideKumi2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(128), info.payWidePay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(129), info.payWideNinki2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(130), info.payWideKumi3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(131), info.payWidePay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(132), info.payWideNinki3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(133), info.payWideKumi4, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(134), info.payWidePay4, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(135), info.payWideNinki4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(136), info.payWideKumi5, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(137), info.payWidePay5, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(138), info.payWideNinki5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(139), info.payWideKumi6, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(140), info.payWidePay6, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(141), info.payWideNinki6, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(142), info.payWideKumi7, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(143), info.payWidePay7, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(144), info.payWideNinki7, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(145), info.payReserved1Kumi1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(146), info.payReserved1Pay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(147), info.payReserved1Ninki1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(148), info.payReserved1Kumi2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(149), info.payReserved1Pay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(150), info.payReserved1Ninki2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(151), info.payReserved1Kumi3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(152), info.payReserved1Pay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(153), info.payReserved1Ninki3, 3))
        ' The Umatan group has six triples at indices 154 to 171, with the same 4, 9, 3 pattern as
        ' Umaren and Wide.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(154), info.payUmatanKumi1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(155), info.payUmatanPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(156), info.payUmatanNinki1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(157), info.payUmatanKumi2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(158), info.payUmatanPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(159), info.payUmatanNinki2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(160), info.payUmatanKumi3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(161), info.payUmatanPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(162), info.payUmatanNinki3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(163), info.payUmatanKumi4, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(164), info.payUmatanPay4, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(165), info.payUmatanNinki4, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(166), info.payUmatanKumi5, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(167), info.payUmatanPay5, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(168), info.payUmatanNinki5, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(169), info.payUmatanKumi6, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(170), info.payUmatanPay6, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(171), info.payUmatanNinki6, 3))
        ' Sanrenpuku has three triples (172 to 180) and Sanrentan has six (181 to 198). Both use 6
        ' for Kumi, and Sanrentan's Ninki takes 4 where Sanrenpuku's takes 3.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(172), info.paySanrenpukuKumi1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(173), info.paySanrenpukuPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(174), info.paySanrenpukuNinki1, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(175), info.paySanrenpukuKumi2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(176), info.paySanrenpukuPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(177), info.paySanrenpukuNinki2, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(178), info.paySanrenpukuKumi3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(179), info.paySanrenpukuPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(180), info.paySanrenpukuNinki3, 3))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(181), info.paySanrentanKumi1, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(182), info.paySanrentanPay1, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(183), info.paySanrentanNinki1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(184), info.paySanrentanKumi2, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(185), info.paySanrentanPay2, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(186), info.paySanrentanNinki2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(187), info.paySanrentanKumi3, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(188), info.paySanrentanPay3, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(189), info.paySanrentanNinki3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(190), info.paySanrentanKumi4, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(191), info.paySanrentanPay4, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(192), info.paySanrentanNinki4, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(193), info.paySanrentanKumi5, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(194), info.paySanrentanPay5, 9))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(195), info.paySanrentanNinki5, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(196), info.paySanrentanKumi6, 6))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(197), info.paySanrentanPay6, 9))
        ' Index 198 is the last one, so the insert carries 199 parameters in total.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(198), info.paySanrentanNinki6, 4))
    End Sub

    ''' <summary>
    ''' キーのみセットする
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.HARAI)
        ' The key reuses paramHARAI indices 3 to 8, so its parameter names are identical to those
        ' in the full insert. The select and delete texts are bound with only these six, and no
        ' make date or data fields are sent with them.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramHARAI(8), info.raceNum, 2))
    End Sub
End Class
