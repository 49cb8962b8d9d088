Partial Class frmOrganization
    Inherits System.Windows.Forms.Form

    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents chkLetterHeadImage As System.Windows.Forms.CheckBox
End Class
