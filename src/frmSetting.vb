''' <summary>
''' データ設定画面。取り込むデータ種別、セットアップの有無、自動更新の間隔、文字コードを選ぶ。
''' OK で clsSettingManage.setting に書いて保存し、キャンセルでは何も書かない。
''' </summary>
Public Class frmSetting

    'データ種別（この順で設定の配列に書く）
    Private Shared ReadOnly speedSpecs As String() = {"0B11", "0B12", "0B13", "0B14", "0B20", "0B30", "0B31", _
                                                      "0B32", "0B33", "0B34", "0B35", "0B36", "0B41", "0B42"}
    ''' <summary>
    ''' The order of each array is the order of the checkboxes, and so the order checkedSpecs writes
    ''' back to the settings.
    ''' </summary>
    Private Shared ReadOnly normalSpecs As String() = {"TOKU", "RACE", "DIFF", "BLOD", "SLOP", "YSCH", "HOSE", "HOYU"}
    Private Shared ReadOnly thisweekSpecs As String() = {"TOKU", "RACE", "TCOV", "RCOV"}
    Private Shared ReadOnly setupSpecs As String() = {"RACE", "DIFF", "BLOD", "SLOP", "YSCH", "HOSE", "HOYU"}

    Private Sub frmSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'チェックボックスを作る
        addChecks(flpSpeed, speedSpecs, clsSettingManage.getSpeedKind())
        addChecks(flpNormal, normalSpecs, clsSettingManage.getNormalKind())
        addChecks(flpThisweek, thisweekSpecs, clsSettingManage.getThisweekKind())
        addChecks(flpSetup, setupSpecs, clsSettingManage.getSetupKind())

        chkSetupData.Checked = clsSettingManage.isSetupData()
        ' Keeps the stored interval between 1 and 1440, so a stored 0 shows as 1 and 2000 shows as
        ' 1440.
        numBetween.Value = Math.Min(Math.Max(clsSettingManage.setting.betweenNormal, 1), 1440)
        ' The stored ENCODE value is used directly as a list index, so the cmbEncode items must be
        ' in the same order as the enum values. A value outside the list falls back to the first
        ' item.
        Dim index As Integer = CInt(clsSettingManage.setting.encode)
        If index < 0 Or index >= cmbEncode.Items.Count Then
            index = 0
        End If
        cmbEncode.SelectedIndex = index
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With clsSettingManage.setting
            ' Each array is rebuilt in panel order, so a code that was saved before but is not in
            ' the fixed lists is dropped.
            .speedKind = checkedSpecs(flpSpeed)
            .normalKind = checkedSpecs(flpNormal)
            .thisweekKind = checkedSpecs(flpThisweek)
            .setupKind = checkedSpecs(flpSetup)
            .setupData = chkSetupData.Checked
            .betweenNormal = CInt(numBetween.Value)
            .encode = CType(cmbEncode.SelectedIndex, ENCODE)
        End With

        Try
            ' All fields above are already replaced in memory, so a failed save still leaves the
            ' new values in use for this run.
            clsSettingManage.serialize()
        Catch ex As Exception
            '設定は今回の起動中だけ有効になる
            MessageBox.Show("設定の保存に失敗しました。" & vbCrLf & ex.Message, "設定エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' OK is returned even when saving failed, because the settings in memory have already
        ' changed.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' データ種別ごとにチェックボックスを作る。Tag にデータ種別を持たせる。
    ''' </summary>
    Private Sub addChecks(ByVal panel As FlowLayoutPanel, ByVal specs As String(), ByVal selected As String())
        ' One clsStatus is reused: setting valDataKind and then reading getTxtDataKind gives the
        ' label for each code.
        Dim status As New clsStatus()
        For Each spec As String In specs
            Dim chk As New CheckBox()
            chk.AutoSize = True
            status.valDataKind = spec
            chk.Text = status.getTxtDataKind()
            ' Tag keeps the code itself, so checkedSpecs returns codes rather than the display
            ' text.
            chk.Tag = spec
            chk.Checked = Array.IndexOf(selected, spec) >= 0
            panel.Controls.Add(chk)
        Next
    End Sub

    ''' <summary>
    ''' チェックされたデータ種別を、作った順に返す。
    ''' </summary>
    Private Function checkedSpecs(ByVal panel As FlowLayoutPanel) As String()
        Dim list As New List(Of String)
        ' The loop casts every child to CheckBox, which holds only because addChecks puts nothing
        ' else in these panels.
        For Each chk As CheckBox In panel.Controls
            If chk.Checked Then
                list.Add(CStr(chk.Tag))
            End If
        Next
        Return list.ToArray()
    End Function

End Class
