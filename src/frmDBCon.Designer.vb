<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBCon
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
        Me.lblDbType = New System.Windows.Forms.Label
        Me.cmbDbType = New System.Windows.Forms.ComboBox
        Me.lblConnect = New System.Windows.Forms.Label
        Me.txtConnect = New System.Windows.Forms.TextBox
        Me.btnTest = New System.Windows.Forms.Button
        Me.btnCreateDb = New System.Windows.Forms.Button
        Me.btnCreateTable = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblDbType
        '
        Me.lblDbType.AutoSize = True
        Me.lblDbType.Location = New System.Drawing.Point(12, 15)
        Me.lblDbType.Name = "lblDbType"
        Me.lblDbType.TabIndex = 0
        Me.lblDbType.Text = "データベースの種類"
        '
        'cmbDbType
        '
        Me.cmbDbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDbType.Items.AddRange(New Object() {"1: SQL Server", "2: SQL Server (MSDE)", "3: Access (ODBC)", _
                                                  "4: Oracle", "5: PostgreSQL", "6: ODBC"})
        Me.cmbDbType.Location = New System.Drawing.Point(120, 12)
        Me.cmbDbType.Name = "cmbDbType"
        Me.cmbDbType.Size = New System.Drawing.Size(200, 20)
        Me.cmbDbType.TabIndex = 1
        '
        'lblConnect
        '
        Me.lblConnect.AutoSize = True
        Me.lblConnect.Location = New System.Drawing.Point(12, 44)
        Me.lblConnect.Name = "lblConnect"
        Me.lblConnect.TabIndex = 2
        Me.lblConnect.Text = "接続文字列"
        '
        'txtConnect
        '
        Me.txtConnect.Location = New System.Drawing.Point(14, 62)
        Me.txtConnect.Multiline = True
        Me.txtConnect.Name = "txtConnect"
        Me.txtConnect.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConnect.Size = New System.Drawing.Size(456, 60)
        Me.txtConnect.TabIndex = 3
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(14, 132)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(110, 26)
        Me.btnTest.TabIndex = 4
        Me.btnTest.Text = "接続テスト"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnCreateDb
        '
        Me.btnCreateDb.Location = New System.Drawing.Point(132, 132)
        Me.btnCreateDb.Name = "btnCreateDb"
        Me.btnCreateDb.Size = New System.Drawing.Size(110, 26)
        Me.btnCreateDb.TabIndex = 5
        Me.btnCreateDb.Text = "データベース作成"
        Me.btnCreateDb.UseVisualStyleBackColor = True
        '
        'btnCreateTable
        '
        Me.btnCreateTable.Location = New System.Drawing.Point(250, 132)
        Me.btnCreateTable.Name = "btnCreateTable"
        Me.btnCreateTable.Size = New System.Drawing.Size(110, 26)
        Me.btnCreateTable.TabIndex = 6
        Me.btnCreateTable.Text = "テーブル作成"
        Me.btnCreateTable.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(302, 174)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(390, 174)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDBCon
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 212)
        Me.Controls.Add(Me.lblDbType)
        Me.Controls.Add(Me.cmbDbType)
        Me.Controls.Add(Me.lblConnect)
        Me.Controls.Add(Me.txtConnect)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnCreateDb)
        Me.Controls.Add(Me.btnCreateTable)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBCon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データベース接続設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDbType As System.Windows.Forms.Label
    Friend WithEvents cmbDbType As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnect As System.Windows.Forms.Label
    Friend WithEvents txtConnect As System.Windows.Forms.TextBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnCreateDb As System.Windows.Forms.Button
    Friend WithEvents btnCreateTable As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
