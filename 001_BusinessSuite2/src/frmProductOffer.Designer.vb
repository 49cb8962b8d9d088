Partial Class frmProductOffer
    Inherits System.Windows.Forms.Form

    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblOfferTo As System.Windows.Forms.Label
    Friend WithEvents lblOfferGST As System.Windows.Forms.Label
    Friend WithEvents lblOfferTax As System.Windows.Forms.Label
    Friend WithEvents lblProductTolerance As System.Windows.Forms.Label
    Friend WithEvents lblProductFee As System.Windows.Forms.Label
    Friend WithEvents lblProductCharge As System.Windows.Forms.Label
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents lblPercent01 As System.Windows.Forms.Label
    Friend WithEvents fcbCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents lblPreGST As System.Windows.Forms.Label
    Friend WithEvents nudOfferTax As RalleTro.NumberUpDown
    Friend WithEvents nudOfferGST As RalleTro.NumberUpDown
    Friend WithEvents nudProductCharge As RalleTro.NumberUpDown
    Friend WithEvents nudOfferValid As RalleTro.NumberUpDown
    Friend WithEvents nudProductTolerance As RalleTro.NumberUpDown
    Friend WithEvents lblProductMOQ As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents fcbOfferAttention As BusinessSuite2.FieldComboBox
    Friend WithEvents lblPriceNote As System.Windows.Forms.Label
    Friend WithEvents txtPriceNote As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent03 As System.Windows.Forms.Label
    Friend WithEvents lblPercent02 As System.Windows.Forms.Label
    Friend WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents nudDeliveryIn As RalleTro.NumberUpDown
    Friend WithEvents lblDeliveryIn As System.Windows.Forms.Label
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents pnlOfferValidTill As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnEditCompany As System.Windows.Forms.Button
    Friend WithEvents btnEditProduct As System.Windows.Forms.Button
    Friend WithEvents chkShowOfferExpired As System.Windows.Forms.CheckBox
    Friend WithEvents lblOfferWETill As System.Windows.Forms.Label
    Friend WithEvents dteOfferWETill As System.Windows.Forms.DateTimePicker
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
End Class
