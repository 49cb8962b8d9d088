Partial Class frmInitialize
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkAutoItemCode As System.Windows.Forms.CheckBox
    Friend WithEvents lblApplyAllOrganization As System.Windows.Forms.Label
End Class
