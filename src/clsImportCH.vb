''' <summary>
''' Imports one binary record block into two tables. Add parses the buffer into a JV_CH structure,
''' then sends each CHOKYO_SEISEKI child entry and then the single CHOKYO parent through the same
''' path. A key lookup reads the stored creation date, a comparison picks insert,
''' delete-and-reinsert, or skip, and the SetInfo builders bind parameters onto reused commands. All
''' SQL runs through six Shared commands that the constructor creates from one connection, so an
''' instance must be constructed before any other method is called. Every method that executes a
''' command clears that command's parameters first, because the commands persist across records.
''' </summary>
Friend Class clsImportCH

    ''' <summary>
    ''' Set by the constructor and read only there, to create the six commands; no other method
    ''' touches the connection directly.
    ''' </summary>
    Private con As IDbConnection

    ''' <summary>
    ''' These commands are Shared, so constructing another clsImportCH replaces all six for every
    ''' existing instance, and they then run on the newest connection. Their roles: cmd1 and cmd2
    ''' look up the stored creation date, cmd3 and cmd4 insert, and cmd5 and cmd6 delete, each pair
    ''' for the parent and child tables respectively.
    ''' </summary>
    Public Shared cmd1 As IDbCommand
    Public Shared cmd2 As IDbCommand
    Public Shared cmd3 As IDbCommand
    Public Shared cmd4 As IDbCommand
    Public Shared cmd5 As IDbCommand
    Public Shared cmd6 As IDbCommand

    '　コンストラクタ 
    Public Sub New(ByRef cn As IDbConnection)
        Me.con = cn

        ' Each SQL statement gets one command, created once and reused for every record, so later
        ' calls only replace parameters and never the command text.
        cmd1 = con.CreateCommand
        cmd2 = con.CreateCommand
        cmd3 = con.CreateCommand
        cmd4 = con.CreateCommand
        cmd5 = con.CreateCommand
        cmd6 = con.CreateCommand

        ' The statement text and the parameter-name arrays (paramCHOKYO, paramCHOKYO_SEISEKI) used
        ' by the SetInfo methods both come from SharedSql.sql, so a change to one must be matched
        ' in the other.
        cmd1.CommandText = SharedSql.sql.selectCHOKYO
        cmd2.CommandText = SharedSql.sql.selectCHOKYO_SEISEKI
        cmd3.CommandText = SharedSql.sql.insertCHOKYO
        cmd4.CommandText = SharedSql.sql.insertCHOKYO_SEISEKI
        ' The delete commands are bound only through SetInfoParentKey and SetInfoChildKey, the
        ' same binders used by the lookups in cmd1 and cmd2, so the lookup and the delete for a
        ' record receive identical key values.
        cmd5.CommandText = SharedSql.sql.deleteCHOKYO
        cmd6.CommandText = SharedSql.sql.deleteCHOKYO_SEISEKI

    End Sub

    '========================================================================
    'データ追加処理
    '   【引数】Byte　()  bBuff : バイナリバッファ
    '   【戻値】Integer　更新件数
    '========================================================================
    Public Function Add(ByRef bBuff() As Byte) As Integer

        ' SetData fills the whole structure from the buffer. Afterwards parentInfo holds the one
        ' CHOKYO part and childInfo holds the CHOKYO_SEISEKI entries.
        Dim ch As New JVLink_Stluct.JV_CH
        ch.SetData(bBuff)

        ' Every child entry is processed before the parent. An empty childInfo array skips the
        ' loop, and only the parent is then written.
        Dim idx As Integer
        For idx = 0 To ch.childInfo.Length - 1
            ' The Boolean result is discarded, so a child skipped because its stored row is newer
            ' looks the same to the caller as one that was written. A database failure stops the
            ' loop with an EveryDbException, and earlier children stay written.
            AddChild(ch.childInfo(idx))
        Next

        ' The parent runs last. If it throws, the children handled above have already been
        ' inserted or replaced.
        AddParent(ch.parentInfo)

        ' The count is 1 plus the number of child entries, whatever happened to each one. For
        ' example, a buffer with 3 child entries returns 4 even when every row was skipped as
        ' older.
        Add = 1 + ch.childInfo.Length

    End Function

    ''' <summary>
    ''' Writes the parent record according to CheckExistParent. Code 0 inserts, code 1 deletes the
    ''' stored row and inserts the new one, and code 2 leaves the table unchanged. The result is
    ''' True when a write happened and False only in the skip case. Insert or delete failures are
    ''' raised as EveryDbException rather than returned as False.
    ''' </summary>
    Public Function AddParent(ByRef info As JVLink_Stluct.CHOKYO) As Boolean

        Dim ret As Boolean = False

        ' The lookup is keyed by chokyosiCode alone (see SetInfoParentKey), so at most the one row
        ' the select returns first is considered.
        Dim retcd As Integer = CheckExistParent(info)

        If retcd = 0 Then
            InsertDBParent(info)
            ret = True
        ElseIf retcd = 1 Then
            ' Code 1 covers both an older-or-equal stored date and a stored null date; either way
            ' the full record replaces the stored one.
            UpdateDBParent(info)
            ret = True
        Else
            ' Code 2 means the stored creation date is later than this record's, so the newer
            ' stored data is kept and nothing is executed.
            ret = False
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Same decision as AddParent for one child entry, keyed by chokyosiCode plus num. Entries with
    ''' the same code and different num are looked up, inserted and replaced independently.
    ''' </summary>
    Public Function AddChild(ByRef info As JVLink_Stluct.CHOKYO_SEISEKI) As Boolean

        Dim ret As Boolean = False

        ' A value other than 0, 1 or 2 never comes from CheckExistChild, so the Else branch here
        ' means only the newer-stored case.
        Dim retcd As Integer = CheckExistChild(info)

        If retcd = 0 Then
            InsertDBChild(info)
            ret = True
        ElseIf retcd = 1 Then
            UpdateDBChild(info)
            ret = True
        Else
            ret = False
        End If

        Return ret

    End Function

    '========================================================================
    'データ存在チェック処理
    '   【引数】JVLink_Stluct.CHOKYO info : 調教師データ
    '   【戻値】Integer 0:存在しない、1:存在する、2:新しい
    '========================================================================
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.CHOKYO) As Integer

        ' cmd1 is shared and reused for every record, so the previous record's binding is removed
        ' first. Without this, each call would add another parameter with the same name.
        cmd1.Parameters.Clear()
        ' Only the code field, under the name at paramCHOKYO(3), is bound, so the lookup compares
        ' chokyosiCode alone.
        SetInfoParentKey(cmd1, info)
        ' ExecuteScalar yields the first column of the first row. When no row matches, the result
        ' is Nothing, and that is reported as 0, meaning insert.
        Dim ret_obj As Object = cmd1.ExecuteScalar
        ' A stored row with a null creation date is replaced.
        If ret_obj Is Nothing Then
            CheckExistParent = 0
            Exit Function
        ElseIf DBNull.Value.Equals(ret_obj) Then
            ' This check must come before the CType below, because converting DBNull.Value to
            ' String throws.
            CheckExistParent = 1
            Exit Function
        End If

        Dim makeDate As String
        ' The stored value is handled as text, so the comparison that follows is a string
        ' comparison, not a date calculation.
        makeDate = CType(ret_obj, String)

        ' For equal-length digit strings, character-by-character order equals numeric order. For
        ' example, stored "00001234" against incoming "00001240": the stored value is not greater,
        ' so the result is 1 and the row is replaced. With the values swapped the result is 2 and
        ' the write is skipped. Values of different lengths would not order numerically.
        If makeDate <= info.makeDate Then
            ' Equal dates also give 1, so a record sent again with the same creation date still
            ' replaces the stored row.
            CheckExistParent = 1
        Else
            ' Only a strictly greater stored date reaches this branch.
            CheckExistParent = 2
        End If

    End Function

    '========================================================================
    'データ存在チェック処理
    '   【引数】JVLink_Stluct.CHOKYO_SEISEKI info : 調教師成績データ
    '   【戻値】Integer 0:存在しない、1:存在する、2:新しい
    '========================================================================
    Private Function CheckExistChild(ByRef info As JVLink_Stluct.CHOKYO_SEISEKI) As Integer

        ' Same flow and return codes as CheckExistParent, but it runs cmd2 with the two-part child
        ' key.
        cmd2.Parameters.Clear()
        ' Binds chokyosiCode and num under paramCHOKYO_SEISEKI(1) and (2), the same names
        ' SetInfoChild uses for those fields.
        SetInfoChildKey(cmd2, info)
        Dim ret_obj As Object = cmd2.ExecuteScalar
        If ret_obj Is Nothing Then
            CheckExistChild = 0
            Exit Function
        ElseIf DBNull.Value.Equals(ret_obj) Then
            CheckExistChild = 1
            Exit Function
        End If

        Dim makeDate As String
        makeDate = CType(ret_obj, String)

        ' Uses the same textual comparison as the parent: an older or equal stored date gives 1, a
        ' later one gives 2.
        If makeDate <= info.makeDate Then
            CheckExistChild = 1
        Else
            CheckExistChild = 2
        End If

    End Function

    '========================================================================
    ' Insert
    ' 戻り値 True:成功 False:失敗
    '========================================================================
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.CHOKYO) As Boolean

        ' cmd3 is also used by UpdateDBParent through this method, so clearing here covers both
        ' the fresh-insert path and the reinsert path.
        cmd3.Parameters.Clear()
        ' Binds all 42 CHOKYO columns in paramCHOKYO order, 0 through 41.
        SetInfoParent(cmd3, info)
        Dim ret_int As Integer = cmd3.ExecuteNonQuery()
        ' A successful insert must affect exactly one row. Any other count raises
        ' EveryDbException, which propagates out of AddParent and Add.
        If ret_int <> 1 Then
            Dim errMsg As String = "CHOKYOデータのInsertに失敗しました。"
            Throw New EveryDbException(errMsg)
        End If

    End Function

    ''' <summary>
    ''' Child counterpart of InsertDBParent, using cmd4. It is reached both for new keys and as the
    ''' second half of UpdateDBChild.
    ''' </summary>
    Public Function InsertDBChild(ByRef info As JVLink_Stluct.CHOKYO_SEISEKI) As Boolean

        cmd4.Parameters.Clear()
        ' Binds all 176 CHOKYO_SEISEKI columns in paramCHOKYO_SEISEKI order, 0 through 175.
        SetInfoChild(cmd4, info)
        Dim ret_int As Integer = cmd4.ExecuteNonQuery()
        ' As with the parent, any affected-row count other than one raises EveryDbException and
        ' ends the current Add call.
        If ret_int <> 1 Then
            Dim errMsg As String = "CHOKYO_SEISEKIデータのInsertに失敗しました。"
            Throw New EveryDbException(errMsg)
        End If

    End Function

    '========================================================================
    'データ更新処理
    '========================================================================
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.CHOKYO) As Boolean

        '削除実行
        cmd5.Parameters.Clear()
        ' Deletes by the same single key the lookup used, so only chokyosiCode selects the row to
        ' remove.
        SetInfoParentKey(cmd5, info)
        Dim ret_int As Integer = cmd5.ExecuteNonQuery()
        ' Exactly one row must be removed. A count of zero, for instance when the row disappeared
        ' after the lookup, or a count above one raises EveryDbException before anything is
        ' inserted.
        If ret_int <> 1 Then
            Dim errMsg As String = "CHOKYOデータの削除に失敗しました。"
            Throw New EveryDbException(errMsg)
        End If

        ' The update is completed by inserting the full record again. The delete above and this
        ' insert are two separate statements, and this class opens no transaction around them.
        InsertDBParent(info)

    End Function

    ''' <summary>
    ''' Child counterpart of UpdateDBParent: delete through cmd6 by chokyosiCode and num, then
    ''' reinsert all 176 columns through cmd4.
    ''' </summary>
    Public Function UpdateDBChild(ByRef info As JVLink_Stluct.CHOKYO_SEISEKI) As Boolean

        '削除実行
        cmd6.Parameters.Clear()
        ' Uses the two-part key, so only the entry with this num is removed and other num values
        ' for the same code are untouched.
        SetInfoChildKey(cmd6, info)
        Dim ret_int As Integer = cmd6.ExecuteNonQuery()
        ' A delete count other than one stops the update before reinsertion, so the stored row is
        ' left as the delete found it.
        If ret_int <> 1 Then
            Dim errMsg As String = "CHOKYO_SEISEKIデータの削除に失敗しました。"
            Throw New EveryDbException(errMsg)
        End If

        ' Reinserts through InsertDBChild, which clears and rebinds cmd4 itself.
        InsertDBChild(info)

    End Function

    ''' <summary>
    ''' Appends the 42 CHOKYO parameters to cmd in paramCHOKYO index order. Each call pairs a name,
    ''' a struct field and a width passed to EveryDbParameter.create, for example 8 for the makeDate
    ''' field. Indices 0 to 14 are single fields. Indices 15 to 41 are three blocks of nine for
    ''' saikinJyusyo1 to saikinJyusyo3: field j (0 = SaikinJyusyoid through 8 = Bamei) of block n
    ''' sits at 15 + 9×(n−1) + j. For example, saikinJyusyo2Hondai is at 15 + 9 + 1 = 25. Parameters
    ''' are appended, not replaced, so the caller clears the collection first.
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.CHOKYO)

        '　レコード種別ID
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(0), info.recordSpec, 2))
        '　データ区分
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(1), info.dataKubun, 1))
        '　データ作成年月日
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(2), info.makeDate, 8))
        '　調教師コード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(3), info.chokyosiCode, 5))
        '　抹消区分
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(4), info.delKubun, 1))
        '　最終更新月日
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(5), info.issueDate, 8))
        '　抹消年月日
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(6), info.delDate, 8))
        '　生年月日
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(7), info.birthDate, 8))
        '　調教師名
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(8), info.chokyosiName, 34))
        '　調教師名半角カナ
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(9), info.chokyosiNameKana, 30))
        '　調教師名略称
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(10), info.chokyosiRyakusyo, 8))
        '　調教師名欧字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(11), info.chokyosiNameEng, 80))
        '　性別コード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(12), info.sexCD, 1))
        '　東西所属コード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(13), info.tozaiCD, 1))
        '　招待地域名
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(14), info.syotai, 20))
        '　最近重賞_競走名_最近重賞馬Id
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(15), info.saikinJyusyo1SaikinJyusyoid, 16))
        '　最近重賞_競走名_本題
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(16), info.saikinJyusyo1Hondai, 60))
        '　最近重賞_競走名_略称10文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(17), info.saikinJyusyo1Ryakusyo10, 20))
        '　最近重賞_競走名_略称6文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(18), info.saikinJyusyo1Ryakusyo6, 12))
        '　最近重賞_競走名_略称3文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(19), info.saikinJyusyo1Ryakusyo3, 6))
        '　最近重賞_競走名_グレードコード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(20), info.saikinJyusyo1GradeCD, 1))
        '　最近重賞_競走名_出走頭数
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(21), info.saikinJyusyo1SyussoTosu, 2))
        '　最近重賞_競走名_血統登録番号
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(22), info.saikinJyusyo1KettoNum, 10))
        '　最近重賞_競走名_馬名
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(23), info.saikinJyusyo1Bamei, 36))
        '　最近重賞_競走名_最近重賞馬Id
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(24), info.saikinJyusyo2SaikinJyusyoid, 16))
        '　最近重賞_競走名_本題
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(25), info.saikinJyusyo2Hondai, 60))
        '　最近重賞_競走名_略称10文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(26), info.saikinJyusyo2Ryakusyo10, 20))
        '　最近重賞_競走名_略称6文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(27), info.saikinJyusyo2Ryakusyo6, 12))
        '　最近重賞_競走名_略称3文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(28), info.saikinJyusyo2Ryakusyo3, 6))
        '　最近重賞_競走名_グレードコード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(29), info.saikinJyusyo2GradeCD, 1))
        '　最近重賞_競走名_出走頭数
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(30), info.saikinJyusyo2SyussoTosu, 2))
        '　最近重賞_競走名_血統登録番号
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(31), info.saikinJyusyo2KettoNum, 10))
        '　最近重賞_競走名_馬名
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(32), info.saikinJyusyo2Bamei, 36))
        '　最近重賞_競走名_最近重賞馬Id
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(33), info.saikinJyusyo3SaikinJyusyoid, 16))
        '　最近重賞_競走名_本題
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(34), info.saikinJyusyo3Hondai, 60))
        '　最近重賞_競走名_略称10文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(35), info.saikinJyusyo3Ryakusyo10, 20))
        '　最近重賞_競走名_略称6文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(36), info.saikinJyusyo3Ryakusyo6, 12))
        '　最近重賞_競走名_略称3文字
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(37), info.saikinJyusyo3Ryakusyo3, 6))
        '　最近重賞_競走名_グレードコード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(38), info.saikinJyusyo3GradeCD, 1))
        '　最近重賞_競走名_出走頭数
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(39), info.saikinJyusyo3SyussoTosu, 2))
        '　最近重賞_競走名_血統登録番号
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(40), info.saikinJyusyo3KettoNum, 10))
        '　最近重賞_競走名_馬名
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(41), info.saikinJyusyo3Bamei, 36))

    End Sub

    ''' <summary>
    ''' Appends the 176 CHOKYO_SEISEKI parameters in index order. Indices 0 to 3 are makeDate,
    ''' chokyosiCode, num and setYear. Indices 4 to 7 are four Syokin fields of width 10. Indices 8
    ''' to 19 are heichi and syogai Chakukaisu1 to Chakukaisu6. Indices 20 to 139 are twenty jyo
    ''' blocks of six, and 140 to 175 are six kyori blocks of six. Field k of jyo block n sits at 20
    ''' + 6×(n−1) + (k−1); for example, jyo3Chakukaisu2 is at 20 + 12 + 1 = 33. The kyori blocks use
    ''' base 140, so kyori4Chakukaisu3 is at 140 + 18 + 2 = 160.
    ''' </summary>
    Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.CHOKYO_SEISEKI)

        '　データ作成年月日
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(0), info.makeDate, 8))
        '　調教師コード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(1), info.chokyosiCode, 5))
        '　年数
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(2), info.num, 1))
        '　設定年
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(3), info.setYear, 4))
        '　本賞金_平地
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(4), info.honSyokinHeichi, 10))
        '　本賞金_障害
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(5), info.honSyokinSyogai, 10))
        '　付加賞金_平地
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(6), info.fukaSyokinHeichi, 10))
        '　付加賞金_障害
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(7), info.fukaSyokinSyogai, 10))
        '　平地着回数_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(8), info.heichiChakukaisu1, 6))
        '　平地着回数_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(9), info.heichiChakukaisu2, 6))
        '　平地着回数_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(10), info.heichiChakukaisu3, 6))
        '　平地着回数_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(11), info.heichiChakukaisu4, 6))
        '　平地着回数_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(12), info.heichiChakukaisu5, 6))
        '　平地着回数_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(13), info.heichiChakukaisu6, 6))
        '　障害着回数_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(14), info.syogaiChakukaisu1, 6))
        '　障害着回数_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(15), info.syogaiChakukaisu2, 6))
        '　障害着回数_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(16), info.syogaiChakukaisu3, 6))
        '　障害着回数_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(17), info.syogaiChakukaisu4, 6))
        '　障害着回数_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(18), info.syogaiChakukaisu5, 6))
        '　障害着回数_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(19), info.syogaiChakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(20), info.jyo1Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(21), info.jyo1Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(22), info.jyo1Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(23), info.jyo1Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(24), info.jyo1Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(25), info.jyo1Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(26), info.jyo2Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(27), info.jyo2Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(28), info.jyo2Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(29), info.jyo2Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(30), info.jyo2Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(31), info.jyo2Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(32), info.jyo3Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(33), info.jyo3Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(34), info.jyo3Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(35), info.jyo3Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(36), info.jyo3Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(37), info.jyo3Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(38), info.jyo4Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(39), info.jyo4Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(40), info.jyo4Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(41), info.jyo4Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(42), info.jyo4Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(43), info.jyo4Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(44), info.jyo5Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(45), info.jyo5Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(46), info.jyo5Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(47), info.jyo5Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(48), info.jyo5Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(49), info.jyo5Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(50), info.jyo6Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(51), info.jyo6Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(52), info.jyo6Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(53), info.jyo6Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(54), info.jyo6Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(55), info.jyo6Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(56), info.jyo7Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(57), info.jyo7Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(58), info.jyo7Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(59), info.jyo7Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(60), info.jyo7Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(61), info.jyo7Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(62), info.jyo8Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(63), info.jyo8Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(64), info.jyo8Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(65), info.jyo8Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(66), info.jyo8Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(67), info.jyo8Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(68), info.jyo9Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(69), info.jyo9Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(70), info.jyo9Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(71), info.jyo9Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(72), info.jyo9Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(73), info.jyo9Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(74), info.jyo10Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(75), info.jyo10Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(76), info.jyo10Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(77), info.jyo10Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(78), info.jyo10Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(79), info.jyo10Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(80), info.jyo11Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(81), info.jyo11Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(82), info.jyo11Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(83), info.jyo11Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(84), info.jyo11Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(85), info.jyo11Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(86), info.jyo12Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(87), info.jyo12Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(88), info.jyo12Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(89), info.jyo12Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(90), info.jyo12Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(91), info.jyo12Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(92), info.jyo13Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(93), info.jyo13Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(94), info.jyo13Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(95), info.jyo13Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(96), info.jyo13Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(97), info.jyo13Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(98), info.jyo14Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(99), info.jyo14Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(100), info.jyo14Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(101), info.jyo14Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(102), info.jyo14Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(103), info.jyo14Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(104), info.jyo15Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(105), info.jyo15Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(106), info.jyo15Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(107), info.jyo15Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(108), info.jyo15Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(109), info.jyo15Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(110), info.jyo16Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(111), info.jyo16Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(112), info.jyo16Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(113), info.jyo16Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(114), info.jyo16Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(115), info.jyo16Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(116), info.jyo17Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(117), info.jyo17Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(118), info.jyo17Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(119), info.jyo17Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(120), info.jyo17Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(121), info.jyo17Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(122), info.jyo18Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(123), info.jyo18Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(124), info.jyo18Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(125), info.jyo18Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(126), info.jyo18Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(127), info.jyo18Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(128), info.jyo19Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(129), info.jyo19Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(130), info.jyo19Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(131), info.jyo19Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(132), info.jyo19Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(133), info.jyo19Chakukaisu6, 6))
        '　成績状態情報_競走場所コード_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(134), info.jyo20Chakukaisu1, 6))
        '　成績状態情報_競走場所コード_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(135), info.jyo20Chakukaisu2, 6))
        '　成績状態情報_競走場所コード_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(136), info.jyo20Chakukaisu3, 6))
        '　成績状態情報_競走場所コード_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(137), info.jyo20Chakukaisu4, 6))
        '　成績状態情報_競走場所コード_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(138), info.jyo20Chakukaisu5, 6))
        '　成績状態情報_競走場所コード_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(139), info.jyo20Chakukaisu6, 6))
        '　成績状態情報_距離_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(140), info.kyori1Chakukaisu1, 6))
        '　成績状態情報_距離_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(141), info.kyori1Chakukaisu2, 6))
        '　成績状態情報_距離_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(142), info.kyori1Chakukaisu3, 6))
        '　成績状態情報_距離_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(143), info.kyori1Chakukaisu4, 6))
        '　成績状態情報_距離_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(144), info.kyori1Chakukaisu5, 6))
        '　成績状態情報_距離_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(145), info.kyori1Chakukaisu6, 6))
        '　成績状態情報_距離_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(146), info.kyori2Chakukaisu1, 6))
        '　成績状態情報_距離_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(147), info.kyori2Chakukaisu2, 6))
        '　成績状態情報_距離_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(148), info.kyori2Chakukaisu3, 6))
        '　成績状態情報_距離_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(149), info.kyori2Chakukaisu4, 6))
        '　成績状態情報_距離_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(150), info.kyori2Chakukaisu5, 6))
        '　成績状態情報_距離_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(151), info.kyori2Chakukaisu6, 6))
        '　成績状態情報_距離_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(152), info.kyori3Chakukaisu1, 6))
        '　成績状態情報_距離_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(153), info.kyori3Chakukaisu2, 6))
        '　成績状態情報_距離_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(154), info.kyori3Chakukaisu3, 6))
        '　成績状態情報_距離_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(155), info.kyori3Chakukaisu4, 6))
        '　成績状態情報_距離_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(156), info.kyori3Chakukaisu5, 6))
        '　成績状態情報_距離_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(157), info.kyori3Chakukaisu6, 6))
        '　成績状態情報_距離_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(158), info.kyori4Chakukaisu1, 6))
        '　成績状態情報_距離_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(159), info.kyori4Chakukaisu2, 6))
        '　成績状態情報_距離_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(160), info.kyori4Chakukaisu3, 6))
        '　成績状態情報_距離_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(161), info.kyori4Chakukaisu4, 6))
        '　成績状態情報_距離_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(162), info.kyori4Chakukaisu5, 6))
        '　成績状態情報_距離_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(163), info.kyori4Chakukaisu6, 6))
        '　成績状態情報_距離_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(164), info.kyori5Chakukaisu1, 6))
        '　成績状態情報_距離_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(165), info.kyori5Chakukaisu2, 6))
        '　成績状態情報_距離_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(166), info.kyori5Chakukaisu3, 6))
        '　成績状態情報_距離_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(167), info.kyori5Chakukaisu4, 6))
        '　成績状態情報_距離_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(168), info.kyori5Chakukaisu5, 6))
        '　成績状態情報_距離_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(169), info.kyori5Chakukaisu6, 6))
        '　成績状態情報_距離_1着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(170), info.kyori6Chakukaisu1, 6))
        '　成績状態情報_距離_2着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(171), info.kyori6Chakukaisu2, 6))
        '　成績状態情報_距離_3着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(172), info.kyori6Chakukaisu3, 6))
        '　成績状態情報_距離_4着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(173), info.kyori6Chakukaisu4, 6))
        '　成績状態情報_距離_5着
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(174), info.kyori6Chakukaisu5, 6))
        '　成績状態情報_距離_着外
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(175), info.kyori6Chakukaisu6, 6))

    End Sub

    ''' <summary>
    ''' Binds only the parent key for cmd1 and cmd5. It reuses the name at paramCHOKYO(3) with width
    ''' 5, exactly as SetInfoParent binds chokyosiCode, so lookup, delete and insert refer to the
    ''' code under one parameter name.
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.CHOKYO)

        '　調教師コード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO(3), info.chokyosiCode, 5))
    End Sub

    ''' <summary>
    ''' Binds the two-part child key for cmd2 and cmd6: chokyosiCode at width 5 and num at width 1.
    ''' The names and widths are the ones SetInfoChild uses at indices 1 and 2. Like the other
    ''' binders it only appends, so callers clear the collection beforehand.
    ''' </summary>
    Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.CHOKYO_SEISEKI)

        '　調教師コード
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(1), info.chokyosiCode, 5))
        '　年数
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramCHOKYO_SEISEKI(2), info.num, 1))

    End Sub

End Class
