' Saves race records parsed from raw byte buffers into a database table. A record is inserted when
' its key is absent and replaced when the stored row is not newer. Add parses the buffer and hands
' the structure to AddParent. AddParent asks CheckExistParent for a 0, 1 or 2 verdict, then calls
' InsertDBParent, calls UpdateDBParent, or writes nothing. The lookup, insert and delete commands
' are created once in the constructor and reused for every record, so each method clears a
' command's parameters before binding new ones. SetInfoParentKey binds the key for both the lookup
' and the delete, and SetInfoParent binds every column for the insert.
Option Explicit On 



''' <summary>
''' The constructor must run before any other member is used, because it is the only place cmd1 to
''' cmd3 are created. A method called while they are still Nothing fails when it touches their
''' Parameters.
''' </summary>
Class clsImportRA

#Region "メンバー変数定義"
    ''' <summary>
    ''' Holds the connection passed to the constructor. This class uses it only there, to create the
    ''' three commands.
    ''' </summary>
    Private con As System.Data.IDbConnection

    ''' <summary>
    ''' These command fields are Shared, so each construction overwrites them. All instances, and
    ''' any code that reads clsImportRA.cmd1, then use the commands of the most recently constructed
    ''' instance and its connection.
    ''' </summary>
    Public Shared cmd1 As System.Data.IDbCommand
    ''' <summary>
    ''' Insert command, used both for new rows and for the second half of a replacement in
    ''' UpdateDBParent.
    ''' </summary>
    Public Shared cmd2 As System.Data.IDbCommand
    ''' <summary>
    ''' Delete command, bound with the key fields only; UpdateDBParent requires it to affect exactly
    ''' one row.
    ''' </summary>
    Public Shared cmd3 As System.Data.IDbCommand

#End Region

#Region "コンストラクタ（初期化）"
    ''' <summary>
    ''' Only the SQL text is set here. Parameter values differ for every record, so the binding
    ''' methods add them on each call. The constructor never reassigns cn, so ByRef has no effect on
    ''' the caller's variable.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        '引数で与えられたコネクションを設定
        con = cn
        '内部で必要なコマンドを生成
        cmd1 = con.CreateCommand()
        ' Both commands come from the same connection as cmd1, so the lookup, insert and delete
        ' all run on one connection.
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        ' These SQL texts must name the same parameters from sql.paramRACE that SetInfoParentKey
        ' and SetInfoParent add to the commands.
        cmd1.CommandText = sql.selectRACE
        cmd2.CommandText = sql.insertRACE
        cmd3.CommandText = sql.deleteRACE
    End Sub
#End Region

