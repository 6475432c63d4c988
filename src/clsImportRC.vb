' Saves record entries parsed from raw byte buffers with the same insert, replace or keep logic as
' the race import. Add parses the buffer into a RECORD structure and passes it to AddParent.
' AddParent inserts, deletes then reinserts, or skips, according to CheckExistParent's 0, 1 or 2
' verdict. The lookup and delete bind a ten-field key through SetInfoParentKey, and the insert
' binds the full row through SetInfoParent. The commands are created per construction and held in
' Shared fields, so each method clears parameters before rebinding.
Option Explicit On 


''' <summary>
''' The constructor must run before any other member, because it is the only place the commands are
''' created.
''' </summary>
Class clsImportRC

#Region "メンバー変数定義"
    ''' <summary>
    ''' Used only in the constructor, to create the three commands.
    ''' </summary>
    Private con As System.Data.IDbConnection

    ''' <summary>
    ''' These Shared fields are overwritten by every construction, so all instances use the commands
    ''' of the most recently constructed instance.
    ''' </summary>
    Public Shared cmd1 As System.Data.IDbCommand
    Public Shared cmd2 As System.Data.IDbCommand
    Public Shared cmd3 As System.Data.IDbCommand

#End Region

#Region "コンストラクタ（初期化）"
    ''' <summary>
    ''' Only the SQL text is set here; the binding methods add parameters on each call. The ByRef on
    ''' cn has no effect, because it is never reassigned.
    ''' </summary>
    Public Sub New(ByRef cn As IDbConnection)
        '引数で与えられたコネクションを設定
        con = cn
        '内部で必要なコマンドを生成
        cmd1 = con.CreateCommand()
        cmd2 = con.CreateCommand()
        cmd3 = con.CreateCommand()
        ' These texts must use the parameter names from sql.paramRECORD that SetInfoParentKey and
        ' SetInfoParent add to the commands.
        cmd1.CommandText = sql.selectRECORD
        cmd2.CommandText = sql.insertRECORD
        cmd3.CommandText = sql.deleteRECORD
    End Sub
#End Region

#Region "データ追加処理"
    ''' <summary>
    ''' バイナリデータを受け取ってデータを追加
    ''' </summary>
    Public Function Add(ByRef bBuff() As Byte) As Integer
        'パラメータ内臓の操作オブジェクトを生成
        Dim o As JVLink_Stluct.JV_RC
        ' A new structure is made for each buffer; SetData fills it, and its parentInfo is stored.
        o = New JVLink_Stluct.JV_RC
        'パラメータに内容を設定
        o.SetData(bBuff)
        '実際にデータを追加
        Call AddParent(o.parentInfo)
        ' Returns 1 whether the row was inserted, replaced or skipped; database failures surface
        ' as EveryDbException.
        Return 1
    End Function

    ''' <summary>
    ''' 指定レース詳細の構造体データを受け取ってデータを追加
    ''' </summary>
    ''' <param name="info">レースデータ</param>
    Public Function AddParent(ByRef info As JVLink_Stluct.RECORD) As Boolean
        Dim iRtn As Integer
        ' Becomes True only when a write happened.
        AddParent = False
        'データを探し、同一データが存在しなければINSERTする
        iRtn = CheckExistParent(info)
        ' Verdict 0 means no row with this key, so a single INSERT is run.
        If iRtn = 0 Then
            InsertDBParent(info)
            AddParent = True
        ElseIf iRtn = 1 Then
            'データが存在して（かつ内容が違っており）変更されている場合はDelete→Insert（論理的にUpdate）
            UpdateDBParent(info)
            ' Verdict 1 means the delete and the reinsert both succeeded, since either failure
            ' throws before this line.
            AddParent = True
        Else
            ' Verdict 2 means the stored row is newer, so nothing is written.
            AddParent = False
        End If
    End Function

    ''' <summary>
    ''' 存在チェック処理
    ''' </summary>
    ''' <param name="info">対象データキー</param>
    ''' <returns>0:存在していない、1:存在しており内容に差異あり、2:存在しており内容に差異なし</returns>
    Private Function CheckExistParent(ByRef info As JVLink_Stluct.RECORD) As Integer
        Dim storedMakeDate As String
        ' Nothing (no matching row) means no stored row; DBNull (null value), a row to replace.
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
            ' A null stored value is treated as outdated, so the row is replaced.
            CheckExistParent = 1
        Else
            ' Converted to text, so the comparison below is a string comparison.
            storedMakeDate = CStr(tmp)
            'データは取得できたので比較
            If storedMakeDate <= info.makeDate Then
                ' The comparison is character by character, so equal-length digit strings order
                ' numerically. Stored "12345678" with incoming "12345679", or two equal values,
                ' both give 1, so the row is replaced.
                CheckExistParent = 1
            Else
                ' The stored value is later, for example "12345679" against "12345678", so the
                ' existing row is kept.
                CheckExistParent = 2
            End If
        End If
    End Function

    ''' <summary>
    ''' 指定レース詳細の構造体データを受け取ってInsertを行う
    ''' </summary>
    ''' <param name="info">レース</param>
    Public Function InsertDBParent(ByRef info As JVLink_Stluct.RECORD) As Boolean
        Dim iRtn As Integer
        ' The shared command is reused, so the previous record's parameters must be removed before
        ' rebinding.
        cmd2.Parameters.Clear()
        Call SetInfoParent(cmd2, info)
        iRtn = cmd2.ExecuteNonQuery()
        ' Any affected-row count other than 1 raises EveryDbException, which passes through
        ' AddParent and Add.
        If iRtn <> 1 Then
            Dim msg As String
            msg = "RECORDデータのInsertに失敗しました。"
            Throw New EveryDbException(msg)
        End If
    End Function

    ''' <summary>
    ''' 指定レース詳細の構造体データを受け取ってUpdateを行う
    ''' </summary>
    ''' <param name="info">レース</param>
    Public Function UpdateDBParent(ByRef info As JVLink_Stluct.RECORD) As Boolean
        Dim iRtn As Integer
        cmd3.Parameters.Clear()
        ' The delete binds the same ten key fields that the lookup used.
        Call SetInfoParentKey(cmd3, info)
        iRtn = cmd3.ExecuteNonQuery()
        ' A key matching no row, or several rows, throws here before the insert runs.
        If iRtn <> 1 Then
            Dim msg As String
            msg = "RECORDデータの削除に失敗しました。"
            Throw New EveryDbException(msg)
        End If
        ' The insert runs only after the delete succeeded. If it throws, the delete has already
        ' run, and this class does not restore the row.
        Call InsertDBParent(info)
    End Function

    ''' <summary>
    ''' SQLにパラメータを埋め込むメソッド（２つあるSQLのうちINSERT用パラメータ）
    ''' </summary>
    Public Sub SetInfoParent(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.RECORD)
        '親テーブルの設定
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(0), info.recordSpec, EveryDbParameter.Len.LEN_2))	'00.レコード種別ID
        ' Each line pairs a paramRECORD name with a field of info and a fixed length.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(1), info.dataKubun, EveryDbParameter.Len.LEN_1))	'01.データ区分
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(2), info.makeDate, EveryDbParameter.Len.LEN_8))	'02.データ作成年月日
        ' recInfoKubun is part of the key, so entries that differ only in it are stored as
        ' separate rows.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(3), info.recInfoKubun, EveryDbParameter.Len.LEN_1))	'06.レコード情報区分
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(4), info.year, EveryDbParameter.Len.LEN_4))	'07.開催年(キー情報１）
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(5), info.monthDay, EveryDbParameter.Len.LEN_4))	'08.開催月日(キー情報２)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(6), info.jyoCD, EveryDbParameter.Len.LEN_2))	'09.競馬場コード(キー情報３)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(7), info.kaiji, EveryDbParameter.Len.LEN_2))	'10.開催回[第N回](キー情報４)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(8), info.nichiji, EveryDbParameter.Len.LEN_2))	'11.開催日目[N日目](キー情報５)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(9), info.raceNum, EveryDbParameter.Len.LEN_2))	'12.競走番号(キー情報６)
        ' Indices 3 to 10, 13 and 14 here are the same names and values that SetInfoParentKey
        ' binds. This keeps the insert consistent with the lookup and delete.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(10), info.tokuNum, EveryDbParameter.Len.LEN_4))	'13.特別競走番号(キー情報７)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(11), info.hondai, EveryDbParameter.Len.LEN_60))	'14.競走名本題
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(12), info.gradeCD, EveryDbParameter.Len.LEN_1))	'15.グレードコード
        ' A single length-4 field, syubetuCD_TrackCD, is bound here and again in the key.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(13), info.syubetuCD_TrackCD, EveryDbParameter.Len.LEN_4))	'17.競争種別コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(14), info.kyori, EveryDbParameter.Len.LEN_4))	'18.距離
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(16), info.recKubun, EveryDbParameter.Len.LEN_1))	'20.レコード区分
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(17), info.recTime, EveryDbParameter.Len.LEN_4))	'21.レコードタイム
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(18), info.tenkoCD, EveryDbParameter.Len.LEN_1))	'22.天候コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(19), info.sibaBabaCD, EveryDbParameter.Len.LEN_1))	'23.芝馬場状態コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(20), info.dirtBabaCD, EveryDbParameter.Len.LEN_1))	'24.ダート馬場状態コード
        ' Horse details follow in blocks of nine parameters, one block per horse: indices 21 to
        ' 29, 30 to 38 and 39 to 47.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(21), info.recUmaKettoNum1, EveryDbParameter.Len.LEN_10))	'31.8.1着馬血統登録番号
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(22), info.recUmaBamei1, EveryDbParameter.Len.LEN_36))	'32.9.1着馬名
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(23), info.recUmaUmaKigoCD1, EveryDbParameter.Len.LEN_2))	'33.13.1着馬馬記号コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(24), info.recUmaSexCD1, EveryDbParameter.Len.LEN_1))	'34.13.1着馬性別コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(25), info.recUmaChokyosiCode1, EveryDbParameter.Len.LEN_5))	'35.14.1着馬調教師コード(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(26), info.recUmaChokyosiName1, EveryDbParameter.Len.LEN_34))	'36.14.1着馬調教師名(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(27), info.recUmaFutan1, EveryDbParameter.Len.LEN_3))	'37.1着馬負担重量
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(28), info.recUmaKisyuCode1, EveryDbParameter.Len.LEN_5))	'38.16.1着馬騎手コード(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(29), info.recUmaKisyuName1, EveryDbParameter.Len.LEN_34))	'39.16.1着馬騎手名(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(30), info.recUmaKettoNum2, EveryDbParameter.Len.LEN_10))	'40.2着馬血統登録番号
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(31), info.recUmaBamei2, EveryDbParameter.Len.LEN_36))	'41.2着馬名
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(32), info.recUmaUmaKigoCD2, EveryDbParameter.Len.LEN_2))	'42.2着馬馬記号コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(33), info.recUmaSexCD2, EveryDbParameter.Len.LEN_1))	'43.2着馬性別コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(34), info.recUmaChokyosiCode2, EveryDbParameter.Len.LEN_5))	'44.23.2着馬調教師コード(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(35), info.recUmaChokyosiName2, EveryDbParameter.Len.LEN_34))	'45.23.2着馬調教師名(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(36), info.recUmaFutan2, EveryDbParameter.Len.LEN_3))	'46.2着馬負担重量
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(37), info.recUmaKisyuCode2, EveryDbParameter.Len.LEN_5))	'47.25.2着馬騎手コード(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(38), info.recUmaKisyuName2, EveryDbParameter.Len.LEN_34))	'48.25.2着馬騎手名(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(39), info.recUmaKettoNum3, EveryDbParameter.Len.LEN_10))	'49.3着馬血統登録番号
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(40), info.recUmaBamei3, EveryDbParameter.Len.LEN_36))	'50.3着馬名
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(41), info.recUmaUmaKigoCD3, EveryDbParameter.Len.LEN_2))	'51.3着馬馬記号コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(42), info.recUmaSexCD3, EveryDbParameter.Len.LEN_1))	'52.3着馬性別コード
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(43), info.recUmaChokyosiCode3, EveryDbParameter.Len.LEN_5))	'53.31.3着馬調教師コード(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(44), info.recUmaChokyosiName3, EveryDbParameter.Len.LEN_34))	'54.31.3着馬調教師名(約物が入ってますよ)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(45), info.recUmaFutan3, EveryDbParameter.Len.LEN_3))	'55.3着馬負担重量
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(46), info.recUmaKisyuCode3, EveryDbParameter.Len.LEN_5))	'56.34.3着馬騎手コード(約物が入ってますよ)
        ' Index 47 is the last parameter. If the provider binds by position, the order here must
        ' match the placeholders in sql.insertRECORD.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(47), info.recUmaKisyuName3, EveryDbParameter.Len.LEN_34))	'57.34.3着馬騎手名(約物が入ってますよ)
    End Sub

    ''' <summary>
    ''' SQLにパラメータを埋め込むメソッド（２つあるSQLのうちWHERE用パラメータ）
    ''' </summary>
    Public Sub SetInfoParentKey(ByRef cmd As IDbCommand, ByRef info As JVLink_Stluct.RECORD)
        '親テーブルの設定
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(3), info.recInfoKubun, EveryDbParameter.Len.LEN_1))	'06.レコード情報区分
        ' Unlike the race key, this key starts with recInfoKubun and adds tokuNum,
        ' syubetuCD_TrackCD and kyori to the date, course and race fields.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(4), info.year, EveryDbParameter.Len.LEN_4))	'07.開催年(キー情報１）
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(5), info.monthDay, EveryDbParameter.Len.LEN_4))	'08.開催月日(キー情報２)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(6), info.jyoCD, EveryDbParameter.Len.LEN_2))	'09.競馬場コード(キー情報３)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(7), info.kaiji, EveryDbParameter.Len.LEN_2))	'10.開催回[第N回](キー情報４)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(8), info.nichiji, EveryDbParameter.Len.LEN_2))	'11.開催日目[N日目](キー情報５)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(9), info.raceNum, EveryDbParameter.Len.LEN_2))	'12.競走番号(キー情報６)
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(10), info.tokuNum, EveryDbParameter.Len.LEN_4))	'13.特別競争番号(キー情報７)
        ' Indices 11 and 12 are skipped, so the race name and grade play no part in finding a row.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(13), info.syubetuCD_TrackCD, EveryDbParameter.Len.LEN_4))	'17.競争種別コード
        ' Ten key parameters in all. A record matching a stored row on these ten fields is treated
        ' as the same entry, even if its other fields differ.
        cmd.Parameters.Add(EveryDbParameter.create(sql.paramRECORD(14), info.kyori, EveryDbParameter.Len.LEN_4))	'18.距離
    End Sub


#End Region

End Class
