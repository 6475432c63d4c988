<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSpeed = New System.Windows.Forms.GroupBox
        Me.flpSpeed = New System.Windows.Forms.FlowLayoutPanel
        Me.grpNormal = New System.Windows.Forms.GroupBox
        Me.flpNormal = New System.Windows.Forms.FlowLayoutPanel
        Me.grpThisweek = New System.Windows.Forms.GroupBox
        Me.flpThisweek = New System.Windows.Forms.FlowLayoutPanel
        Me.grpSetup = New System.Windows.Forms.GroupBox
        Me.flpSetup = New System.Windows.Forms.FlowLayoutPanel
        Me.chkSetupData = New System.Windows.Forms.CheckBox
        Me.lblBetween = New System.Windows.Forms.Label
        Me.numBetween = New System.Windows.Forms.NumericUpDown
        Me.lblEncode = New System.Windows.Forms.Label
        Me.cmbEncode = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpSpeed.SuspendLayout()
        Me.grpNormal.SuspendLayout()
        Me.grpThisweek.SuspendLayout()
        Me.grpSetup.SuspendLayout()
        CType(Me.numBetween, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSpeed
        '
        Me.grpSpeed.Controls.Add(Me.flpSpeed)
        Me.grpSpeed.Location = New System.Drawing.Point(12, 12)
        Me.grpSpeed.Name = "grpSpeed"
        Me.grpSpeed.Size = New System.Drawing.Size(536, 118)
        Me.grpSpeed.TabIndex = 0
        Me.grpSpeed.TabStop = False
        Me.grpSpeed.Text = "速報系"
        '
        'flpSpeed
        '
        Me.flpSpeed.AutoScroll = True
        Me.flpSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSpeed.Name = "flpSpeed"
        Me.flpSpeed.TabIndex = 0
        '
        'grpNormal
        '
        Me.grpNormal.Controls.Add(Me.flpNormal)
        Me.grpNormal.Location = New System.Drawing.Point(12, 136)
        Me.grpNormal.Name = "grpNormal"
        Me.grpNormal.Size = New System.Drawing.Size(536, 72)
        Me.grpNormal.TabIndex = 1
        Me.grpNormal.TabStop = False
        Me.grpNormal.Text = "蓄積系（通常）"
        '
        'flpNormal
        '
        Me.flpNormal.AutoScroll = True
        Me.flpNormal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpNormal.Name = "flpNormal"
        Me.flpNormal.TabIndex = 0
        '
        'grpThisweek
        '
        Me.grpThisweek.Controls.Add(Me.flpThisweek)
        Me.grpThisweek.Location = New System.Drawing.Point(12, 214)
        Me.grpThisweek.Name = "grpThisweek"
        Me.grpThisweek.Size = New System.Drawing.Size(536, 50)
        Me.grpThisweek.TabIndex = 2
        Me.grpThisweek.TabStop = False
        Me.grpThisweek.Text = "今週データ"
        '
        'flpThisweek
        '
        Me.flpThisweek.AutoScroll = True
        Me.flpThisweek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpThisweek.Name = "flpThisweek"
        Me.flpThisweek.TabIndex = 0
        '
        'grpSetup
        '
        Me.grpSetup.Controls.Add(Me.flpSetup)
        Me.grpSetup.Controls.Add(Me.chkSetupData)
        Me.grpSetup.Location = New System.Drawing.Point(12, 270)
        Me.grpSetup.Name = "grpSetup"
        Me.grpSetup.Size = New System.Drawing.Size(536, 96)
        Me.grpSetup.TabIndex = 3
        Me.grpSetup.TabStop = False
        Me.grpSetup.Text = "セットアップ"
        '
        'flpSetup
        '
        Me.flpSetup.AutoScroll = True
        Me.flpSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpSetup.Name = "flpSetup"
        Me.flpSetup.TabIndex = 1
        '
        'chkSetupData
        '
        Me.chkSetupData.AutoSize = True
        Me.chkSetupData.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkSetupData.Name = "chkSetupData"
        Me.chkSetupData.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chkSetupData.TabIndex = 0
        Me.chkSetupData.Text = "セットアップデータを取り込む"
        Me.chkSetupData.UseVisualStyleBackColor = True
        '
        'lblBetween
        '
        Me.lblBetween.AutoSize = True
        Me.lblBetween.Location = New System.Drawing.Point(14, 380)
        Me.lblBetween.Name = "lblBetween"
        Me.lblBetween.TabIndex = 4
        Me.lblBetween.Text = "自動更新の間隔（分）"
        '
        'numBetween
        '
        Me.numBetween.Location = New System.Drawing.Point(150, 377)
        Me.numBetween.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.numBetween.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numBetween.Name = "numBetween"
        Me.numBetween.Size = New System.Drawing.Size(70, 19)
        Me.numBetween.TabIndex = 5
        Me.numBetween.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblEncode
        '
        Me.lblEncode.AutoSize = True
        Me.lblEncode.Location = New System.Drawing.Point(260, 380)
        Me.lblEncode.Name = "lblEncode"
        Me.lblEncode.TabIndex = 6
        Me.lblEncode.Text = "文字コード"
        '
        'cmbEncode
        '
        Me.cmbEncode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEncode.Items.AddRange(New Object() {"SJIS", "UTF-8", "EUC-JP"})
        Me.cmbEncode.Location = New System.Drawing.Point(330, 377)
        Me.cmbEncode.Name = "cmbEncode"
        Me.cmbEncode.Size = New System.Drawing.Size(100, 20)
        Me.cmbEncode.TabIndex = 7
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(380, 412)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(468, 412)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(560, 450)
        Me.Controls.Add(Me.grpSpeed)
        Me.Controls.Add(Me.grpNormal)
        Me.Controls.Add(Me.grpThisweek)
        Me.Controls.Add(Me.grpSetup)
        Me.Controls.Add(Me.lblBetween)
        Me.Controls.Add(Me.numBetween)
        Me.Controls.Add(Me.lblEncode)
        Me.Controls.Add(Me.cmbEncode)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データ設定"
        Me.grpSpeed.ResumeLayout(False)
        Me.grpNormal.ResumeLayout(False)
        Me.grpThisweek.ResumeLayout(False)
        Me.grpSetup.ResumeLayout(False)
        Me.grpSetup.PerformLayout()
        CType(Me.numBetween, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpSpeed As System.Windows.Forms.GroupBox
    Friend WithEvents flpSpeed As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpNormal As System.Windows.Forms.GroupBox
    Friend WithEvents flpNormal As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpThisweek As System.Windows.Forms.GroupBox
    Friend WithEvents flpThisweek As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpSetup As System.Windows.Forms.GroupBox
    Friend WithEvents flpSetup As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkSetupData As System.Windows.Forms.CheckBox
    Friend WithEvents lblBetween As System.Windows.Forms.Label
    Friend WithEvents numBetween As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEncode As System.Windows.Forms.Label
    Friend WithEvents cmbEncode As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