#Region "データ追加処理"
    ''' <summary>
    ''' バイナリデータを受け取ってデータを追加
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        'パラメータ内臓の操作オブジェクトを生成
        Dim o As JVLink_Stluct.JV_RA
        ' A new structure is made on each call, so nothing parsed from an earlier buffer carries
        ' into this record. SetData fills it from bBuff, and its parentInfo is what gets stored.
        o = New JVLink_Stluct.JV_RA
        'パラメータに内容を設定
        o.SetData(bBuff)
        '実際にデータを追加
        Call AddParent(o.parentInfo)
        ' Returns 1 whatever AddParent decides, even when a newer stored row leaves the table
        ' unchanged. Insert and delete failures reach the caller as EveryDbException instead.
        Return 1
    End Function

    ''' <summary>
    ''' 指定レース詳細の構造体データを受け取ってデータを追加
    ''' </summary>
    ''' <param name="info">レースデータ</param>
    Public Function AddParent(ByRef info As JVLink_Stluct.RACE) As Boolean
        ' Holds the verdict from CheckExistParent: 0 means no row, 1 means replace, 2 means keep.
        Dim iRtn As Integer
        ' Starts as False, so the result becomes True only on a path that wrote to the table.
        AddParent = False
        'データを探し、同一データが存在しなければINSERTする
        iRtn = CheckExistParent(info)
        ' Verdict 0 means no row has this key, so a plain insert is enough. For example, an empty
        ' table gives Nothing from the lookup, which leads to a single INSERT.
        If iRtn = 0 Then
            ' Any exception from the insert leaves this method before the result is set to True.
            InsertDBParent(info)
            ' Reached only after InsertDBParent returned without throwing.
            AddParent = True
        ElseIf iRtn = 1 Then
            'データが存在して（かつ内容が違っており）変更されている場合はDelete→Insert（論理的にUpdate）
            UpdateDBParent(info)
            ' Verdict 1 means the stored row is null or not newer. Both the delete and the
            ' reinsert have succeeded by this line, because either failure throws first.
            AddParent = True
        Else
            ' Verdict 2 means the stored row is newer, so the incoming record is dropped and
            ' nothing is written. False tells the caller the table is unchanged.
            AddParent = False
        End If
    End Function

    ''' <summary>
    ''' 存在チェック処理
    ''' </summary>
    ''' <param name="info">対象データキー</param>
    ''' <returns>0:存在していない、1:存在しており内容に差異あり、2:存在しており内容に差異なし</returns>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.RACE) As Integer
        ' Holds the stored scalar as text, for a string comparison with info.makeDate.
        Dim storedMakeDate As String
        ' Holds the ExecuteScalar result. It is Nothing when no row matches and DBNull when the
        ' selected value is null; the first is no stored row, the second a stored row to replace.
        Dim tmp As Object
        'とりあえずコマンドのパラメータを初期化
        cmd1.Parameters.Clear()
        'パラメータをセット
        Call SetInfoParentKey(cmd1, info)
        'SQLを発行
        tmp = cmd1.ExecuteScalar()
        '結果セットを取る
        If tmp Is Nothing Then
            'データが該当しない
            CheckExistParent = 0
        ElseIf System.DBNull.Value.Equals(tmp) Then
            ' A null stored value gives nothing to compare against, so the row counts as outdated
            ' and is replaced.
            CheckExistParent = 1
        Else
            ' CStr turns the scalar into a String, which makes the comparison below a string
            ' comparison rather than a numeric or date one.
            storedMakeDate = CStr(tmp)
            'データは取得できたので比較
            If storedMakeDate <= info.makeDate Then
                ' String comparison goes character by character, so it orders these values
                ' numerically only when both are digit strings of equal length. Example: stored
                ' "12345678" with incoming "12345679" gives 1. Equal values also give 1, so a
                ' resend with the same makeDate still replaces the row.
                CheckExistParent = 1
            Else
                ' The stored value is later: stored "12345679" against incoming "12345678" gives
                ' 2, and the existing row is kept.
                CheckExistParent = 2
            End If
        End If
    End Function

    ''' <summary>
    ''' 指定レース詳細の構造体データを受け取ってInsertを行う
    ''' </summary>
    ''' <param name="info">レース</param>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.RACE) As Boolean
        ' Receives the affected-row count from ExecuteNonQuery.
        Dim iRtn As Integer
        ' The command is shared and reused, so clearing is required. Otherwise the previous
        ' record's parameters stay in the collection and the new ones are added after them.
        cmd2.Parameters.Clear()
        ' Binds the full row, all indices 0 to 109 of sql.paramRACE, in the order SetInfoParent
        ' adds them.
        Call SetInfoParent(cmd2, info)
        iRtn = cmd2.ExecuteNonQuery()
        ' Success means exactly one affected row; any other count raises EveryDbException.
        ' AddParent does not catch it, so it reaches the caller of Add.
        If iRtn <> 1 Then
            Dim msg As String
            msg = "RACEデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    ''' <summary>
    ''' 指定レース詳細の構造体データを受け取ってUpdateを行う
    ''' </summary>
    ''' <param name="info">レース</param>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.RACE) As Boolean
        ' Receives the delete's affected-row count.
        Dim iRtn As Integer
        ' Cleared for the same reason as cmd2: the command is shared and reused.
        cmd3.Parameters.Clear()
        ' Binds only the six key fields, so the delete selects the row by key alone.
        Call SetInfoParentKey(cmd3, info)
        ' If the key matches no row, or more than one, the count is not 1 and the method throws
        ' before anything is inserted.
        iRtn = cmd3.ExecuteNonQuery()
        If iRtn <> 1 Then
            Dim msg As String
            msg = "RACEデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If
        ' The insert runs only after a successful delete. If it throws, the delete has already
        ' been executed on the connection, and this class makes no attempt to put the removed row
        ' back.
        Call InsertDBParent(info)
    End Function

    ''' <summary>
    ''' SQLにパラメータを埋め込むメソッド（２つあるSQLのうちINSERT用パラメータ）
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.RACE)
        '親テーブルの設定
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(0), info.recordSpec, EveryDbParameter.Len.LEN_2))	'00.レコード種別ID
        ' Each parameter pairs a name from sql.paramRACE with a field of info and a fixed length.
        ' The paramRACE index matches the number in the trailing comment of each line.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(1), info.dataKubun, EveryDbParameter.Len.LEN_1))	'01.データ区分
        ' This is the makeDate that CheckExistParent compares against the stored scalar, so it is
        ' written with every insert or replacement.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(2), info.makeDate, EveryDbParameter.Len.LEN_8))	'02.データ作成年月日
        ' Indices 3 to 8 are the key fields. SetInfoParentKey binds them with the same names and
        ' values, so the lookup, delete and insert agree on which row a record belongs to.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(3), info.year, EveryDbParameter.Len.LEN_4))	'03.開催年(キー情報１）
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(4), info.monthDay, EveryDbParameter.Len.LEN_4))	'04.開催月日(キー情報２)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(5), info.jyoCD, EveryDbParameter.Len.LEN_2))	'05.競馬場コード(キー情報３)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(6), info.kaiji, EveryDbParameter.Len.LEN_2))	'06.開催回[第N回](キー情報４)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(7), info.nichiji, EveryDbParameter.Len.LEN_2))	'07.開催日目[N日目](キー情報５)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(8), info.raceNum, EveryDbParameter.Len.LEN_2))	'08.競走番号(キー情報６)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(9), info.youbiCD, EveryDbParameter.Len.LEN_1))	'09.曜日コード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(10), info.tokuNum, EveryDbParameter.Len.LEN_4))	'10.特別競走番号
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(11), info.hondai, EveryDbParameter.Len.LEN_60))	'11.競走名本題
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(12), info.fukudai, EveryDbParameter.Len.LEN_60))	'12.競走名副題	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(13), info.kakko, EveryDbParameter.Len.LEN_60))	'13.競走名カッコ内	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(14), info.hondaiEng, EveryDbParameter.Len.LEN_120))	'14.競走名本題欧字	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(15), info.fukudaiEng, EveryDbParameter.Len.LEN_120))	'15.競走名副題欧字	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(16), info.kakkoEng, EveryDbParameter.Len.LEN_120))	'16.競走名カッコ内欧字	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(17), info.ryakusyo10, EveryDbParameter.Len.LEN_20))	'17.競走名略称１０字	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(18), info.ryakusyo6, EveryDbParameter.Len.LEN_12))	'18.競走名略称６字	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(19), info.ryakusyo3, EveryDbParameter.Len.LEN_6))	'19.競走名略称３字	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(20), info.kubun, EveryDbParameter.Len.LEN_1))	'20.競走名区分	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(21), info.nkai, EveryDbParameter.Len.LEN_3))	'21.重賞回次[第N回]	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(22), info.gradeCD, EveryDbParameter.Len.LEN_1))	'22.グレードコード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(23), info.gradeCDBefore, EveryDbParameter.Len.LEN_1))	'23.変更前グレードコード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(24), info.syubetuCD, EveryDbParameter.Len.LEN_2))	'24.競争種別コード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(25), info.kigoCD, EveryDbParameter.Len.LEN_3))	'25.競走記号コード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(26), info.jyuryoCD, EveryDbParameter.Len.LEN_1))	'26.重量種別コード	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(27), info.jyokenCD1, EveryDbParameter.Len.LEN_3))	'27.競争条件コード	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(28), info.jyokenCD2, EveryDbParameter.Len.LEN_3))	'28.競争条件コード	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(29), info.jyokenCD3, EveryDbParameter.Len.LEN_3))	'29.競争条件コード	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(30), info.jyokenCD4, EveryDbParameter.Len.LEN_3))	'30.競争条件コード	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(31), info.jyokenCD5, EveryDbParameter.Len.LEN_3))	'31.競争条件コード	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(32), info.jyokenName, EveryDbParameter.Len.LEN_60))	'32.競争条件名称	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(33), info.kyori, EveryDbParameter.Len.LEN_4))	'33.距離	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(34), info.kyoriBefore, EveryDbParameter.Len.LEN_4))	'34.変更前距離	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(35), info.trackCD, EveryDbParameter.Len.LEN_2))	'35.トラックコード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(36), info.trackCDBefore, EveryDbParameter.Len.LEN_2))	'36.変更前トラックコード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(37), info.courseKubunCD, EveryDbParameter.Len.LEN_2))	'37.コース区分	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(38), info.courseKubunCDBefore, EveryDbParameter.Len.LEN_2))	'38.変更前コース区分	
        ' Prize values are bound one parameter each, all with length 8: seven current values and
        ' five previous ones, then five added ones and three previous ones.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(39), info.honsyokin1, EveryDbParameter.Len.LEN_8))	'39.本賞金１	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(40), info.honsyokin2, EveryDbParameter.Len.LEN_8))	'40.本賞金２	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(41), info.honsyokin3, EveryDbParameter.Len.LEN_8))	'41.本賞金３	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(42), info.honsyokin4, EveryDbParameter.Len.LEN_8))	'42.本賞金４	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(43), info.honsyokin5, EveryDbParameter.Len.LEN_8))	'43.本賞金５	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(44), info.honsyokin6, EveryDbParameter.Len.LEN_8))	'44.本賞金６	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(45), info.honsyokin7, EveryDbParameter.Len.LEN_8))	'45.本賞金７	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(46), info.honsyokinBefore1, EveryDbParameter.Len.LEN_8))	'46.変更前本賞金１	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(47), info.honsyokinBefore2, EveryDbParameter.Len.LEN_8))	'47.変更前本賞金２	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(48), info.honsyokinBefore3, EveryDbParameter.Len.LEN_8))	'48.変更前本賞金３	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(49), info.honsyokinBefore4, EveryDbParameter.Len.LEN_8))	'49.変更前本賞金４	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(50), info.honsyokinBefore5, EveryDbParameter.Len.LEN_8))	'50.変更前本賞金５	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(51), info.fukasyokin1, EveryDbParameter.Len.LEN_8))	'51.付加賞金１	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(52), info.fukasyokin2, EveryDbParameter.Len.LEN_8))	'52.付加賞金２	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(53), info.fukasyokin3, EveryDbParameter.Len.LEN_8))	'53.付加賞金３	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(54), info.fukasyokin4, EveryDbParameter.Len.LEN_8))	'54.付加賞金４	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(55), info.fukasyokin5, EveryDbParameter.Len.LEN_8))	'55.付加賞金５	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(56), info.fukasyokinBefore1, EveryDbParameter.Len.LEN_8))	'56.変更前付加賞金１	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(57), info.fukasyokinBefore2, EveryDbParameter.Len.LEN_8))	'57.変更前付加賞金２	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(58), info.fukasyokinBefore3, EveryDbParameter.Len.LEN_8))	'58.変更前付加賞金３	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(59), info.hassoTime, EveryDbParameter.Len.LEN_4))	'59.発走時刻	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(60), info.hassoTimeBefore, EveryDbParameter.Len.LEN_4))	'60.変更前発走時刻	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(61), info.torokuTosu, EveryDbParameter.Len.LEN_2))	'61.登録頭数	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(62), info.syussoTosu, EveryDbParameter.Len.LEN_2))	'62.出走頭数	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(63), info.nyusenTosu, EveryDbParameter.Len.LEN_2))	'63.入線頭数	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(64), info.tenkoCD, EveryDbParameter.Len.LEN_1))	'64.天候コード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(65), info.sibaBabaCD, EveryDbParameter.Len.LEN_1))	'65.芝馬場状態コード	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(66), info.dirtBabaCD, EveryDbParameter.Len.LEN_1))	'66.ダート馬場状態コード	
        ' The twenty-five lap times take indices 67 to 91 in order, each with length 3.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(67), info.lapTime1, EveryDbParameter.Len.LEN_3))	'67.ラップタイム1	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(68), info.lapTime2, EveryDbParameter.Len.LEN_3))	'68.ラップタイム2	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(69), info.lapTime3, EveryDbParameter.Len.LEN_3))	'69.ラップタイム3	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(70), info.lapTime4, EveryDbParameter.Len.LEN_3))	'70.ラップタイム4	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(71), info.lapTime5, EveryDbParameter.Len.LEN_3))	'71.ラップタイム5	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(72), info.lapTime6, EveryDbParameter.Len.LEN_3))	'72.ラップタイム6	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(73), info.lapTime7, EveryDbParameter.Len.LEN_3))	'73.ラップタイム7	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(74), info.lapTime8, EveryDbParameter.Len.LEN_3))	'74.ラップタイム8	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(75), info.lapTime9, EveryDbParameter.Len.LEN_3))	'75.ラップタイム9	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(76), info.lapTime10, EveryDbParameter.Len.LEN_3))	'76.ラップタイム10	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(77), info.lapTime11, EveryDbParameter.Len.LEN_3))	'77.ラップタイム11	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(78), info.lapTime12, EveryDbParameter.Len.LEN_3))	'78.ラップタイム12	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(79), info.lapTime13, EveryDbParameter.Len.LEN_3))	'79.ラップタイム13	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(80), info.lapTime14, EveryDbParameter.Len.LEN_3))	'80.ラップタイム14	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(81), info.lapTime15, EveryDbParameter.Len.LEN_3))	'81.ラップタイム15	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(82), info.lapTime16, EveryDbParameter.Len.LEN_3))	'82.ラップタイム16	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(83), info.lapTime17, EveryDbParameter.Len.LEN_3))	'83.ラップタイム17	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(84), info.lapTime18, EveryDbParameter.Len.LEN_3))	'84.ラップタイム18	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(85), info.lapTime19, EveryDbParameter.Len.LEN_3))	'85.ラップタイム19	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(86), info.lapTime20, EveryDbParameter.Len.LEN_3))	'86.ラップタイム20	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(87), info.lapTime21, EveryDbParameter.Len.LEN_3))	'87.ラップタイム21	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(88), info.lapTime22, EveryDbParameter.Len.LEN_3))	'88.ラップタイム22	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(89), info.lapTime23, EveryDbParameter.Len.LEN_3))	'89.ラップタイム23	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(90), info.lapTime24, EveryDbParameter.Len.LEN_3))	'90.ラップタイム24	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(91), info.lapTime25, EveryDbParameter.Len.LEN_3))	'91.ラップタイム25	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(92), info.syogaiMileTime, EveryDbParameter.Len.LEN_4))	'92.障害マイルタイム	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(93), info.haronTimeS3, EveryDbParameter.Len.LEN_3))	'93.前３ハロンタイム	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(94), info.haronTimeS4, EveryDbParameter.Len.LEN_3))	'94.前４ハロンタイム	 
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(95), info.haronTimeL3, EveryDbParameter.Len.LEN_3))	'95.後３ハロンタイム	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(96), info.haronTimeL4, EveryDbParameter.Len.LEN_3))	'96.後４ハロンタイム	
        ' Each corner uses a group of three parameters, for corners 1 to 4 at indices 97 to 108.
        ' The passing-order text in each group is bound with length 70.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(97), info.corner1, EveryDbParameter.Len.LEN_1))	'97.コーナー通過順位１	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(98), info.syukaisu1, EveryDbParameter.Len.LEN_1))	'98.コーナー回数１	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(99), info.jyuni1, EveryDbParameter.Len.LEN_70))	'99.コーナー通過順位１	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(100), info.corner2, EveryDbParameter.Len.LEN_1))	'100.コーナー通過順位２	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(101), info.syukaisu2, EveryDbParameter.Len.LEN_1))	'101.コーナー回数２	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(102), info.jyuni2, EveryDbParameter.Len.LEN_70))	'102.コーナー通過順位２	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(103), info.corner3, EveryDbParameter.Len.LEN_1))	'103.コーナー通過順位３	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(104), info.syukaisu3, EveryDbParameter.Len.LEN_1))	'104.コーナー回数３	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(105), info.jyuni3, EveryDbParameter.Len.LEN_70))	'105.コーナー通過順位３	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(106), info.corner4, EveryDbParameter.Len.LEN_1))	'106.コーナー通過順位４	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(107), info.syukaisu4, EveryDbParameter.Len.LEN_1))	'107.コーナー回数４	 	
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(108), info.jyuni4, EveryDbParameter.Len.LEN_70))	'108.コーナー通過順位４	 	
        ' Index 109 is the last parameter. If the provider binds by position, this order must
        ' match the placeholder order in sql.insertRACE.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(109), info.recordUpKubun, EveryDbParameter.Len.LEN_1))	'109.レコード更新区分	 	
    End Sub

    ''' <summary>
    ''' SQLにパラメータを埋め込むメソッド（２つあるSQLのうちWHERE用パラメータ）
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.RACE)
        '親テーブルの設定
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(3), info.year, EveryDbParameter.Len.LEN_4))	'03.開催年(キー情報１）
        ' Uses the same paramRACE indices 3 to 8 as SetInfoParent, so the lookup and delete texts
        ' share parameter names with the insert.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(4), info.monthDay, EveryDbParameter.Len.LEN_4))	'04.開催月日(キー情報２)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(5), info.jyoCD, EveryDbParameter.Len.LEN_2))	'05.競馬場コード(キー情報３)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(6), info.kaiji, EveryDbParameter.Len.LEN_2))	'06.開催回[第N回](キー情報４)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(7), info.nichiji, EveryDbParameter.Len.LEN_2))	'07.開催日目[N日目](キー情報５)
        ' No other field of info is bound, so two records that differ only outside these six
        ' fields resolve to the same stored row.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRACE(8), info.raceNum, EveryDbParameter.Len.LEN_2))	'08.競走番号(キー情報６)
    End Sub


#End Region

End Class
