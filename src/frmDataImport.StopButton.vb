' Declares a Stop button field on this partial form.
Partial Friend Class frmDataImport
    Inherits System.Windows.Forms.Form
    #Region " Windows フォーム デザイナで生成されたコード "

	''' <summary>
	''' WithEvents lets methods handle its events through Handles clauses.
	''' </summary>
	Public WithEvents btnStop As System.Windows.Forms.Button
#End Region

End Class
