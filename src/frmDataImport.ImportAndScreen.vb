' Interprets each read result of the data import and drives the form's screen logic around it.
' selectRtImport (realtime) and selectImport (stored data) read the last JVRead result from
' lngReturnCode. A positive value is a byte count: the two-byte record type is decoded from
' byteBuff, filtered against updateRecords, and the record is handed to objConnect.SetData while
' the shared status object counts records. A value of 0 ends the run, -1 marks a file boundary,
' and the listed negative codes set bErrorFlg and throw. In selectImport, whole files can be
' skipped with JVSkip, and switchFile saves a resume point through clsSettingManage at each
' boundary. The remaining handlers clear tables, write timestamped messages, pause and resume,
' refresh the status panel, control closing to the tray, and show a table tree whose nodes open a
' schema view.
Imports System.Threading
Imports System.Text
Imports System.Text.RegularExpressions


Imports JVData_Struct

Partial Class frmDataImport
    Inherits System.Windows.Forms.Form

#Region "downloadメソッド"
    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' リアルタイムダウンロードを1行処理する場合の関数
    ''' </summary>
    ''' <param name="dataNow">データスペック1件ずつ処理する場合に指定。一括取得の場合0</param>
    ''' <returns>処理の終了(True)/データ有り(False)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------
    Private Function selectRtImport(ByVal dataNow As Integer) As Boolean
        ' isFinished becomes True only in the 0 branch; every other handled code either throws or
        ' leaves it False.
        Dim isFinished As Boolean = False

        Dim retcd As Integer
        Dim strMsg As String

        ' The function only interprets fields set elsewhere: lngReturnCode, byteBuff and
        ' strFileName must already hold the latest read before it is called.
        Select Case lngReturnCode
            ' A positive code is the record length in bytes; for example, 250 means byteBuff holds
            ' one 250-byte record whose first two bytes, decoded with the Shift_JIS code page 932,
            ' name the record type.
            Case Is > 0     '>0:バイト数
                'レコード種別
                recordspec = Encoding.GetEncoding(932).GetString(byteBuff, 0, 2)

                '更新対象のレコードでない場合は処理をスキップ
                If Not updateRecords.Contains(recordspec) Then
                    ' In realtime mode every record is filtered on its own, because no per-file
                    ' skip is done here. A rejected record is neither saved nor counted, and
                    ' byteBuff is not reset on this path.
                    Exit Select
                End If

                ' oldspec keeps its value across calls, so valFileKind changes only when the type
                ' changes. A run of 500 records of one type updates it once, before the first
                ' SetData.
                If oldspec <> recordspec Then
                    'ステータス編集
                    status.valFileKind = recordspec

                    ' After this point the record is stored through SetData, which returns the
                    ' child-row count added to valRecChild. The parent count then rises by one,
                    ' and byteBuff is shrunk to a single element.
                    oldspec = recordspec
                End If

                'DBへ追加
                status.valRecChild += objConnect.SetData(byteBuff, recordspec, isJikei)

                '----レコード数----
                status.valRecParent += 1

                'バイト配列の書き換え
                ReDim byteBuff(0)
            ' A return of 0 is the only way this function reports completion.
            Case 0          '全レコード処理完了
                isFinished = True
            ' Unlike selectImport, a file boundary here records nothing: no resume point is saved
            ' and the file counter does not move.
            Case -1         'ファイルの区切り
                '処理無し
            Case -3         '全てダウンロード済（ファイル信用するならJVCloseして終了）
                ' JVStatus is checked only when the read returns -3. A non-negative status falls
                ' through, so the function returns False without storing anything.
                retcd = JVLink1.JVStatus()
                If retcd < 0 Then
                    strMsg = ""
                    ' Only three status codes get a message. Any other negative status still
                    ' throws, but with the empty message set just above.
                    Select Case retcd
                        Case -201       'エラー 201の場合
                            strMsg = "JVStatusエラー(201)が発生しました。" & vbCrLf _
                                & "JVInitが行われていません。開発元へ問い合わせて下さい。"
                        Case -203       'JVOpen エラー
                            strMsg = "JVStatusエラー(203)が発生しました。" & vbCrLf _
                                & "JVOpenが行われていません。開発元へ問い合わせて下さい。"
                        Case -502       'JVOpen エラー
                            strMsg = "JVStatusエラー(502)が発生しました。" & vbCrLf _
                                & "ダウンロードが失敗しました。（通信エラーorディスクエラー等）"
                    End Select
                    ' bErrorFlg is raised before every throw in this Select, so the failure is
                    ' recorded apart from whatever catches the exception.
                    bErrorFlg = True
                    Throw New Exception(strMsg)
                End If
            Case -201       'JVInitが初期化されていない場合
                bErrorFlg = True
                Throw New Exception("JVReadエラー(201)が発生しました。" & vbCrLf _
                    & "JVInitが行われていません。開発元へ問い合わせて下さい。")
            Case -203       'JVOpenが初期化されていない場合
                bErrorFlg = True
                Throw New Exception("JVReadエラー(203)が発生しました。" & vbCrLf _
                    & "JVOpenが行われていません。開発元へ問い合わせて下さい。")
            ' For -402, -403 and -502, the file in strFileName is deleted through JVFiledelete
            ' before the throw, and its name is added to the message.
            Case -402       'JVRead ファイル異常(ファイル異常で読めないため該当ファイル削除、中断)
                bErrorFlg = True
                JVLink1.JVFiledelete(strFileName)
                strMsg = "JVReadエラー(402)が発生しました。" & vbCrLf _
                    & "ダウンロードファイルが異常です。該当ファイルを削除して処理を中止します。"
                strMsg += "削除したファイル:" & strFileName
                Throw New Exception(strMsg)
            Case -403       'JVRead ファイル異常(ファイル異常で読めないため該当ファイル削除、中断)
                bErrorFlg = True
                JVLink1.JVFiledelete(strFileName)
                strMsg = "JVReadエラー(403)が発生しました。" & vbCrLf _
                    & "ダウンロードファイルが異常です。該当ファイルを削除して処理を中止します。"
                strMsg += "削除したファイル:" & strFileName
                Throw New Exception(strMsg)
            Case -502       'JVRead ダウンロード失敗(ファイル異常、他で読めないため、中断)
                bErrorFlg = True
                JVLink1.JVFiledelete(strFileName)
                strMsg = "JVReadエラー(502)が発生しました。" & vbCrLf _
                    & "ダウンロードが失敗しました。該当ファイルを削除して処理を中止します。"
                strMsg += "削除したファイル:" & strFileName
                Throw New Exception(strMsg)
            ' For -503, no file is deleted; processing simply stops with an exception.
            Case -503       'ダウンロードファイル削除
                bErrorFlg = True
                Throw New Exception("JVReadエラー(503)が発生しました。" & vbCrLf _
                    & "ダウンロードファイルが削除されました。処理を中止します。")
            ' Any code not listed, positive codes aside, is ignored and returns False.
            Case Else       'どの場合にも属さない場合
        End Select
        Return isFinished
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' 蓄積系ダウンロードを1行処理する場合の関数
    ''' </summary>
    ''' <param name="dataNow">データスペック1件ずつ処理する場合に指定。一括取得の場合0</param>
    ''' <param name="spec">データスペック</param>
    ''' <returns>処理の終了(True)/データ有り(False)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------
    Private Function selectImport(ByVal dataNow As Integer, ByVal spec As String) As Boolean
        ' This follows the same return-code rules as selectRtImport. It adds file-level skipping
        ' and resume bookkeeping, and SetData is always called with False for its third argument.
        Dim isFinished As Boolean = False

        Dim retcd As Integer
        Dim strMsg As String

        ' byteBuff, lngReturnCode and strFileName must hold the current read. spec names the data
        ' spec whose resume point switchFile saves.
        Select Case lngReturnCode
            Case Is > 0     '>0:バイト数
                'レコード種別
                recordspec = Encoding.GetEncoding(932).GetString(byteBuff, 0, 2)

                'セットアップデータ蓄積中判定
                If clsSettingManage.isSetupData() AndAlso boolInitialJudge Then
                    ' This block runs only while resuming setup data and boolInitialJudge is still
                    ' set. An empty judgeFileName means there is nothing to skip, so the check is
                    ' turned off at once.
                    If judgeFileName.Equals("") Then
                        boolInitialJudge = False
                    Else
                        ' Files are skipped until the reader reaches the one whose name matches
                        ' judgeFileName. From that file on, the check is off and records import
                        ' normally.
                        If judgeFileName.Equals(strFileName) Then
                            boolInitialJudge = False
                        Else
                            ' skipFile is used instead of switchFile, so passing over earlier
                            ' files counts them but does not overwrite the saved resume point.
                            skipFile(spec)
                            '次のファイルへスキップする
                            JVLink1.JVSkip()
                            ' After JVSkip, no record from this file is stored or counted.
                            Exit Select
                        End If
                    End If
                End If

                ' boolUpdateJudge is set only at a file boundary, so just the first record of each
                ' file is tested. If that record type is not in updateRecords, the rest of the
                ' file is skipped with JVSkip.
                If boolUpdateJudge Then
                    ' The flag is cleared before the test, so the remaining records of an accepted
                    ' file go straight to SetData without being checked again.
                    boolUpdateJudge = False
                    '更新対象のレコードか
                    If Not updateRecords.Contains(recordspec) Then
                        '更新対象のレコード以外は処理をスキップ
                        switchFile(spec)
                        '次のファイルへスキップする
                        JVLink1.JVSkip()
                        ' In this case switchFile saves the skipped file as the new resume point,
                        ' unlike the setup skip above.
                        Exit Select
                    End If
                End If

                'ステータス編集
                status.valFileKind = recordspec

                'DBへ追加
                status.valRecChild += objConnect.SetData(byteBuff, recordspec, False)

                '----レコード数----
                status.valRecParent += 1

                'バイト配列の書き換え
                ReDim byteBuff(0)
            ' Completion is reported only for 0, as in the realtime handler.
            Case 0          '全レコード処理完了
                isFinished = True
            Case -1         'ファイルの区切り
                ' Each file boundary advances the file counter, re-arms the first-record test, and
                ' saves the resume point for spec.
                switchFile(spec)
            Case -3         '全てダウンロード済（ファイル信用するならJVCloseして終了）
                ' A non-negative JVStatus falls through and returns False without action.
                retcd = JVLink1.JVStatus()
                If retcd < 0 Then
                    strMsg = ""
                    ' Other negative statuses throw with an empty message.
                    Select Case retcd
                        Case -201       'エラー 201の場合
                            strMsg = "JVStatusエラー(201)が発生しました。" & vbCrLf _
                                & "JVInitが行われていません。開発元へ問い合わせて下さい。"
                        Case -203       'JVOpen エラー
                            strMsg = "JVStatusエラー(203)が発生しました。" & vbCrLf _
                                & "JVOpenが行われていません。開発元へ問い合わせて下さい。"
                        Case -502       'JVOpen エラー
                            strMsg = "JVStatusエラー(502)が発生しました。" & vbCrLf _
                                & "ダウンロードが失敗しました。（通信エラーorディスクエラー等）"
                    End Select
                    ' As in the realtime handler, bErrorFlg is set before each throw.
                    bErrorFlg = True
                    Throw New Exception(strMsg)
                End If
            Case -201       'JVInitが初期化されていない場合
                bErrorFlg = True
                Throw New Exception("JVReadエラー(201)が発生しました。" & vbCrLf _
                    & "JVInitが行われていません。開発元へ問い合わせて下さい。")
            Case -203       'JVOpenが初期化されていない場合
                bErrorFlg = True
                Throw New Exception("JVReadエラー(203)が発生しました。" & vbCrLf _
                    & "JVOpenが行われていません。開発元へ問い合わせて下さい。")
            ' For -402, -403 and -502, strFileName is deleted through JVFiledelete and named in
            ' the message before the exception is thrown.
            Case -402       'JVRead ファイル異常(ファイル異常で読めないため該当ファイル削除、中断)
                bErrorFlg = True
                JVLink1.JVFiledelete(strFileName)
                strMsg = "JVReadエラー(402)が発生しました。" & vbCrLf _
                    & "ダウンロードファイルが異常です。該当ファイルを削除して処理を中止します。"
                strMsg += "削除したファイル:" & strFileName
                Throw New Exception(strMsg)
            Case -403       'JVRead ファイル異常(ファイル異常で読めないため該当ファイル削除、中断)
                bErrorFlg = True
                JVLink1.JVFiledelete(strFileName)
                strMsg = "JVReadエラー(403)が発生しました。" & vbCrLf _
                    & "ダウンロードファイルが異常です。該当ファイルを削除して処理を中止します。"
                strMsg += "削除したファイル:" & strFileName
                Throw New Exception(strMsg)
            Case -502       'JVRead ダウンロード失敗(ファイル異常、他で読めないため、中断)
                bErrorFlg = True
                JVLink1.JVFiledelete(strFileName)
                strMsg = "JVReadエラー(502)が発生しました。" & vbCrLf _
                    & "ダウンロードが失敗しました。該当ファイルを削除して処理を中止します。"
                strMsg += "削除したファイル:" & strFileName
                Throw New Exception(strMsg)
            ' The -503 code stops processing without deleting anything.
            Case -503       'ダウンロードファイル削除
                bErrorFlg = True
                Throw New Exception("JVReadエラー(503)が発生しました。" & vbCrLf _
                    & "ダウンロードファイルが削除されました。処理を中止します。")
            ' Unlisted codes return False with no side effect.
            Case Else       'どの場合にも属さない場合
        End Select
        Return isFinished
    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' ファイルの更新を判定する関数
    ''' </summary>
    ''' <param name="spec">データスペック</param>
    ''' <remarks>
    ''' 次のファイルからが更新対象であるかを判定する
    ''' </remarks>
    ''' -------------------------------------------------------------------------------
    Private Sub switchFile(ByVal spec As String)
        ' Setting boolUpdateJudge makes selectImport test the first record of the next file
        ' against updateRecords.
        boolUpdateJudge = True

        ' valFileNow counts every file passed, whether imported or skipped, and dispStatus redraws
        ' the panel at once rather than waiting for the timer.
        status.valFileNow += 1
        dispStatus()

        'STRファイルの保存
        If clsSettingManage.isSetupData Then
            ' In setup mode the current file name is stored for spec. Otherwise the current file
            ' timestamp reported by JVLink1 is stored.
            clsSettingManage.SetFileName(spec, strFileName)
        Else
            clsSettingManage.SetFromTime(spec, JVLink1.m_CurrentFileTimeStamp)
        End If
        ' The settings are written out and then read back, so the in-memory settings match what
        ' was saved after every file.
        clsSettingManage.serialize()
        clsSettingManage.deserialize()
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' 次のダウンロードまでスキップする場合の関数
    ''' </summary>
    ''' <param name="spec">データスペック</param>
    ''' <remarks>
    ''' 次のファイルまでスキップする
    ''' </remarks>
    ''' -------------------------------------------------------------------------------
    Private Sub skipFile(ByVal spec As String)
        ' This has the same counter and flag effects as switchFile, but it saves no resume point.
        boolUpdateJudge = True

        status.valFileNow += 1
        dispStatus()
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' JVSetDataLab用のキーを取得する関数 (リアルタイムダウンロード)
    ''' </summary>
    ''' <param name="localDataSpec">データスペック</param>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------
    Private Sub getRtOpenKeys(ByVal localDataSpec As String)
        ' Builds rtOpenKeys from listSchedule, either as per-race keys or as distinct meeting
        ' keys, depending on the kind recorded for localDataSpec.
        Dim currentDataKubun As Integer = 0

        'キーのリストを初期化
        Dim listRtOpen As New ArrayList
        listRtOpen.Clear()
        listRtOpen.TrimToSize()

        ' rtDataKubun maps the data spec to a kind. CInt requires the stored value to be
        ' convertible, and a missing spec yields Nothing, which converts to 0.
        currentDataKubun = CInt(rtDataKubun.Item(localDataSpec))
        For i As Integer = 0 To listSchedule.Length - 1

            ' For RACE_UNIT, each schedule entry contributes twelve keys. An entry with raceId R
            ' gives R01 through R12, so three entries give 36 keys, and duplicates are not
            ' removed.
            If currentDataKubun = RACE_UNIT Then
                'レースIDに01～12を付加したキーを追加
                For raceNum As Integer = 1 To 12
                    listRtOpen.Add(listSchedule(i).raceId + _
                        String.Format("{0:00}", raceNum))
                Next
            Else
                '既存キーがなければ開催IDを追加
                If Not listRtOpen.Contains(listSchedule(i).kaisaiId) Then
                    listRtOpen.Add(listSchedule(i).kaisaiId)
                End If
            End If
        Next
        'キーを配列にセット
        rtOpenKeys = CType(listRtOpen.ToArray(GetType(String)), String())
    End Sub

#End Region

#Region "データベース処理メソッド"
    ''' <summary>
    ''' Drops every table named by clsDBBuilder.DropTableList, one at a time on the UI thread.
    ''' DoEvents runs between drops, so the Stop button can interrupt the loop.
    ''' </summary>
    Private Sub btnInitTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitTable.Click
        Dim builder As clsDBBuilder
        Dim connection As IDbConnection = Nothing


        ' Nothing changes unless the user answers Yes.
        If MessageBox.Show("全テーブルのクリアを行いますか？", "テーブルのクリア確認" _
            , MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) _
            <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' The stop flag is reset before the loop; otherwise a Stop pressed during an earlier run
        ' would end this one at once.
        bInitTableStopFlg = False

        btnRefresh.Enabled = False
        btnInitTable.Enabled = False
        btnStopDbInit.Enabled = True

        '全テーブル名のリストを得る。
        Dim dropTableNames As String() = clsDBBuilder.DropTableList()
        ' The progress bar maximum is the table count, and the bar is advanced once per dropped
        ' table.
        prgDbInit.Maximum = dropTableNames.Length
        prgDbInit.Value = 0

        'セットアップデータダウンロード中のSTRファイル、ファイル名初期化
        clsSettingManage.refreshFromTime()
        ' Both kinds of stored resume position are reset before the connection opens, so they are
        ' cleared even if dropping fails or is stopped.
        clsSettingManage.refreshFileName()

        Try
            '-------------------------------------------------------
            'データベースへの接続
            '-------------------------------------------------------
            connection = EveryDbConnection.create(True)
            ' The connection is opened inside the Try, so a failure to create or open it is
            ' reported through the error dialog below.
            connection.Open()

            builder = New clsDBBuilder(connection)

            Dim cntDropTable As Integer
            For cntDropTable = 0 To dropTableNames.Length - 1
                ' DoEvents lets btnStopDbInit_Click run and set bInitTableStopFlg between drops.
                Application.DoEvents()

                '中止ボタン処理
                If bInitTableStopFlg Then
                    ' A stop leaves the remaining tables in place; the progress bar shows how many
                    ' were dropped.
                    Exit For
                End If

                'テーブルのドロップ(クリア)
                builder.DropAllTable(dropTableNames(cntDropTable))

                ' The bar is advanced only after DropAllTable returns, so a failed drop is not
                ' counted.
                prgDbInit.Value += 1
            Next
        Catch excpt As Exception
            ' An exception ends the loop, and tables after the failing one are not dropped.
            MessageBox.Show("テーブル初期化時にエラーが発生しました。" & vbCrLf _
                & excpt.Message,  "テーブル初期化エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Close has its own Try, so an error while closing, including a Nothing connection,
            ' cannot stop the buttons from being restored.
            Try
                connection.Close()
            Catch excp As Exception
            End Try

            ' The buttons are restored on every path: success, stop or error.
            btnRefresh.Enabled = True
            btnInitTable.Enabled = True
            btnStopDbInit.Enabled = False
            prgDbInit.Enabled = False
        End Try
    End Sub

    Private Sub btnStopDbInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopDbInit.Click
        ' The table-listing stop flag is raised here as well as the table-clear stop flag.
        bInitTableStopFlg = True
        bShowTableStopFlg = True
    End Sub
#End Region

#Region " メッセージ表示処理 "
    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' コンソール出力メソッド
    ''' </summary>
    ''' <param name="msg">出力文字列</param>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------
    Public Overloads Sub consoleOut(ByVal msg() As String)
        ' The timestamp is taken once, so every line of the array shares the same time.
        Dim strDateTime As String = "0000/00/00 00:00:00"

        ' The pattern gives, for example, 2000/01/02(Sun) 03:04:05 - ; the day-name abbreviation
        ' follows the current culture.
        strDateTime = Format(System.DateTime.Now(), "yyyy/MM/dd(ddd) HH:mm:ss - ")
        Dim count As Integer
        For count = 0 To msg.Length - 1
            ' cmdMode sends output to the console; otherwise each line is appended to the display
            ' box with CRLF.
            If cmdMode Then
                Console.WriteLine(strDateTime & msg(count))
            Else
                display.AppendText(strDateTime & msg(count) & vbCrLf)
            End If
        Next
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' コンソール出力メソッド
    ''' </summary>
    ''' <param name="msg">出力文字列</param>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------
    Public Overloads Sub consoleOut(ByVal msg As String)
        ' This single-line form follows the same timestamp and output rules as the array overload.
        Dim strDateTime As String = "0000/00/00 00:00:00"

        strDateTime = Format(System.DateTime.Now(), "yyyy/MM/dd(ddd) HH:mm:ss - ")
        ' In console mode no CRLF is appended, because WriteLine ends the line.
        If cmdMode Then
            Console.WriteLine(strDateTime & msg)
        Else
            display.AppendText(strDateTime & msg & vbCrLf)
        End If
    End Sub

    Private Sub btnClearMsg_Click(ByVal sender As System.Object _
                                 , ByVal e As System.EventArgs) Handles btnClearMsg.Click

        display.Clear()
    End Sub

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    ''' データ更新処理の開始をメッセージ出力する関数
    ''' </summary>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------
    Private Sub showInitMsg()
        ' Builds one line per group of data kinds, using the lists from clsSettingManage.
        Dim speedKind As String() = clsSettingManage.getSpeedKind()
        Dim normalKind As String() = clsSettingManage.getNormalKind()
        Dim thisweekKind As String() = clsSettingManage.getThisweekKind()
        Dim setupKind As String() = clsSettingManage.getSetupKind()

        Dim dbBegin As String = "ＤＢ更新処理を開始しました。"
        Dim dbSpeed As String = ""
        Dim dbNormal As String = ""
        Dim dbThisweek As String = ""

        'データ種別のまとめ処理
        Dim count As Integer
        ' Each kind is followed by a comma, and the regex then removes the trailing one. For
        ' example, A and B give "A,B," and then "A,B". An empty list leaves just the label.
        dbSpeed += "    速報系データ種別 : "
        For count = 0 To speedKind.Length - 1
            dbSpeed = dbSpeed + speedKind(count) + ","
        Next
        dbSpeed = Regex.Replace(dbSpeed, ",$", "")

        ' Setup mode lists the setup kinds and leaves dbThisweek empty. Normal mode lists both the
        ' normal and this-week kinds.
        If clsSettingManage.isSetupData() Then
            dbNormal += "    蓄積系データ種別 (セットアップ): "
            For count = 0 To setupKind.Length - 1
                dbNormal = dbNormal + setupKind(count) + ","
            Next
            dbNormal = Regex.Replace(dbNormal, ",$", "")
        Else
            dbNormal += "    蓄積系データ種別 (通常) : "
            For count = 0 To normalKind.Length - 1
                dbNormal = dbNormal + normalKind(count) + ","
            Next
            dbNormal = Regex.Replace(dbNormal, ",$", "")

            dbThisweek += "    蓄積系データ種別 (今週) : "
            For count = 0 To thisweekKind.Length - 1
                dbThisweek = dbThisweek + thisweekKind(count) + ","
            Next
            dbThisweek = Regex.Replace(dbThisweek, ",$", "")
        End If

        ' All four strings are always written; in setup mode the last is empty and prints as a
        ' timestamp only.
        consoleOut(dbBegin)
        consoleOut(dbSpeed)
        consoleOut(dbNormal)
        consoleOut(dbThisweek)
    End Sub

    ''' <summary>
    ''' The same button both pauses and resumes. Stop is disabled while paused, so stopping requires
    ''' resuming first.
    ''' </summary>
    Private Sub btnSuspend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuspend.Click

        '一時停止状態の場合、処理を再開する。
        If bSuspendFlg Then
            ' Resume: the caption goes back to pause, and the processing loop in SuspendUpdate
            ' ends its wait.
            btnSuspend.Text = "一時停止(&S)"
            bSuspendFlg = False
            btnStop.Enabled = True
        Else
            '実行中の場合、一時停止する。
            btnSuspend.Text = "処理再開(&S)"
            ' Pause: bSuspendFlg holds SuspendUpdate in its wait loop until it is cleared or
            ' bExitFlg is set.
            bSuspendFlg = True
            btnStop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This blocks the caller while bSuspendFlg is set, checking every 100 ms. It returns as soon
    ''' as the flag clears or bExitFlg is raised.
    ''' </summary>
    Private Sub SuspendUpdate()
        While bSuspendFlg
            If bExitFlg Then   'ループ中に終了フラグが立った場合、
                Exit While 'ループを抜ける
            End If
            ' DoEvents keeps the form responsive on the same thread; without it, the resume click
            ' could never be processed and the loop would not end.
            Application.DoEvents()
            Thread.Sleep(100)
        End While
    End Sub
#End Region

#Region " 画面処理 "
    ''' <summary>
    ''' checkExistTables returns Nothing when all required tables exist; otherwise its result is put
    ''' in the message.
    ''' </summary>
    Private Sub CheckExistTable()
        '指定されたデータベースに、必須テーブルが存在するかチェックする。
        Dim strResult As String = objConnect.checkExistTables()

        ' The message is written to the log before the throw, so it appears even if the caller
        ' shows only the exception.
        If strResult IsNot Nothing Then
            Dim strMsg As String = "データベースにテーブル：" + strResult + "が存在しません。最初にテーブルを作成して下さい。"
            consoleOut(strMsg)
            Throw New Exception(strMsg)
        End If
    End Sub

    ''' <summary>
    ''' Caps the display box: once it holds more than maxLine lines, only the last workLine lines
    ''' are kept.
    ''' </summary>
    Private Sub compressMsg()
        Dim maxLine As Integer = 300
        Dim workLine As Integer = 100

        'ディスプレイコントロールの行数チェック。
        Dim lines As Integer = 0
        Dim array As String()
        Dim count As Integer
        Dim capture As String = display.Text
        Dim spliter(0) As Char
        spliter(0) = vbCr
        ' Lines are counted by splitting on CR alone; the LF of each CRLF stays at the start of
        ' the following piece.
        array = capture.Split(spliter)
        lines = array.Length

        ' The text is trimmed only above 300 lines. With 350 pieces, indices 250 to 349 are kept.
        If lines > maxLine Then
            Dim reserveMsg(workLine - 1) As String
            '上書セーブ
            For count = 0 To workLine - 1
                ' lines - workLine + count walks the last 100 pieces in order, from lines-100 to
                ' lines-1.
                reserveMsg(count) = array(lines - workLine + count)
            Next
            '表示書換
            display.Text = reserveMsg(0) + vbCrLf
            ' The first kept line replaces the text, and the rest are appended, each ending with
            ' CRLF.
            For count = 1 To reserveMsg.Length - 1
                display.AppendText(reserveMsg(count) + vbCrLf)
            Next
        End If
    End Sub

    Private Sub toolButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolButtonHelp.Click

        ' The compiled help file is expected in the application's startup folder.
        Dim helpFile As String = System.Windows.Forms.Application.StartupPath & "\everydb.chm"
        Help.ShowHelp(Me, helpFile)
    End Sub

    Private Sub tmrCmd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCmd.Tick
        ' Writes one progress line per tick: files done out of total, the parent and child record
        ' counts, and the current file kind.
        Dim builder As New StringBuilder
        builder.Append("      (経過)File数:")
        builder.Append(status.valFileNow)
        builder.Append("/")
        builder.Append(status.valFileAll)
        builder.Append("  [親件数]")
        builder.Append(status.valRecParent)
        builder.Append("件 [子件数]")
        builder.Append(status.valRecChild)
        builder.Append("件   ")
        builder.Append(status.valFileKind)

        consoleOut(builder.ToString())
    End Sub

    ''' <summary>
    ''' Dumps the status and then copies each counter pair from the shared status object onto its
    ''' progress bar and text boxes.
    ''' </summary>
    Private Sub dispStatus()
        status.dump()

        'ステータス画面

        'データ進捗度
        prgData.Maximum = status.valDataAll
        ' Maximum is set before Value in each pair; a ProgressBar throws
        ' ArgumentOutOfRangeException if Value is outside the range.
        prgData.Value = status.valDataNow
        txtDataAll.Text = status.valDataAll
        txtDataNow.Text = status.valDataNow

        'ダウンロード進捗度
        prgDown.Maximum = status.valDownAll
        prgDown.Value = status.valDownNow
        txtDownAll.Text = status.valDownAll
        txtDownNow.Text = status.valDownNow

        '処理ファイル進捗度
        prgFile.Maximum = status.valFileAll
        prgFile.Value = status.valFileNow
        txtFileAll.Text = status.valFileAll
        ' The record counts below use {0,8:#,##0}. For example, 12345 becomes "  12,345",
        ' right-aligned in eight characters.
        txtFileNow.Text = status.valFileNow

        'データ種別
        txtDataKind.Text = status.getTxtDataKind()
        'ファイル種別
        txtFileKind.Text = status.getTxtFileKind()

        '親件数
        txtRecParent.Text = String.Format("{0,8:#,##0}", status.valRecParent)
        '子件数
        txtRecChild.Text = String.Format("{0,8:#,##0}", status.valRecChild)
    End Sub

    ''' <summary>
    ''' A timer refresh keeps the panel current between the explicit dispStatus calls in switchFile
    ''' and skipFile.
    ''' </summary>
    Private Sub tmrStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStatus.Tick

        dispStatus()
    End Sub

#End Region

#Region " フォーム終了処理 "

    ''' <summary>
    ''' bExitFlg is set before Application.Exit, so the Closing handler skips its confirmation
    ''' prompt.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStripMenuItem1.Click
        notifyIcon.Visible = False
        bExitFlg = True '念のためフラグを立てておく
        Application.Exit()
    End Sub

    Private Sub frmDataImport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The prompt appears only when no exit has been requested yet.
        If bExitFlg = False Then
            If MessageBox.Show("EveryDBを終了しますか？", "終了確認", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                bExitFlg = True
                e.Cancel = False

                notifyIcon.Visible = False
                Application.Exit()
            Else
                ' Answering No cancels the close and hides the form. It can be restored from the
                ' tray icon.
                e.Cancel = True

                Me.Visible = False
            End If
        End If
    End Sub

    'Windowsシャットダウン時の通知をフック
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_QUERYENDSESSION sets bExitFlg, so a shutdown closes the form without the prompt or
        ' the hide-to-tray cancel.
        If (m.Msg = WM_QUERYENDSESSION) Then bExitFlg = True
        ' The message is always passed to the base handler, so normal processing continues.
        MyBase.WndProc(m)
    End Sub

    '通知アイコンのダブルクリックイベント
    Private Sub notifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifyIcon.MouseDoubleClick
        '通知アイコンからの復帰
        Me.Visible = True
        ' Restoring from the tray shows the form, un-minimizes it if needed, and then activates
        ' it.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Activate()
    End Sub

    ''' <summary>
    ''' This does the same restore as a double-click on the tray icon.
    ''' </summary>
    Private Sub toolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripMenuItem2.Click
        '通知アイコンからの復帰
        Me.Visible = True
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Activate()
    End Sub
#End Region

    ''' <summary>
    ''' Builds the SQL tree: one root with 52 table nodes, indices 0 to 51, because the array bound
    ''' 51 gives 52 elements.
    ''' </summary>
    Private Sub addTreeTable()

        'ノードの作成
        Dim tablesTable() As TreeNode = New TreeNode(51) {}
        ' Image index 1 is used for table nodes, both plain and selected; the root below uses
        ' index 0.
        tablesTable(0) = New TreeNode("00.TOKU_RACE(特別レース)", 1, 1)
        tablesTable(1) = New TreeNode("01.TOKU(特別登録馬)", 1, 1)
        tablesTable(2) = New TreeNode("02.RACE(レース詳細)", 1, 1)
        tablesTable(3) = New TreeNode("03.UMA_RACE(馬毎レース情報)", 1, 1)
        tablesTable(4) = New TreeNode("04.HARAI(払戻)", 1, 1)
        tablesTable(5) = New TreeNode("05.HYOSU(票数)", 1, 1)
        tablesTable(6) = New TreeNode("06.HYOSU_TANPUKU(票数_単複)", 1, 1)
        tablesTable(7) = New TreeNode("07.HYOSU_WAKU(票数_枠連)", 1, 1)
        tablesTable(8) = New TreeNode("08.HYOSU_UMARENWIDE(票数_馬連_ワイド)", 1, 1)
        tablesTable(9) = New TreeNode("09.HYOSU_UMATAN(票数_馬単)", 1, 1)
        tablesTable(10) = New TreeNode("10.HYOSU_SANREN(票数_3連複)", 1, 1)
        tablesTable(11) = New TreeNode("11.HYOSU2(票数2)", 1, 1)
        tablesTable(12) = New TreeNode("12.HYOSU_SANRENTAN(票数_3連単)", 1, 1)
        tablesTable(13) = New TreeNode("13.ODDS_TANPUKUWAKU_HEAD(オッズ_単複枠_ヘッダ)", 1, 1)
        tablesTable(14) = New TreeNode("14.ODDS_TANPUKU(オッズ_単複)", 1, 1)
        tablesTable(15) = New TreeNode("15.ODDS_WAKU(オッズ_枠連)", 1, 1)
        tablesTable(16) = New TreeNode("16.ODDS_UMAREN_HEAD(オッズ_馬連_ヘッダ)", 1, 1)
        tablesTable(17) = New TreeNode("17.ODDS_UMAREN(オッズ_馬連)", 1, 1)
        tablesTable(18) = New TreeNode("18.ODDS_WIDE_HEAD(オッズ_ワイド_ヘッダ)", 1, 1)
        tablesTable(19) = New TreeNode("19.ODDS_WIDE(オッズ_ワイド)", 1, 1)
        tablesTable(20) = New TreeNode("20.ODDS_UMATAN_HEAD(オッズ_馬単_ヘッダ)", 1, 1)
        tablesTable(21) = New TreeNode("21.ODDS_UMATAN(オッズ_馬単)", 1, 1)
        tablesTable(22) = New TreeNode("22.ODDS_SANREN_HEAD(オッズ_3連複_ヘッダ)", 1, 1)
        tablesTable(23) = New TreeNode("23.ODDS_SANREN(オッズ_3連複)", 1, 1)
        tablesTable(24) = New TreeNode("24.ODDS_SANRENTAN_HEAD(オッズ_3連単_ヘッダ)", 1, 1)
        tablesTable(25) = New TreeNode("25.ODDS_SANRENTAN(オッズ_3連単)", 1, 1)
        tablesTable(26) = New TreeNode("26.UMA(競走馬マスタ)", 1, 1)
        tablesTable(27) = New TreeNode("27.KISYU(騎手マスタ)", 1, 1)
        tablesTable(28) = New TreeNode("28.KISYU_SEISEKI(騎手マスタ_成績)", 1, 1)
        tablesTable(29) = New TreeNode("29.CHOKYO(調教師マスタ)", 1, 1)
        tablesTable(30) = New TreeNode("30.CHOKYO_SEISEKI(調教師マスタ_成績)", 1, 1)
        tablesTable(31) = New TreeNode("31.SEISAN(生産者マスタ)", 1, 1)
        tablesTable(32) = New TreeNode("32.BANUSI(馬主マスタ)", 1, 1)
        tablesTable(33) = New TreeNode("33.HANSYOKU(繁殖馬マスタ)", 1, 1)
        tablesTable(34) = New TreeNode("34.SANKU(産駒マスタ)", 1, 1)
        tablesTable(35) = New TreeNode("35.RECORD(レコードマスタ)", 1, 1)
        tablesTable(36) = New TreeNode("36.HANRO(坂路調教)", 1, 1)
        tablesTable(37) = New TreeNode("37.BATAIJYU(馬体重)", 1, 1)
        tablesTable(38) = New TreeNode("38.TENKO_BABA(天候馬場状態)", 1, 1)
        tablesTable(39) = New TreeNode("39.TORIKESI_JYOGAI(出走取消・競走除外)", 1, 1)
        tablesTable(40) = New TreeNode("40.KISYU_CHANGE(騎手変更)", 1, 1)
        tablesTable(41) = New TreeNode("41.HASSOU_JIKOKU_CHANGE(発走時刻変更)", 1, 1)
        tablesTable(42) = New TreeNode("42.COURSE_CHANGE(コース変更)", 1, 1)
        tablesTable(43) = New TreeNode("43.MINING(データマイニング予想)", 1, 1)
        tablesTable(44) = New TreeNode("44.SCHEDULE(開催スケジュール)", 1, 1)
        tablesTable(45) = New TreeNode("45.JODDS_TANPUKUWAKU_HEAD(時系列オッズ_単複枠_ヘッダ)", 1, 1)
        tablesTable(46) = New TreeNode("46.JODDS_TANPUKU(時系列オッズ_単複)", 1, 1)
        tablesTable(47) = New TreeNode("47.JODDS_WAKU(時系列オッズ_枠連)", 1, 1)
        tablesTable(48) = New TreeNode("48.JODDS_UMAREN_HEAD(時系列オッズ_馬連_ヘッダ)", 1, 1)
        tablesTable(49) = New TreeNode("49.JODDS_UMAREN(時系列オッズ_馬連)", 1, 1)
        tablesTable(50) = New TreeNode("50.SALE(競走馬市場取引価格)", 1, 1)
        tablesTable(51) = New TreeNode("51.BAMEIORIGIN(馬名の意味由来情報)", 1, 1)

        'ノードのプロパティ設定
        tablesTable(0).Name = "TOKU_RACE"
        ' Name holds the bare table name. ToolStripMenuItem4_Click reads it from the selected node
        ' to fetch that table's schema.
        tablesTable(1).Name = "TOKU"
        tablesTable(2).Name = "RACE"
        tablesTable(3).Name = "UMA_RACE"
        tablesTable(4).Name = "HARAI"
        tablesTable(5).Name = "HYOSU"
        tablesTable(6).Name = "HYOSU_TANPUKU"
        tablesTable(7).Name = "HYOSU_WAKU"
        tablesTable(8).Name = "HYOSU_UMARENWIDE"
        tablesTable(9).Name = "HYOSU_UMATAN"
        tablesTable(10).Name = "HYOSU_SANREN"
        tablesTable(11).Name = "HYOSU2"
        tablesTable(12).Name = "HYOSU_SANRENTAN"
        tablesTable(13).Name = "ODDS_TANPUKUWAKU_HEAD"
        tablesTable(14).Name = "ODDS_TANPUKU"
        tablesTable(15).Name = "ODDS_WAKU"
        tablesTable(16).Name = "ODDS_UMAREN_HEAD"
        tablesTable(17).Name = "ODDS_UMAREN"
        tablesTable(18).Name = "ODDS_WIDE_HEAD"
        tablesTable(19).Name = "ODDS_WIDE"
        tablesTable(20).Name = "ODDS_UMATAN_HEAD"
        tablesTable(21).Name = "ODDS_UMATAN"
        tablesTable(22).Name = "ODDS_SANREN_HEAD"
        tablesTable(23).Name = "ODDS_SANREN"
        tablesTable(24).Name = "ODDS_SANRENTAN_HEAD"
        tablesTable(25).Name = "ODDS_SANRENTAN"
        tablesTable(26).Name = "UMA"
        tablesTable(27).Name = "KISYU"
        tablesTable(28).Name = "KISYU_SEISEKI"
        tablesTable(29).Name = "CHOKYO"
        tablesTable(30).Name = "CHOKYO_SEISEKI"
        tablesTable(31).Name = "SEISAN"
        tablesTable(32).Name = "BANUSI"
        tablesTable(33).Name = "HANSYOKU"
        tablesTable(34).Name = "SANKU"
        tablesTable(35).Name = "RECORD"
        tablesTable(36).Name = "HANRO"
        tablesTable(37).Name = "BATAIJYU"
        tablesTable(38).Name = "TENKO_BABA"
        tablesTable(39).Name = "TORIKESI_JYOGAI"
        tablesTable(40).Name = "KISYU_CHANGE"
        tablesTable(41).Name = "HASSOU_JIKOKU_CHANGE"
        tablesTable(42).Name = "COURSE_CHANGE"
        tablesTable(43).Name = "MINING"
        tablesTable(44).Name = "SCHEDULE"
        tablesTable(45).Name = "JODDS_TANPUKUWAKU_HEAD"
        tablesTable(46).Name = "JODDS_TANPUKU"
        tablesTable(47).Name = "JODDS_WAKU"
        tablesTable(48).Name = "JODDS_UMAREN_HEAD"
        tablesTable(49).Name = "JODDS_UMAREN"
        tablesTable(50).Name = "SALE"
        tablesTable(51).Name = "BAMEIORIGIN"

        Dim index As Integer
        For index = 0 To tablesTable.Length - 1
            ' Every table node gets the same context menu; the root node gets none here.
            tablesTable(index).ContextMenuStrip = contextMenuStrip2
        Next

        'ルートノードの作成
        Dim everydbRoot As TreeNode = New TreeNode( _
            "everydb", 0, 0, tablesTable)

        ' The root node is wrapped in a one-element array for AddRange.
        Dim everydbRoots(0) As TreeNode
        everydbRoots(0) = everydbRoot

        'ルートノードを追加して選択する
        treeViewSql.Nodes.AddRange(everydbRoots)
        ' The root is selected, and ExpandAll then shows every table node.
        treeViewSql.SelectedNode = everydbRoot

        'すべてのノードを展開する
        treeViewSql.ExpandAll()
    End Sub

    Private Sub btnSqlGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSqlGo.Click
        ' The row limit is stored in the settings before the query runs.
        clsSettingManage.setSqlMaxRow(Convert.ToInt32(numSqlMax.Value))
        ' Old results are cleared before the query runs.
        clearSqlGridView()
        sqlExecuteReader()
    End Sub

    ''' <summary>
    ''' Bound to btnResultClear.Click; it only clears the grid and the message text.
    ''' </summary>
    Private Sub btnSqlStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResultClear.Click
        clearSqlGridView()
    End Sub

    ''' <summary>
    ''' Clears the grid's bound data, rows and columns, then empties the SQL message box.
    ''' </summary>
    Private Sub clearSqlGridView()

        ' The data source is released first; DataGridView.Rows.Clear throws
        ' InvalidOperationException while the grid is data-bound.
        SqlGridView.DataSource = Nothing
        SqlGridView.Rows.Clear()
        SqlGridView.Columns.Clear()
        SqlGridView.Refresh()
        sqlConsole.Text = ""
    End Sub

    'データベーススキーマの取得
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' Shows the schema of the table whose node is selected in the tree.
        Dim selectedNode As TreeNode

        ' The grid is cleared before the new table is bound.
        clearSqlGridView()

        selectedNode = treeViewSql.SelectedNode
        ' The node's Name is passed to GetSchema as the table name.
        Dim tableName As String = selectedNode.Name

        Try
            ' The buttons are disabled and DoEvents paints the running message before GetSchema
            ' blocks the UI thread.
            btnSqlGo.Enabled = False
            btnResultClear.Enabled = False
            sqlConsole.Text = "SQL文を実行中…"
            Application.DoEvents()
            Dim table As DataTable = EveryDbConnection.GetSchema(tableName)

            SqlGridView.DataSource = table
            SqlGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' The reported count is the number of rows in the returned schema table.
            sqlConsole.Text = "SQLの実行が正常終了しました。DBからの返却件数：" & String.Format("{0:#,##0}", table.Rows.Count) & " 件"
        Catch excp As Exception
            sqlConsole.Text = excp.Message
            MessageBox.Show(excp.Message, "SQL実行エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The buttons are re-enabled, Stop is disabled and bSqlStopFlg is cleared on success
            ' and on error alike.
            btnSqlGo.Enabled = True
            btnResultClear.Enabled = True
            btnSqlStop.Enabled = False
            bSqlStopFlg = False
        End Try

    End Sub

End Class
