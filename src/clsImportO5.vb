''' <summary>
''' Loads one ODDS_SANREN record buffer into a head table, with one row per race, and a body table,
''' with one row per race and kumi. Seven commands, built in the constructor, are reused with fresh
''' parameters on every call. Add checks the KUBUN_HEAD part through CheckUpdateNeed before parsing
''' the full JV_O5. It then sends each body row, and the head last, through a CheckExist method,
''' which chooses insert, delete-then-insert or skip from a makeDate string comparison. Because the
''' commands are Shared, the latest constructed instance decides which connection every instance
''' uses.
''' </summary>
Class clsImportO5
	Private con As IDbConnection
	''' <summary>
	''' Holds the cmd1 reader between ExecuteReader and Close inside CheckUpdateNeed; nothing else
	''' reads it.
	''' </summary>
	Private dr As IDataReader
	''' <summary>
	''' Kept across Add calls, so DoEvents runs after every 101 body rows in total rather than per
	''' record.
	''' </summary>
	Private count As Integer = 0
	Public Shared cmd1, cmd2, cmd3, cmd4, cmd5, cmd6, cmd7 As IDbCommand
	Public Sub New(ByRef cn As IDbConnection)
		con = cn
		'実行時に生成するコマンドをnewしておく
		cmd1 = con.CreateCommand
		cmd2 = con.CreateCommand
		cmd3 = con.CreateCommand
		cmd4 = con.CreateCommand
		cmd5 = con.CreateCommand
		cmd6 = con.CreateCommand
		cmd7 = con.CreateCommand

		'Create時に生成するコマンドをCommandTextセットしておく
		cmd1.CommandText = clsSql.getKubunSql("ODDS_SANREN_HEAD")		'区分データのレコード数を取得
		' cmd2 and cmd3 are used through ExecuteScalar, so only the first column of the first row,
		' the stored makeDate, matters.
		cmd2.CommandText = sql.selectODDS_SANREN_HEAD           	'存在チェック、makeDate取得
		cmd3.CommandText = sql.selectODDS_SANREN                	'存在チェック、makeDate取得
		cmd4.CommandText = sql.insertODDS_SANREN_HEAD				'実績レコード　insert
		cmd5.CommandText = sql.insertODDS_SANREN    				'確定成績　insert
		' The delete commands receive only key parameters, while the insert commands above receive
		' every column.
		cmd6.CommandText = sql.deleteODDS_SANREN_HEAD				'実績レコード　delete
		cmd7.CommandText = sql.deleteODDS_SANREN    				'確定成績　delete

	End Sub

	'-------------------------------------------------------------------------------
	'   Add()
	'機能：バッファ内のレコードが持つデータをもとにテーブルにInsert/Updateする
	'引数：バッファ
	'戻値：登録処理をした場合は登録件数/しなかった場合は0
	'-------------------------------------------------------------------------------
	Public Function Add(ByRef bBuff() As Byte) As Integer

		Dim info As JVLink_Stluct.JV_O5
		Dim Kinfo As New JVLink_Stluct.KUBUN_HEAD
		Dim i As Integer

		'区分の情報は先に取り出してアップデートが必要であれば残りをセットする
		Kinfo.SetData(bBuff)

		'区分情報からアップデート必要かチェック
		If CheckUpdateNeed(Kinfo) = False Then Return 0

		' Parsing the whole record waits until the header check passes, so rejected records are
		' cheap.
		info = New JVLink_Stluct.JV_O5
		info.SetData(bBuff)

		'３連複のheadはParent(親)(レースに１つ) ３連複のbodyは、Child(子)として登録する
		For i = 0 To info.childInfo.Length - 1
			' Bodies are handled one by one, so within one record some may be inserted, some
			' replaced and some skipped as older; an exception stops the loop and leaves the head
			' untouched.
			AddChild(info.childInfo(i))

			count += 1
			' count reaches 101 before this fires, after which it restarts at 0.
			If count > 100 Then
				Application.DoEvents()
				count = 0
			End If
		Next
		' The head comes last, so the stored head makeDate and kubun that later header checks read
		' advance only after all bodies have been processed. The return is 1 plus the number of
		' bodies regardless of skips, e.g. 5 bodies give 6.
		AddParent(info.parentInfo)
		'読み込みしたbodyの数　＋　headでADD()とする
		Return 1 + info.childInfo.Length

	End Function

	''' <summary>
	''' Code 0 inserts, 1 replaces through delete and insert, and 2 keeps the stored row; the
	''' Boolean tells whether a write happened, though Add ignores it.
	''' </summary>
	Public Function AddParent(ByRef info As JVLink_Stluct.ODDS_SANREN_HEAD) As Boolean

		Dim ret As Boolean = False
		Dim existCode As Integer

		existCode = CheckExistParent(info)

		'決定なし(新規)
		If existCode = 0 Then
			InsertDBParent(info)
			ret = True

			'決定あり（最新）によりアップデート
		ElseIf existCode = 1 Then
			UpdateDBParent(info)
			ret = True

			'決定あり（データが古い)によりアップデート無し
		Else
			ret = False
		End If

		Return ret

	End Function

	''' <summary>
	''' Body counterpart of AddParent; a False return means the stored body row is newer.
	''' </summary>
	Public Function AddChild(ByRef info As JVLink_Stluct.ODDS_SANREN) As Boolean

		Dim ret As Boolean = False
		Dim existCode As Integer

		existCode = CheckExistChild(info)

		'決定なし(新規)
		If existCode = 0 Then
			InsertDBChild(info)
			ret = True

			'決定あり（最新）によりアップデート
		ElseIf existCode = 1 Then
			UpdateDBChild(info)
			ret = True

			'決定あり（データが古い)によりアップデート無し
		Else
			ret = False
		End If

		Return ret

	End Function

	''' <summary>
	''' Header-level gate for Add. It returns True when no head exists for the six race key fields,
	''' or when the incoming makeDate and kubun pass the tests below.
	''' </summary>
	Private Function CheckUpdateNeed(ByRef info As JVLink_Stluct.KUBUN_HEAD) As Boolean

		Dim datakubun As String
		Dim makeDate As String
		Dim ret As Boolean
		' cmd1 is reused, so its parameters must be cleared or they would accumulate across calls.
		cmd1.Parameters.Clear()

		' Indices 3 to 8 of paramODDS_SANREN_HEAD match SetInfoParentKey, keeping this lookup on
		' the same key as cmd2.
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(3), info.year, 4))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(4), info.monthDay, 4))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(5), info.jyoCD, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(6), info.kaiji, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(7), info.nichiji, 2))
		cmd1.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(8), info.raceNum, 2))

		dr = cmd1.ExecuteReader()
		' Only the first row is considered, with column 0 as the stored kubun and column 1 as the
		' stored makeDate.
		If dr.Read = True Then
			datakubun = dr.Item(0).ToString
			' The comparisons below are string comparisons, so equal-length digit strings order
			' numerically.
			makeDate = dr.Item(1).ToString
			'既存データのmakedateより大きい場合はアップデート対象
			If info.makeDate > makeDate Then
				ret = True
				'既存データのmakedateが等しい場合は、datakubun'1'(速報)ならアップデート対象
			ElseIf info.makeDate = makeDate Then
				' When makeDate ties, kubun "1" always passes; any other kubun passes only if it
				' differs from the stored one, e.g. stored "3" with incoming "3" is skipped.
				If info.dataKubun = "1" Then
					ret = True
				ElseIf info.dataKubun = datakubun Then
					'すでに保持しているdatakubunと一緒ならアップデート対象にしない
					ret = False
				Else
					ret = True
				End If
				'既存データのmakedateより小さい場合はアップデート対象外
			Else
				' A lower incoming makeDate rejects the record before any body is looked at.
				ret = False
			End If

		Else
			' A race with no stored head is always imported.
			ret = True
		End If

		' Closing here frees the connection for the queries and writes that Add issues next.
		dr.Close()
		Return ret

	End Function

	'---------------------------------------------------------
	'機能：Keyに該当する三連複のHeadデータテーブルの登録データの
	'機能：makedateよりinfo内のmakedateが新しいかどうかをチェックする
	'引数：三連複のHead構造体
	'返値：0 入ってない　1 より新しい 2 より古い
	'---------------------------------------------------------
	Private Function CheckExistParent(ByRef info As JVLink_Stluct.ODDS_SANREN_HEAD) As Integer

		Dim tmp As String      '登録データにあるmakedate
		Dim makeDate As Object
		' cmd2 looks up the head by the race key alone.
		cmd2.Parameters.Clear()
		SetInfoParentKey(cmd2, info)

		makeDate = cmd2.ExecuteScalar()

		' Nothing means no matching row and DBNull means a null column; the first is treated as not
		' stored, the second as a stored row to replace.
		If makeDate Is Nothing Then
			Return 0
		ElseIf System.DBNull.Value.Equals(makeDate) Then
			Return 1
		Else
			tmp = CType(makeDate, String)

			' A tie returns 1 and causes replacement; 2 needs a strictly later stored value, e.g.
			' stored "21" against incoming "20".
			If tmp <= info.makeDate Then
				Return 1
			Else
				Return 2
			End If
		End If

	End Function

	'---------------------------------------------------------
	'機能：Keyに該当する三連複のChildデータテーブルの登録データの
	'機能：makedateよりinfo内のmakedateが新しいかどうかをチェックする
	'引数：三連複のChild構造体
	'返値：0 入ってない　1 より新しい 2 より古い
	'---------------------------------------------------------
	Private Function CheckExistChild(ByRef info As JVLink_Stluct.ODDS_SANREN) As Integer
		Dim tmp As String      '登録データにあるmakedate
		Dim makeDate As Object

		cmd3.Parameters.Clear()
		' The body key includes kumi, so each combination is looked up on its own.
		SetInfoChildKey(cmd3, info)

		makeDate = cmd3.ExecuteScalar()

		If makeDate Is Nothing Then
			Return 0
		ElseIf System.DBNull.Value.Equals(makeDate) Then
			Return 1
		Else
			tmp = CType(makeDate, String)

			' Equal makeDate again counts as newer, so resending the same data rewrites the row.
			If tmp <= info.makeDate Then
				Return 1
			Else
				Return 2
			End If
		End If

	End Function
	''' <summary>
	''' Inserts a head with fourteen fields and throws EveryDbException unless exactly one row was
	''' affected, so failures surface only as exceptions.
	''' </summary>
	Public Function InsertDBParent(ByRef info As JVLink_Stluct.ODDS_SANREN_HEAD) As Boolean

		Dim cnt As Integer
		cmd4.Parameters.Clear()
		SetInfoParent(cmd4, info)
		cnt = cmd4.ExecuteNonQuery()

		If cnt <> 1 Then
			Throw New EveryDbException("ODDS_SANREN_HEADデータのInsertに失敗しました。")
		End If

	End Function

	''' <summary>
	''' Each body row stores its own makeDate, which CheckExistChild compares on the next import.
	''' </summary>
	Public Function InsertDBChild(ByRef info As JVLink_Stluct.ODDS_SANREN) As Boolean

		Dim cnt As Integer
		cmd5.Parameters.Clear()
		SetInfoChild(cmd5, info)

		cnt = cmd5.ExecuteNonQuery()

		If cnt <> 1 Then
			Throw New EveryDbException("ODDS_SANRENデータのInsertに失敗しました。")
		End If

	End Function

	''' <summary>
	''' Deletes the head by key and reinserts it; a delete count other than one throws before the
	''' insert runs.
	''' </summary>
	Public Function UpdateDBParent(ByRef info As JVLink_Stluct.ODDS_SANREN_HEAD) As Boolean

		Dim cnt As Integer
		cmd6.Parameters.Clear()
		'キーが一致する行を削除し
		SetInfoParentKey(cmd6, info)
		cnt = cmd6.ExecuteNonQuery()

		If cnt <> 1 Then
			Throw New EveryDbException("ODDS_SANREN_HEADデータの削除に失敗しました。")
		End If
		'データを登録する
		InsertDBParent(info)

	End Function

	''' <summary>
	''' Same delete-then-insert for a body row, with kumi included in the delete key.
	''' </summary>
	Public Function UpdateDBChild(ByRef info As JVLink_Stluct.ODDS_SANREN) As Boolean

		Dim cnt As Integer
		cmd7.Parameters.Clear()
		'キーが一致する行を削除し
		SetInfoChildKey(cmd7, info)
		cnt = cmd7.ExecuteNonQuery()

		If cnt <> 1 Then
			Throw New EveryDbException("ODDS_SANRENデータの削除に失敗しました。")
		End If
		'データを登録する
		InsertDBChild(info)

	End Function
	''' <summary>
	''' Fills all fourteen head parameters from index 0 to 13, where indices 3 to 8 double as the
	''' key set.
	''' </summary>
	Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANREN_HEAD)
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(0), info.recordSpec, 2))               'レコード種別ID
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(1), info.dataKubun, 1))                 'データ区分
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(2), info.makeDate, 8))                  'データ作成日時
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(3), info.year, 4))                      '開催年
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(4), info.monthDay, 4))                  '開催月日
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(5), info.jyoCD, 2))              '競馬場コード
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(6), info.kaiji, 2))              '回次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(7), info.nichiji, 2))              '日次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(8), info.raceNum, 2))              '競走番号
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(9), info.happyoTime, 8))        '発表時間
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(10), info.torokuTosu, 2))           '登録頭数
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(11), info.syussoTosu, 2))           '出走頭数
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(12), info.sanrenFlag, 1))     '３連複発売フラグ
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(13), info.totalHyosuSanren, 11))               '３連複票数合計
	End Sub
	''' <summary>
	''' Body rows start with makeDate at index 0 and carry no record spec or kubun.
	''' </summary>
	Public Sub SetInfoChild(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANREN)
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(0), info.makeDate, 8))                  'データ作成日時
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(1), info.year, 4))                      '開催年
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(2), info.monthDay, 4))                  '開催月日
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(3), info.jyoCD, 2))              '競馬場コード
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(4), info.kaiji, 2))              '回次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(5), info.nichiji, 2))              '日次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(6), info.raceNum, 2))              '競走番号
		' kumi is passed with 6 here as in SetInfoChildKey, so insert and key lookup use the same
		' setting.
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(7), info.kumi, 6))           '組番
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(8), info.odds, 6))           'オッズ
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(9), info.ninki, 3))           '人気順

	End Sub

	'---------------------------------------------------------
	'機能：オッズ情報の代表キーを持ち合わせた構造体を元に
	'機能：    select/update/deleteなどのカラムに対するパラメータ構造体を作る
	'引数：コマンドオブジェクト/オッズ情報構造体
	'返値：セットしたコマンドオブジェクト
	'---------------------------------------------------------
	Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANREN_HEAD)
		' This key set is shared by cmd2 and cmd6 and matches cmd1, so changing it shifts the
		' existence check, the header gate and the delete at once.
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(3), info.year, 4))                      '開催年
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(4), info.monthDay, 4))                  '開催月日
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(5), info.jyoCD, 2))              '競馬場コード
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(6), info.kaiji, 2))              '回次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(7), info.nichiji, 2))              '日次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN_HEAD(8), info.raceNum, 2))              '競走番号
	End Sub

	'---------------------------------------------------------
	'機能：オッズ情報の代表キーを持ち合わせた構造体を元に
	'機能：    select/update/deleteなどのカラムに対するパラメータ構造体を作る
	'引数：コマンドオブジェクト/オッズ情報構造体
	'返値：セットしたコマンドオブジェクト
	'---------------------------------------------------------
	Public Sub SetInfoChildKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.ODDS_SANREN)
		' Indices 1 to 7 leave out makeDate, giving the race key plus kumi for cmd3 and cmd7.
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(1), info.year, 4))                      '開催年
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(2), info.monthDay, 4))                  '開催月日
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(3), info.jyoCD, 2))              '競馬場コード
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(4), info.kaiji, 2))              '回次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(5), info.nichiji, 2))              '日次
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(6), info.raceNum, 2))              '競走番号
		cmd.Parameters.Add(EveryDbParameter.create(sql.paramODDS_SANREN(7), info.kumi, 6))              '組番
	End Sub

End Class
