Partial Class frmProductSale
    Inherits System.Windows.Forms.Form

    Friend WithEvents codItemBarCode As RalleTro.CodeBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
End Class
