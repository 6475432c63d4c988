''' <summary>
''' Decodes one fixed-layout record buffer into a MINING structure and writes it to the database
''' through three commands created once on the given connection. Add splits the buffer and hands the
''' structure to AddParent. AddParent looks up the stored makeDate by six key fields with cmd1 and
''' then does one of three things: it inserts with cmd2, it deletes with cmd3 and re-inserts, or it
''' skips. Every call clears and rebuilds the parameters of its command before running it, so no
''' values carry over between records. An insert or delete that does not affect exactly one row
''' raises EveryDbException.
''' </summary>
Friend Class clsImportDM
    'DB接続
    Dim con As IDbConnection

    'DBコマンド
    Public Shared cmd1 As IDbCommand
    ''' <summary>
    ''' Runs the insert whose parameters SetInfoParent builds. Like cmd1 and cmd3 it is Shared, so
    ''' constructing a second instance replaces the commands that every instance uses.
    ''' </summary>
    Public Shared cmd2 As IDbCommand
    ''' <summary>
    ''' Runs the keyed delete. Only UpdateDBParent uses it, right before re-inserting the same
    ''' record.
    ''' </summary>
    Public Shared cmd3 As IDbCommand

    '---------------------------------------------------------------------------------------
    'Method   : New
    'Overview : 初期処理
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Sub New(ByRef cn As IDbConnection)
        'DB接続
        con = cn

        'DBコマンド生成
        cmd1 = con.CreateCommand()
        ' All three commands are bound to the same connection, so the lookup, delete and insert
        ' for a record go through that one connection in sequence.
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()

        'SQL設定
        cmd1.CommandText = SharedSql.sql.selectMINING
        ' The SQL text is set once here and never changes. Only the parameter lists differ from
        ' record to record.
        cmd2.CommandText = SharedSql.sql.insertMINING
        cmd3.CommandText = SharedSql.sql.deleteMINING
    End Sub

    '---------------------------------------------------------------------------------------
    'Method   : Add
    'Overview : データ格納
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Function Add(ByRef bBuff() As Byte) As Integer
        ' A new structure per call, so no field values from a previous record can leak into this
        ' one.
        Dim dm As New JVLink_Stluct.JV_DM

        'バッファを構造体に分解
        dm.SetData(bBuff)

        'データをテーブルに追加
        AddParent(dm.parentInfo)

        ' AddParent's result is discarded, so 1 is returned even when the record was skipped as
        ' older than the stored row.
        Return 1
    End Function

    '---------------------------------------------------------------------------------------
    'Method   : AddParent
    'Overview : データをテーブルに追加する
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Function AddParent(ByRef info As JVLink_Stluct.MINING) As Boolean
        ' Starts at False; only the insert and replace branches set it to True.
        Dim ret As Boolean = False
        Dim retInt As Integer

        '-----------------------------------------
        '        既存レコード有無の確認
        '-----------------------------------------
        retInt = CheckExistParent(info)

        ' retInt is 0 when no row exists, 1 when the row's makeDate is null or not newer than the
        ' incoming one, and 2 when the stored row is newer.
        If retInt = 0 Then
            'データの存在しない場合に挿入
            InsertDBParent(info)
            ' Any exception from InsertDBParent propagates before this line, so True means the
            ' insert affected exactly one row.
            ret = True
        ElseIf retInt = 1 Then
            '既存レコードの作成日時≦ダウンロードデータの作成日時の場合に更新
            UpdateDBParent(info)
            ' Reached for equal makeDate values too, so re-importing an identical record deletes
            ' and rewrites its row.
            ret = True
        Else
            'ダウンロードデータの作成日時＜既存レコードの作成日時の場合何もしない
            ret = False
        End If

        ' True means the table now holds this record's values; False means the stored row was kept
        ' unchanged.
        Return ret
    End Function

    '---------------------------------------------------------------------------------------
    'Method   : CheckExistParent
    'Overview : 既存レコード確認
    'Argument :  
    '---------------------------------------------------------------------------------------
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.MINING) As Integer
        'パラメータクリア
        cmd1.Parameters.Clear()

        '親情報セット
        SetInfoParentKey(cmd1, info)

        'SQL実行
        Dim ret As Object = cmd1.ExecuteScalar
        ' Holds the stored makeDate for comparison with the incoming one.
        Dim makeDate As String

        '該当データが存在しない場合
        If ret Is Nothing Then
            ' IDbCommand.ExecuteScalar returns Nothing when the query yields no row, which means
            ' no record with these six key values exists.
            Return 0
        ElseIf DBNull.Value.Equals(ret) Then
            ' A row exists but its makeDate column is null; with nothing to compare, the incoming
            ' record is treated as newer and replaces it.
            Return 1
        Else
            ' Implicit Object-to-String conversion of the scalar result.
            makeDate = ret

            ' Compares the two as strings, character by character. With equal-length digit strings
            ' such as the 8-character makeDate, this matches numeric order. For example, a stored
            ' "00000200" against an incoming "00000150" differs first at '2' versus '1'. The
            ' stored value is greater, so 2 is returned and the record is skipped. Equal strings
            ' return 1.
            If makeDate <= info.makeDate Then
                '該当データが存在し、取得したデータの作成日時が新しい場合
                Return 1
            Else
                '該当データが存在し、取得したデータの作成日時が古い場合
                Return 2
            End If
        End If
    End Function

    '---------------------------------------------------------------------------------------
    'Method   : InsertDBParent
    'Overview : 親テーブル新規レコード追加
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.MINING) As Boolean
        'パラメータクリア
        cmd2.Parameters.Clear()

        '親情報セット
        SetInfoParent(cmd2, info)

        ' ExecuteNonQuery returns the affected row count; a single-row insert should report 1.
        Dim iRet As Integer = cmd2.ExecuteNonQuery()

        'エラーチェック
        If iRet <> 1 Then
            ' Any count other than 1 is treated as failure, including a provider that reports 0 or
            ' -1.
            Dim msg As String
            msg = "MININGデータのInsertに失敗しました。"
            ' Thrown to the caller of Add; nothing in this class catches it.
            Throw New EveryDbException(msg)
        End If
    End Function

    '---------------------------------------------------------------------------------------
    'Method   : UpdateDBParent
    'Overview : 親テーブルレコード更新
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.MINING) As Boolean
        '-------------------------------------------------------------
        '    基本データを削除後、Insert
        '-------------------------------------------------------------
        'パラメータクリア
        cmd3.Parameters.Clear()

        '親情報セット
        SetInfoParentKey(cmd3, info)

        ' Deletes by the six key fields alone, the same keys CheckExistParent looked up, so the
        ' row found there is the one removed.
        Dim iRet As Integer = cmd3.ExecuteNonQuery()

        'エラーチェック
        If iRet <> 1 Then
            Dim msg As String
            ' Zero rows deleted, or more than one, stops the update here, and the re-insert below
            ' is never attempted.
            msg = "MININGデータの削除に失敗しました。"
            ' Raised after the delete has already run, so when more than one row was removed they
            ' stay removed unless the caller's transaction, if any, is rolled back.
            Throw New EveryDbException(msg)
        End If

        '-------------------------------------------------------------
        '    再Insert
        '-------------------------------------------------------------
        InsertDBParent(info)
    End Function

    '---------------------------------------------------------------------------------------
    'Method   : SetInfoParent
    'Overview : 親テーブル共通パラメータ設定
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.MINING)

        ' Adds all 82 parameters in index order 0 to 81, taking names from
        ' SharedSql.sql.paramMINING by index. The third argument of EveryDbParameter.create is the
        ' field's fixed width. Adding, removing or reordering an entry must stay consistent with
        ' paramMINING and the insert text.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(0), info.recordSpec, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(1), info.dataKubun, 1))
        ' makeDate, width 8, is also the value CheckExistParent compares as a string against the
        ' stored row.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(2), info.makeDate, 8))
        ' Indices 3 to 8 are the key fields; SetInfoParentKey reuses exactly these names and
        ' widths.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(7), info.nichiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(8), info.raceNum, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(9), info.makeHM, 4))
        ' From here the same four fields repeat for 18 entries: umaban (width 2), dMTime (width
        ' 5), dMGosaP (width 4) and dMGosaM (width 4). Entry n occupies indices 10 + 4 × (n − 1)
        ' through 13 + 4 × (n − 1). For example, entry 3 spans 18 to 21.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(10), info.umaban1, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(11), info.dMTime1, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(12), info.dMGosaP1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(13), info.dMGosaM1, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(14), info.umaban2, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(15), info.dMTime2, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(16), info.dMGosaP2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(17), info.dMGosaM2, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(18), info.umaban3, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(19), info.dMTime3, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(20), info.dMGosaP3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(21), info.dMGosaM3, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(22), info.umaban4, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(23), info.dMTime4, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(24), info.dMGosaP4, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(25), info.dMGosaM4, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(26), info.umaban5, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(27), info.dMTime5, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(28), info.dMGosaP5, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(29), info.dMGosaM5, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(30), info.umaban6, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(31), info.dMTime6, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(32), info.dMGosaP6, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(33), info.dMGosaM6, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(34), info.umaban7, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(35), info.dMTime7, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(36), info.dMGosaP7, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(37), info.dMGosaM7, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(38), info.umaban8, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(39), info.dMTime8, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(40), info.dMGosaP8, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(41), info.dMGosaM8, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(42), info.umaban9, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(43), info.dMTime9, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(44), info.dMGosaP9, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(45), info.dMGosaM9, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(46), info.umaban10, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(47), info.dMTime10, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(48), info.dMGosaP10, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(49), info.dMGosaM10, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(50), info.umaban11, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(51), info.dMTime11, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(52), info.dMGosaP11, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(53), info.dMGosaM11, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(54), info.umaban12, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(55), info.dMTime12, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(56), info.dMGosaP12, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(57), info.dMGosaM12, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(58), info.umaban13, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(59), info.dMTime13, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(60), info.dMGosaP13, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(61), info.dMGosaM13, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(62), info.umaban14, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(63), info.dMTime14, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(64), info.dMGosaP14, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(65), info.dMGosaM14, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(66), info.umaban15, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(67), info.dMTime15, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(68), info.dMGosaP15, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(69), info.dMGosaM15, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(70), info.umaban16, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(71), info.dMTime16, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(72), info.dMGosaP16, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(73), info.dMGosaM16, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(74), info.umaban17, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(75), info.dMTime17, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(76), info.dMGosaP17, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(77), info.dMGosaM17, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(78), info.umaban18, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(79), info.dMTime18, 5))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(80), info.dMGosaP18, 4))
        ' Index 81 is the last entry's dMGosaM, the closing parameter of the 82 the insert uses.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(81), info.dMGosaM18, 4))
    End Sub

    '---------------------------------------------------------------------------------------
    'Method   : SetInfoParentKey
    'Overview : 親テーブルキー項目のパラメータ設定
    'Argument :  
    '---------------------------------------------------------------------------------------
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.MINING)
        ' Shared by the lookup (cmd1) and the delete (cmd3), so both address rows by the same six
        ' fields: year, monthDay, jyoCD, kaiji, nichiji and raceNum. A key change must be made
        ' here to keep lookup and delete aligned.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(3), info.year, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(4), info.monthDay, 4))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(5), info.jyoCD, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(6), info.kaiji, 2))
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(7), info.nichiji, 2))
        ' raceNum is the last key field; the parameter list ends here without makeDate, so lookup
        ' and delete match on the key regardless of the stored date.
        cmd.Parameters.Add(EveryDbParameter.create(SharedSql.sql.paramMINING(8), info.raceNum, 2))
    End Sub

End Class
