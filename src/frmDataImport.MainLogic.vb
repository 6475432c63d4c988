' Holds the form's update cycle: it reads the JV-Link data feeds through JVLink1 and passes each
' record to import routines defined elsewhere in the class, and it drives the buttons, timers and
' status bar around that work. Main starts either a windowed session or a headless run, and in
' both cases mainLogic does the actual work. mainLogic loads settings, checks the registration,
' opens objConnect, checks the tables and calls JVInit. It then hands lists of data-spec codes to
' getJvData for accumulated data, or to getJvRtData for real-time data, which loop over
' JVOpen/JVRTOpen, JVGets and JVClose. Shared fields such as status, updateRecords, strFromTime,
' lngOptionFlag, boolScheduleMode, byteBuff and strFileName carry state between these calls.
' bCancelFlg, bErrorFlg, bSuspendFlg and bExitFlg are polled inside each loop, together with
' Application.DoEvents, to stop or pause work.
Option Strict Off
Option Explicit On

Partial Friend Class frmDataImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a new form lazily when none exists yet or the stored one has been disposed, so
    ''' callers always get a usable instance. m_InitializingDefInstance is True only while that
    ''' constructor runs.
    ''' </summary>
    Public Shared Property DefInstance() As frmDataImport
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmDataImport
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmDataImport)
            m_vb6FormDefInstance = value
        End Set
    End Property

    ' フラグ

    Private Const lngBuffSize As Integer = 103000  ' バッファサイズ
    ''' <summary>
    ''' lngBuffSize is used both to size byteBuff in makeBuff and as the length passed to JVGets, so
    ''' the two always match; lngFileNameSize is the length of the NUL-filled string that JVGets
    ''' receives as strFileName.
    ''' </summary>
    Private Const lngFileNameSize As Integer = 256

    ''' <summary>
    ''' アプリケーションのエントリポイント．
    ''' </summary>
    ''' <param name="CmdArgs"></param>
    ''' <remarks></remarks>
    <STAThread()> _
    Public Shared Sub Main(ByVal CmdArgs() As [String])
        ' args stays empty when there are no command-line arguments. The comparison with "CMDLINE"
        ' then fails and the windowed path runs.
        Dim args As String = ""
        Dim form As New frmDataImport()

        form.Text = form.Text & "  " & VersionNumber

        If CmdArgs.Length <> 0 Then
            args = CmdArgs(0).ToUpper
        End If

        ' WaitOne with a zero timeout tests the named mutex without blocking. If another process
        ' already owns it, only the error box is shown and Main returns without running any
        ' update.
        _mutex = New System.Threading.Mutex(False, "EveryDB")
        If _mutex.WaitOne(0, False) = False Then
            MessageBox.Show("EveryDBの多重起動はできません", "二重起動禁止",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Because the argument was upper-cased, "cmdline" in any case selects headless mode.
            ' In that mode mainLogic runs once on this thread with no message loop, and Main
            ' returns when it finishes.
            If args.Equals("CMDLINE") Then
                form.cmdMode = True
                form.mainLogic()
            Else
                form.cmdMode = False
                System.Windows.Forms.Application.EnableVisualStyles()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.Run(form)
            End If
        End If

    End Sub

    ''' <summary>
    ''' [ＪＶＬｉｎｋ設定]ボタンクリックイベント
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub cmdJVSetting_Click(ByVal eventSender As System.Object,
                         ByVal eventArgs As System.EventArgs) Handles btnJVlink.Click
        ' JVSetUIProperties opens JV-Link's own settings dialog; only a return of -1 is treated as
        ' failure, which is logged and shown.
        If JVLink1.JVSetUIProperties() = -1 Then
            Dim message As String = "エラーのためJV-Linkの設定に失敗しました。"
            Me.consoleOut(message)
            MsgBox(message, MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    Private Sub loadSetting()
        clsSettingManage.deserialize()
        Dim sqlMax As Integer = clsSettingManage.getSqlMaxRow()
        numSqlMax.Value = sqlMax

        getRtDataKubun()
    End Sub

    ''' <summary>
    ''' [更新]ボタンクリックイベント
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub cmdRead_Click(ByVal eventSender As System.Object,
                         ByVal eventArgs As System.EventArgs) Handles btnStart.Click

        ' The interval, in minutes, is read once per click. A change saved in the settings while
        ' auto mode is looping does not alter the wait until Start is pressed again.
        Dim interval As Integer = clsSettingManage.setting.betweenNormal
        Dim intervalSpan As New TimeSpan(0, interval, 0)

        Dim delayInterval As TimeSpan = New TimeSpan(0, 0, 0)
        Dim now As Date = Date.Now

        Dim span As TimeSpan = New TimeSpan(0, 0, 0)

        Try

            bCancelFlg = False
            bErrorFlg = False
            bSuspendFlg = False

            toolStrip2.Text = ""
            disableBtn()

            ' 通常更新が選択されている場合
            If rdoAuto.Checked Then

                ' In auto mode mainLogic runs repeatedly until an error or a cancel flag is set.
                ' Each pass is followed by a wait of the configured interval.
                While Not (bErrorFlg = True Or bCancelFlg = True)

                    mainLogic()

                    now = Date.Now
                    ' This wait loop polls every 200 ms and calls DoEvents so Stop and Suspend
                    ' still respond. Exit Sub inside the Try still runs the Finally, which
                    ' re-enables the buttons.
                    While True
                        Application.DoEvents()
                        If bErrorFlg = True Or bCancelFlg = True Then
                            Exit Sub
                        End If

                        ' Time spent suspended still counts toward the interval because
                        ' delayInterval is measured from the same start time. After a long pause
                        ' the next run therefore begins at once.
                        If bSuspendFlg = True Then
                            While bSuspendFlg = True
                                If bExitFlg = True Then Exit Sub
                                System.Threading.Thread.Sleep(200)
                                Application.DoEvents()
                            End While
                        End If

                        ' Example: with a 30-minute interval and 12 min 5 s elapsed, span is 17
                        ' min 55 s. The status bar then reads 17分55秒, and the loop exits only once
                        ' elapsed time passes 30 minutes.
                        delayInterval = Date.Now - now

                        span = intervalSpan - delayInterval
                        If delayInterval > intervalSpan Then
                            Exit While
                        End If

                        If bExitFlg = True Then Exit Sub
                        ' Hours are folded into minutes so an interval of an hour or more shows,
                        ' for example, 85分 instead of 1 hour and 25 minutes.
                        toolStrip2.Text = "次の更新まで " & (span.Hours * 60 + span.Minutes) & "分" & span.Seconds & "秒"
                        System.Threading.Thread.Sleep(200)

                    End While
                End While

            Else
                Call mainLogic()
            End If

        Finally
            enableBtn()
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: settings and registration come first, then the connection, the table
    ''' check and JVInit. Any exception from these steps skips all data phases and goes to the outer
    ''' Catch. The Finally then closes objConnect and resets the icon and timer.
    ''' </summary>
    Private Sub mainLogic()
        Try

            ' checkRegistry runs on every pass, so an expired or unreadable registration sets
            ' bCancelFlg and the next check stops the run before anything is opened.
            loadSetting()
            checkRegistry()

            If bErrorFlg = True Or bCancelFlg = True Then Exit Sub

            ' A fresh status object is created on each run, so counters shown in the status bar
            ' restart from zero.
            status = New clsStatus()
            compressMsg()
            showInitMsg()

            picBox.Image = My.Resources.mini2

            bCancelFlg = False
            bSuspendFlg = False
            from = Date.Now

            ' 処理を始めた日時をデータベースに更新する最終更新日付として格納する
            SharedSql.make()

            '-----------------------------------------------------
            ' DB接続処理（OPEN)
            '-----------------------------------------------------
            connectOpen()

            '-----------------------------------------------------
            ' テーブル確認（不足していれば作成）処理
            '-----------------------------------------------------
            CheckExistTable()

            '-----------------------------------------------------
            '	JV-Link初期処理
            '------------------------------------------------------------------------------------------'
            '   初期処理フェーズ
            '------------------------------------------------------------------------------------------'
            jvInit()


            ' tmrStatus is switched on only after JVInit succeeds; disableBtn turned it off when
            ' the run started.
            tmrStatus.Enabled = True

            If bCancelFlg = True Or bErrorFlg = True Then
                Exit Sub
            End If
            '------------------------------------------------------------------------------------------'
            '   蓄積系データ処理フェーズ
            '------------------------------------------------------------------------------------------'
            Dim strDataSpec() As String

            '	まずデータセットアップ処理
            If clsSettingManage.isSetupData Then
                ' When setup mode is on, only the setup kinds are processed with option value 4.
                ' The speed, normal and this-week phases in the Else branch are skipped entirely.
                strDataSpec = clsSettingManage.getSetupKind()

                If strDataSpec.Length > 0 Then

                    lngOptionFlag = 4
                    boolScheduleMode = False
                    consoleOut("  蓄積系データ用データ処理開始(セットアップ)")

                    '   当週系データ処理
                    getJvData(strDataSpec)

                End If
            Else

                ' 速報系データの処理前に更新スケジュールを取得しておく
                strDataSpec = clsSettingManage.getSpeedKind()
                ' Before the real-time kinds run, the YSCH schedule is fetched with schedule mode
                ' on and read into listSchedule, so the schedule is already in memory when
                ' getJvRtData runs.
                If strDataSpec.Length > 0 Then
                    consoleOut("  速報系データ用最新開催スケジュール取得開始")
                    Try

                        strFromTime = clsSettingManage.GetFromTime("YSCH")

                        lngOptionFlag = 1
                        boolScheduleMode = True

                        '① 更新対象レコードの宣言
                        updateRecords = clsSettingManage.getUpdateRecord(True, "YSCH", lngOptionFlag, boolScheduleMode)

                        '②YSCHをJVOpen～JVGets～JVCloseする処理は getJvData()に任せる
                        getJvData(New String() {"YSCH"})

                        '③YSCHをSELECT・メモリに読み込む
                        listSchedule = clsSelectYS.getList

                        ' Schedule mode is turned off again before getJvRtData, which passes the
                        ' current lngOptionFlag (1) and boolScheduleMode (False) into
                        ' getUpdateRecord.
                        boolScheduleMode = False

                        consoleOut("  速報系データ用データ処理開始")

                        '	リアルタイムデータ処理
                        getJvRtData(strDataSpec)

                    Catch ex As Exception
                        ' Failures in the schedule or real-time step are caught here and only
                        ' logged, so the normal and this-week phases below still run.
                        consoleOut(ex.Message)
                    End Try
                End If


                '----------------------------------
                strDataSpec = clsSettingManage.getNormalKind
                If strDataSpec.Length > 0 Then

                    lngOptionFlag = 1
                    boolScheduleMode = False
                    consoleOut("  蓄積系データ用データ処理開始(通常)")

                    '	当週系データ処理
                    getJvData(strDataSpec)

                End If

                ' The check sits between the normal and this-week phases so that a cancel or error
                ' during the normal data stops the run before the this-week kinds are opened.
                If bCancelFlg = True Or bErrorFlg = True Then
                    Exit Sub
                End If

                strDataSpec = clsSettingManage.getThisweekKind()
                If strDataSpec.Length > 0 Then

                    lngOptionFlag = 2
                    boolScheduleMode = False
                    consoleOut("  蓄積系データ用データ処理開始(今週)")

                    '	当週系データ処理
                    getJvData(strDataSpec)

                End If

            End If

        Catch ex As Exception
            ' Both exceptions raised by steps such as connectOpen and jvInit, and those not caught
            ' inside the phases, end up here; their message is logged before the stop notice.
            consoleOut(ex.Message)
            consoleOut("ＤＢ更新処理を中止します。")
        Finally

            ' objConnect is closed and cleared here, so the connection does not outlive a single
            ' run.
            If Not objConnect Is Nothing Then
                objConnect.close()
                objConnect = Nothing
            End If

            picBox.Image = My.Resources.mini11
            tmrStatus.Enabled = False

            consoleOut("ＤＢ更新処理を終了しました。")
            consoleOut("----------------------------------------------------------------")

        End Try
    End Sub

    ''' <summary>
    ''' JVLinkからデータ取得し、リアルタイム以外のデータ処理を行う
    ''' </summary>
    ''' <param name="strDataSpec">データ種別オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub getJvData(ByVal strDataSpec() As String)

        ' Processes the given accumulated-data kinds one at a time in array order. An
        ' EveryDbException from jvOpen, raised for return code -1, only logs "no new data" for
        ' that kind and moves on. Any other exception leaves the loop through the outer Catch.
        Try

            ' status.init resets the counters before valDataAll is set to the number of kinds, so
            ' the progress display starts at 0 of N.
            status.init()
            status.valDataAll = strDataSpec.Length
            dispStatus()

            If cmdMode Then
                tmrCmd.Enabled = True
            End If

            Dim i As Integer

            For i = 0 To strDataSpec.Length - 1
                ' bErrorFlg is cleared per kind so a flag left over from an earlier step does not
                ' stop this kind before JVGets is first called.
                bErrorFlg = False

                ' 初回処理であることを示す
                boolInitialJudge = True

                '　フィールドに現在の情報を代入する
                status.valDataKind = strDataSpec(i)
                ' The file and download counters are zeroed per kind because jvOpen fills
                ' valFileAll and valDownAll again for each JVOpen.
                status.valDataNow = i
                status.valFileNow = 0
                status.valFileAll = 0
                status.valDownAll = 0
                status.valDownNow = 0

                dispStatus()

                '	更新前件数を入れる
                lngRecDataParent = status.valRecParent
                ' The parent and child record totals are saved before the kind starts. The
                ' completion line then subtracts them to show only the rows added for this kind.
                lngRecDataChild = status.valRecChild

                '① 更新対象レコードの宣言
                updateRecords = clsSettingManage.getUpdateRecord(True,
                                                                strDataSpec(i),
                                                                lngOptionFlag,
                                                                boolScheduleMode)

                ' strFromTime is the stored start point passed to JVOpen. After a successful read
                ' it is replaced with strLastTime, so each run continues from where the previous
                ' one ended.
                strFromTime = clsSettingManage.GetFromTime(strDataSpec(i))

                ' The custom format writes four literal spaces followed by a two-digit index. For
                ' example, i = 3 gives "    03", and the line reads "    03: <kind>の更新を開始".
                consoleOut(String.Format("{0:    00}", i) & ": " & strDataSpec(i) & "の更新を開始" & "  Fromtime:" & strFromTime)

                Try

                    '   JVOpenを行う
                    jvOpen(strDataSpec(i), False, Nothing)

                    '	データダウンロード中の経過表示でタイマーを回す
                    tmrDown.Enabled = True

                    '	データ構造体へのバッファをメモリ上に確保する
                    makeBuff()

                    'ファイルの種類を識別するための取得
                    judgeFileName = clsSettingManage.GetFileName(strDataSpec(i))

                    ' The read loop calls JVGets once per pass and hands the result to
                    ' selectImport, which decides from lngReturnCode whether reading is finished.
                    ' Cancel or error leaves the whole method, and the Finally blocks still call
                    ' jvClose.
                    While True
                        Application.DoEvents()

                        If bCancelFlg = True Then
                            Exit Sub
                        End If

                        If bErrorFlg = True Then
                            Exit Sub
                        End If

                        ' 休止中であれば休止解除まで停止する
                        If bSuspendFlg = True Then
                            SuspendUpdate()
                        End If

                        ' JVGets fills byteBuff and strFileName, which makeBuff prepared. Its
                        ' return code is kept in lngReturnCode for selectImport.
                        lngReturnCode = JVLink1.JVGets(byteBuff, lngBuffSize, strFileName)

                        If selectImport(i, strDataSpec(i)) Then
                            Exit While
                        End If

                    End While

                    '動作終了時刻を記録する
                    clsSettingManage.SetFromTime(strDataSpec(i), strLastTime)
                    ' Serializing and then deserializing writes the new start time to the settings
                    ' store and reloads the in-memory settings from it, so later kinds read the
                    ' updated values.
                    clsSettingManage.serialize()
                    clsSettingManage.deserialize()

                    consoleOut(
                        String.Format("{0:    00}", i) & ": " &
                        strDataSpec(i) & "の更新完了" &
                        " [親件数]" &
                        String.Format("{0,9:#,##0}", status.valRecParent - lngRecDataParent) &
                        "  " & "[子件数]" &
                        String.Format("{0,9:#,##0}", status.valRecChild - lngRecDataChild))

                Catch ex As EveryDbException
                    ' The -1 case reaches here without calling SetFromTime, so that kind's start
                    ' time stays unchanged for the next run.
                    dispStatus()
                    consoleOut(
                        String.Format("{0:    00}", i) & ": " &
                            strDataSpec(i) & "は新しいデータがありません。")
                Finally
                    '終了
                    jvClose()
                End Try

                ' After the last kind valDataNow equals the number of kinds, so the display ends
                ' at N of N.
                status.valDataNow += 1
                dispStatus()

            Next

        Catch ex As Exception
            consoleOut(ex.Message)
        Finally
            ' jvClose is called again here in case the loop was left through an exception before
            ' the inner Finally ran; jvClose ignores errors, so closing twice is harmless.
            jvClose()

            ' tmrDown may still be running if the download finished faster than the timer noticed;
            ' it is stopped and the download counters are cleared.
            If tmrDown.Enabled = True Then
                tmrDown.Enabled = False
                ' 初期化
                status.valDownAll = 0
                status.valDownNow = 0
            End If

            If cmdMode Then
                tmrCmd.Enabled = False
            End If


        End Try

    End Sub

    ''' <summary>
    ''' リアルタイムデータの内容を処理する
    ''' </summary>
    ''' <param name="strDataSpec">対象のデータの種類</param>
    ''' <remarks></remarks>
    Private Sub getJvRtData(ByVal strDataSpec() As String)

        ' Processes real-time kinds: for each kind it builds a list of open keys and runs
        ' JVRTOpen, JVGets and JVClose once per key. An EveryDbException for one key is swallowed
        ' so the remaining keys still run.
        Try

            status.init()
            status.valDataAll = strDataSpec.Length
            dispStatus()

            ' Real-time reads do not start a download, so any running download timer is stopped
            ' and its counters cleared before starting.
            If tmrDown.Enabled = True Then
                tmrDown.Enabled = False
                ' 初期化
                status.valDownAll = 0
                status.valDownNow = 0
            End If

            If cmdMode Then
                tmrCmd.Enabled = True
            End If

            Dim i As Integer
            Dim j As Integer

            ' Unlike getJvData, these kinds do not save a new start time, because JVRTOpen is
            ' driven by the open keys instead of strFromTime.
            For i = 0 To strDataSpec.Length - 1

                consoleOut(String.Format("{0:    00}", i) & ": " & strDataSpec(i) & "の更新を開始")

                bErrorFlg = False
                ' isJikei is reset for every kind and set only for 0B41 and 0B42, the two codes
                ' this method marks as time-series odds.
                isJikei = False

                '	更新前件数を入れる
                lngRecDataParent = status.valRecParent
                lngRecDataChild = status.valRecChild

                '① 更新対象レコードの宣言
                updateRecords = clsSettingManage.getUpdateRecord(
                    False, strDataSpec(i), lngOptionFlag, boolScheduleMode)

                '時系列オッズであるか
                If strDataSpec(i).Equals("0B41") Or strDataSpec(i).Equals("0B42") Then
                    isJikei = True
                End If

                '　フィールドに現在の情報を代入する
                status.valDataNow = i
                status.valDataKind = strDataSpec(i)

                '	開催日付指定、開催場指定の時にアクセス不能の場合、処理をスキップ
                '   (JV-LinkからJVOpenを行う)

                getRtOpenKeys(strDataSpec(i))

                ' rtOpenKeys is filled by getRtOpenKeys for the current kind. Its length becomes
                ' the file total, so progress reads j of that count as keys finish.
                status.valFileAll = rtOpenKeys.Length
                status.valFileNow = 0
                dispStatus()

                Application.DoEvents()

                ' Each key gets its own open, buffer and close. If there are no keys, nothing is
                ' opened for this kind, but the completion line is still logged with zero counts.
                For j = 0 To rtOpenKeys.Length - 1
                    Try
                        '   JVOpenを行う
                        jvOpen(strDataSpec(i), True, rtOpenKeys(j))

                        '	データ構造体へのバッファをメモリ上に確保する
                        makeBuff()

                        While True
                            Application.DoEvents()

                            If bCancelFlg = True Then
                                Exit Sub
                            End If

                            If bErrorFlg = True Then
                                Exit Sub
                            End If

                            ' 休止中であれば休止解除まで停止する
                            If bSuspendFlg = True Then
                                SuspendUpdate()
                            End If

                            lngReturnCode = JVLink1.JVGets(byteBuff, lngBuffSize, strFileName)

                            ' selectRtImport decides from lngReturnCode when this key's data is
                            ' used up. Only the kind's index is passed, not the code.
                            If selectRtImport(i) Then
                                Exit While
                            End If

                        End While

                    Catch ex As EveryDbException
                    Finally
                        '終了
                        jvClose()
                    End Try

                    ' The file counter is set to j + 1 after the key's Finally has closed the
                    ' stream. With 4 keys the display moves 1, 2, 3, 4 of 4.
                    status.valFileNow = j + 1
                    dispStatus()
                    Application.DoEvents()

                Next

                '----------------------------------------------------
                '  show the stistics about the updating 
                consoleOut(
                        String.Format("{0:    00}", i) & ": " &
                        strDataSpec(i) & "の更新完了" &
                        " [親件数]" &
                        String.Format("{0,9:#,##0}", status.valRecParent - lngRecDataParent) &
                        "  " & "[子件数]" &
                        String.Format("{0,9:#,##0}", status.valRecChild - lngRecDataChild))

            Next

            ' This runs once after all kinds, so valDataNow ends one past the last index i.
            status.valDataNow += 1
            dispStatus()

        Catch ex As Exception
            consoleOut(ex.Message)
        Finally

            ' Only valDownNow is cleared here, unlike getJvData, which also clears valDownAll.
            If tmrDown.Enabled = True Then
                tmrDown.Enabled = False
                status.valDownNow = 0
            End If

            If cmdMode Then
                tmrCmd.Enabled = False
            End If

        End Try

    End Sub

    Private Sub btnManual_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) Handles btnSetting.Click

        ' ShowDialog blocks until the settings window closes. Changed settings are read again by
        ' loadSetting at the start of the next run.
        Dim form As New frmSetting()
        form.ShowDialog()

    End Sub

    Private Sub btnDbCon_Click(ByVal sender As System.Object,
                         ByVal e As System.EventArgs) Handles btnDbCon.Click

        Dim form As New frmDBCon()
        If form.ShowDialog() = DialogResult.OK Then

        End If

    End Sub

    ''' <summary>
    ''' While a run is active only Stop and Suspend are enabled, so the settings, connection and
    ''' mode cannot change mid-run; both timers are switched off until mainLogic turns tmrStatus
    ''' back on.
    ''' </summary>
    Private Sub disableBtn()
        btnStart.Enabled = False
        btnStop.Enabled = True
        btnSuspend.Enabled = True
        btnDbCon.Enabled = False
        btnSetting.Enabled = False
        btnJVlink.Enabled = False

        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        rdoAuto.Enabled = False
        rdoManual.Enabled = False
        tmrDown.Enabled = False
        tmrStatus.Enabled = False
        stripBar.Enabled = False
    End Sub

    ''' <summary>
    ''' Restores the idle state after a run and is called from cmdRead_Click's Finally, so it runs
    ''' even when the run ended by Exit Sub or an exception.
    ''' </summary>
    Private Sub enableBtn()

        Try
            ' mainLogic normally leaves objConnect as Nothing already, so this close is wrapped in
            ' a Try whose errors are ignored.
            objConnect.close()
            objConnect = Nothing
        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default

        btnStart.Enabled = True
        btnStop.Enabled = False
        btnSuspend.Enabled = False
        btnDbCon.Enabled = True
        btnSetting.Enabled = True
        btnJVlink.Enabled = True

        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        rdoAuto.Enabled = True
        rdoManual.Enabled = True
        tmrDown.Enabled = False
        tmrStatus.Enabled = False
        stripBar.Enabled = True

    End Sub


    ''' <summary>
    ''' DB状態を表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub refreshDbInfo()

        Dim strOut() As String  '作成文字列
        ' Lists every table with its record count and date range in dbStatus. The flag is cleared
        ' at the start and checked before each table so the listing can be stopped part way.
        bShowTableStopFlg = False

        btnInitTable.Enabled = False
        btnRefresh.Enabled = False
        btnStopDbInit.Enabled = True

        dbStatus.Rows.Clear()

        Try

            ' This listing uses its own connection in a Using block, separate from objConnect, so
            ' it is disposed even when a query fails.
            Using con As System.Data.IDbConnection = EveryDbConnection.create(True)
                con.Open()

                ' The table-name and Japanese-name arrays are indexed together by i, so the second
                ' must have at least as many entries as the first.
                Dim strTableArray() As String = clsDBSelecter.getTables

                Dim strTableJapanArray() As String = clsDBSelecter.getTablesJpn

                Dim objSelect As clsDBSelecter = New clsDBSelecter(con)

                dbStatus.RowHeadersWidth = 40

                Dim i As Integer
                Dim dbInfo As clsDBItem

                prgDbInit.Maximum = strTableArray.Length
                prgDbInit.Value = 0

                ' DoEvents on each table keeps the window responsive and lets a stop request set
                ' bShowTableStopFlg before the next table is queried.
                For i = 0 To strTableArray.Length - 1

                    Application.DoEvents()

                    If bShowTableStopFlg = True Then
                        Exit For
                    End If

                    dbInfo = New clsDBItem
                    dbInfo.num = i
                    dbInfo.tableName = strTableArray(i)
                    dbInfo.tableJapan = strTableJapanArray(i)

                    objSelect.getDBInfo(dbInfo)

                    ' A five-element row is built. For example, num 5 becomes " 05" through the
                    ' "{0: 00}" format, and a count of 12345 becomes "12,345".
                    strOut = New String(4) {}
                    strOut(0) = String.Format("{0: 00}", dbInfo.num)
                    strOut(1) = dbInfo.tableName
                    strOut(2) = dbInfo.tableJapan
                    strOut(3) = String.Format("{0:#,##0}", dbInfo.record)
                    strOut(4) = dbInfo.firstDate & " - " & dbInfo.lastDate

                    With dbStatus
                        .Rows.Add(strOut)
                        ' The grid was cleared before the loop, so the row just added sits at
                        ' index i.
                        .Rows(i).Visible = True
                    End With

                    prgDbInit.Value += 1

                Next i

                dbStatus.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            End Using

        Catch ex As Exception
            ' Exit Sub here still runs the Finally, so the three buttons are restored after a
            ' connection error as well.
            MessageBox.Show(ex.Message, "接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            btnInitTable.Enabled = True
            btnRefresh.Enabled = True
            btnStopDbInit.Enabled = False
        End Try

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object,
                            ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call refreshDbInfo()
    End Sub

    Private Sub frmDataImport_Load(ByVal sender As System.Object,
                           ByVal e As System.EventArgs) Handles MyBase.Load
        ' On load the tray icon is shown and the registration is checked. The settings and table
        ' tree are then loaded so the form opens in its saved state.
        notifyIcon.Visible = True

        checkRegistry()
        loadSetting()
        addTreeTable()
    End Sub

    ''' <summary>
    ''' Updates the registration state and reports it. An error or an expired trial sets bCancelFlg,
    ''' which mainLogic checks right after calling this. Otherwise the status bar shows the trial
    ''' limit, or is cleared when the product is registered.
    ''' </summary>
    Private Sub checkRegistry()

        Call MyRegistry.setInstall()
        Call MyRegistry.update()

        If MyRegistry.IsRegist = False Then

            If MyRegistry.IsError = True Then

                Call consoleOut("設定情報のロードに失敗しました。開発元へ問い合わせてください。")
                bCancelFlg = True
            ElseIf MyRegistry.IsOver = True Then
                '試用期限を過ぎている場合
                Call consoleOut("試用期間が過ぎています。ＤＢ更新処理は行えません。")
                bCancelFlg = True
            Else
                '試用期間中の表示
                toolStrip.Text = "試用期限：" & MyRegistry.LimitDay & "（残り" & MyRegistry.RestDay & "日間）"
            End If
        Else
            toolStrip.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Polls JVStatus while JVOpen's download runs and stops itself on failure or once the count
    ''' reaches lngDownloadCount, which jvOpen set.
    ''' </summary>
    Private Sub tmrDown_Tick(ByVal sender As System.Object,
                         ByVal e As System.EventArgs) Handles tmrDown.Tick

        ' ダウンロードファイル数をステータスに表示する
        Dim lngDownCount As Long

        lngDownCount = JVLink1.JVStatus()
        ' A negative JVStatus is a download failure. It is logged with the code, and the timer
        ' stops without changing valDownNow.
        If lngDownCount < 0 Then
            consoleOut("ダウンロードに失敗しました。" & " JVStatus:" & CStr(lngDownCount))
            tmrDown.Enabled = False
        ElseIf lngDownCount < lngDownloadCount Then
            ' Example: with lngDownloadCount 10, a status of 4 shows 4 and keeps ticking, while 10
            ' shows 10 and stops the timer. With a download count of 0, the first tick stops it.
            status.valDownNow = lngDownCount
        Else
            tmrDown.Enabled = False
            status.valDownNow = lngDownCount
        End If

        dispStatus()

    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles btnStop.Click

        ' Only the flag is set; the read and wait loops see it at their next DoEvents pass and
        ' leave.
        bCancelFlg = True

    End Sub

    ''' <summary>
    ''' リアルタイムデータ種類に一致する配列引数を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getRtDataKubun()

        ' The table is rebuilt on every loadSetting. It maps each real-time spec code to
        ' KAISAI_UNIT or RACE_UNIT, and Hashtable.Add would throw on a duplicate code.
        rtDataKubun = New Hashtable()

        '        SE     *                      新着・変更馬
        rtDataKubun.Add("0B12", KAISAI_UNIT)
        '        O1     *                        速報・単勝
        rtDataKubun.Add("0B30", RACE_UNIT)
        '        O2     *                         速報・複勝
        rtDataKubun.Add("0B31", RACE_UNIT)
        '        O3     *                         速報・枠連
        rtDataKubun.Add("0B32", RACE_UNIT)
        '        O4     *                         速報・馬連
        rtDataKubun.Add("0B33", RACE_UNIT)
        '        O5     *                         速報・ワイド
        rtDataKubun.Add("0B34", RACE_UNIT)
        '        O6     *                         速報・馬単
        rtDataKubun.Add("0B35", RACE_UNIT)
        '        O7     *                         速報・３連複
        rtDataKubun.Add("0B36", RACE_UNIT)
        '        O8     *                         速報・３連単
        rtDataKubun.Add("0B20", RACE_UNIT)
        '        UM     *                       新着・登録馬
        rtDataKubun.Add("0B11", KAISAI_UNIT)
        '        KS     *                        新着・騎手
        rtDataKubun.Add("0B14", KAISAI_UNIT)
        '        CH     *                        新着・調教師
        rtDataKubun.Add("0B13", KAISAI_UNIT)
        'オッズデータの追加
        rtDataKubun.Add("0B41", RACE_UNIT)
        rtDataKubun.Add("0B42", RACE_UNIT)
    End Sub

    ''' <summary>
    ''' コネクションオープン処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub connectOpen()
        ' Wraps any connection failure in a new Exception with a prefixed message and the original
        ' as inner exception. mainLogic's outer Catch logs it and ends the run.
        Try
            ' DB接続処理（OPEN)
            objConnect = New clsDBImport(True)
        Catch ex As Exception
            Dim message As String = "  データベースへの接続に失敗しました。処理を中止します。" & ex.Message
            Throw New Exception(message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' JVInitを行う
    ''' </summary>
    ''' <returns>成功ならtrue</returns>
    ''' <remarks></remarks>
    Private Function jvInit() As Boolean

        ' JVInit receives a software ID string ending in the version number. Any nonzero return
        ' throws, which stops mainLogic before any data kind is opened.
        lngReturnCode = JVLink1.JVInit("SOFTWARE_ID_PLACEHOLDER/Everydb/" & VersionNumber)    ' JV-Link初期処理
        If lngReturnCode = 0 Then

        Else
            Dim message As String = "JVInitエラーが発生しました。開発元へ問い合わせて下さい。処理を中止します。"
            Throw New Exception(message)
        End If

    End Function

    ''' <summary>
    ''' Opens one JV-Link stream. rtFlg selects JVRTOpen with a key, or JVOpen using strFromTime and
    ''' lngOptionFlag. Any negative return code throws, so callers read only after a successful
    ''' open.
    ''' </summary>
    Private Sub jvOpen(ByVal dataSpec As String, ByVal rtFlg As Boolean, ByVal key As String)

        ' These output values are cleared before each open so a failed or real-time open cannot
        ' leave the previous kind's end time or counts behind.
        strLastTime = ""                      ' 動作終了時刻
        lngReadCount = 0                    ' 読取件数
        lngDownloadCount = 0               ' ダウンロード件数

        ' リアルタイムデータ取得（JVRTOpen）
        ' リアルタイムを取得する場合、データスペックとキーを指定する
        ' キーは取得対象を絞るためのもので、データスペック毎に取得内容が異なる
        ' 例えば、検索キーを開催日付などにすると、その開催日付のデータのみが
        ' 取得できる。検索キー毎のデータ内容についてはファンクションリファレンス
        ' またはプログラミングガイドを参照のこと
        ' 速報系データのリアルタイムデータは基本的に変更されたレコードのみを
        ' サーバ上のデータベースから抽出して提供する。したがって、
        ' 新馬情報やオッズ情報などの速報系データは同じ事象に関するデータが
        ' 複数回に分けられて更新されたものが提供されるケースがある。
        ' この場合、最新の有効な情報は最後に更新されたデータになるので、
        ' 不要なデータを更新（削除）しながらデータベースを作成する必要がある。
        If rtFlg = True Then
            ' キーの指定方法：
            ' 　2000年9月3日4時5分6秒 × 0005 を生成する場合、パラメータを以下と
            ' 　する。
            ' 　 "2000090304050600005"
            ' 　ただし、開催回次以降はマニュアルの仕様通りなので、
            ' 　キー付与のために場コード、開催回次、日次番号を調べておく必要がある。
            lngReturnCode = JVLink1.JVRTOpen(dataSpec, key)

        Else
            ' 蓄積系データ取得
            'データはJVLinkの選択肢タイプ（JVOpen）の場合は、結局、読み込んだデータの内容を
            'コールバック関数あるいはJVGets関数でもらう必要がある。
            'このサンプル例ではJVGetsをループでCallするようにしている。
            lngReturnCode = JVLink1.JVOpen(dataSpec,
                                     strFromTime,
                                     lngOptionFlag,
                                     lngReadCount,
                                     lngDownloadCount,
                                     strLastTime)

            ' JVOpen returns the file and download totals through its arguments, and they are
            ' copied into status so tmrDown and the display know the targets.
            status.valFileAll = lngReadCount
            status.valDownAll = lngDownloadCount

        End If

        ' Only negative codes are errors. Code -1 throws EveryDbException, which getJvData and
        ' getJvRtData treat as "no new data". Every other negative code, listed or not, throws a
        ' plain Exception that ends the caller's loop.
        If lngReturnCode < 0 Then

            Dim strMsg As String = ""
            Select Case lngReturnCode
                Case -1
                    strMsg = "JVOPENエラー(001)が発生しました。" & vbCrLf _
                                  & "指定されたパラメータに合致する新しいデータがサーバーに存在しません。"
                    strMsg = strMsg & " データ種別:" & dataSpec
                    If rtFlg = True Then
                        strMsg = strMsg & " キー:" & key
                    End If
                    ' -1 is the only code raised as EveryDbException, which lets callers separate
                    ' "nothing new" from real failures.
                    Throw New EveryDbException(strMsg)
                Case -2
                    strMsg = "JVOPENエラー(002)が発生しました。" & vbCrLf _
                                  & "セットアップダイアログでキャンセルが押されました。"
                Case -111
                    strMsg = "JVOPENエラー(111)が発生しました。" & vbCrLf _
                                  & "dataspecパラメータが不正です。開発元へ問い合わせて下さい。"
                    strMsg = strMsg & " データ種別:" & dataSpec
                    If rtFlg = True Then
                        strMsg = strMsg & " キー:" & key
                    End If
                Case -112
                    strMsg = "JVOPENエラー(112)が発生しました。" & vbCrLf _
                                  & "fromtimeパラメータが不正です。開発元へ問い合わせて下さい。"
                Case -114
                    strMsg = "JVOPENエラー(114)が発生しました。" & vbCrLf _
                                  & "keyパラメータが不正です。開発元へ問い合わせて下さい。"
                Case -115
                    strMsg = "JVOPENエラー(115)が発生しました。" & vbCrLf _
                                  & "optionパラメータが不正です。開発元へ問い合わせて下さい。"
                Case -116
                    strMsg = "JVOPENエラー(116)が発生しました。" & vbCrLf _
                                  & "dataspecとoptionパラメータが不正です。開発元へ問い合わせて下さい。"
                Case -201
                    strMsg = "JVOPENエラー(201)が発生しました。" & vbCrLf _
                                  & "JVInitが行われていません。開発元へ問い合わせて下さい。"
                Case -202
                    strMsg = "JVOPENエラー(202)が発生しました。" & vbCrLf _
                                  & "前回JVCloseが行われませんでした。開発元へ問い合わせて下さい。"
                Case -211
                    strMsg = "JVOPENエラー(211)が発生しました。" & vbCrLf _
                                  & "レジストリが不正です。JRA-VANへ問い合わせて下さい。"
                Case -301
                    strMsg = "JVOPENエラー(301)が発生しました。" & vbCrLf _
                                  & "認証エラーです。サービスキーを確認して下さい。"
                Case -302
                    strMsg = "JVOPENエラー(302)が発生しました。" & vbCrLf _
                                  & "サービスキーの有効期限切れです。サービスキーを確認して下さい。"
                Case -303
                    strMsg = "JVOPENエラー(303)が発生しました。" & vbCrLf _
                                  & "サービスキーが設定されていません。サービスキーを確認して下さい。"
                Case -401
                    strMsg = "JVOPENエラー(401)が発生しました。" & vbCrLf _
                                  & "JV-LINK内部エラーが発生しました。JRA-VANへ問い合わせて下さい。"
                Case -411
                    strMsg = "JVOPENエラー(411)が発生しました。" & vbCrLf _
                                  & "サーバエラー(NotFound)が発生しました。JRA-VANへ問い合わせて下さい。"
                Case -412
                    strMsg = "JVOPENエラー(412)が発生しました。" & vbCrLf _
                                  & "サーバエラー(Forbidden)が発生しました。JRA-VANへ問い合わせて下さい。"
                Case -413
                    strMsg = "JVOPENエラー(413)が発生しました。" & vbCrLf _
                                  & "サーバエラー(その他)が発生しました。JRA-VANへ問い合わせて下さい。"
                Case -421
                    strMsg = "JVOPENエラー(421)が発生しました。" & vbCrLf _
                                  & "サーバエラー(応答不正)が発生しました。JRA-VANへ問い合わせて下さい。"
                Case -431
                    strMsg = "JVOPENエラー(431)が発生しました。" & vbCrLf _
                                  & "サーバエラー(内部エラー)が発生しました。JRA-VANへ問い合わせて下さい。"
                Case -501
                    strMsg = "JVOPENエラー(501)が発生しました。" & vbCrLf _
                                  & "セットアップCD-ROMが無効です。CD-ROMを確認下さい。"
                Case -504
                    strMsg = "JVOPENエラー(504)が発生しました。" & vbCrLf _
                                  & "サーバーがメンテナンス中です。"
                Case Else
                    '無視
            End Select
            ' The listed codes after -1 and any unlisted negative code all reach this plain
            ' Exception with whatever message the Select set.
            Throw New Exception(strMsg)
        End If

    End Sub

    ''' <summary>
    ''' JV-Link errors from JVClose are ignored so that closing in several Finally blocks, or when
    ''' nothing is open, never masks the original outcome.
    ''' </summary>
    Private Sub jvClose()
        Try
            JVLink1.JVClose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub makeBuff()
        ' ReDim takes the upper bound, so byteBuff gets lngBuffSize + 1 elements. A new array is
        ' allocated before each open.
        ReDim byteBuff(lngBuffSize)          ' データ構造体へのバッファ
        ' strFileName is filled with lngFileNameSize NUL characters so JVGets has a string of
        ' fixed length to write the file name into.
        strFileName = New String(Chr(0), lngFileNameSize)
    End Sub

End Class
