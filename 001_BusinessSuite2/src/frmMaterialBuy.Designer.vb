Partial Class frmMaterialBuy
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPaymentNo As System.Windows.Forms.Label
    Friend WithEvents txtPaymentNo As System.Windows.Forms.TextBox
    Friend WithEvents lblWarehouseDate As System.Windows.Forms.Label
    Friend WithEvents dteWarehouseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdMaterialBuy As MaterialBuyGrid
    Friend WithEvents grdMaterialCost As MaterialCostGrid
    Friend WithEvents chkShowBillPaymentDone As System.Windows.Forms.CheckBox
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBuyNote As System.Windows.Forms.Label
    Friend WithEvents txtBuyNote As System.Windows.Forms.TextBox
    Friend WithEvents chkSupplierQuote As System.Windows.Forms.CheckBox
    Friend WithEvents gbxMaterialBuy As System.Windows.Forms.GroupBox
    Friend WithEvents txtReceivedBy As System.Windows.Forms.TextBox
    Friend WithEvents lblReceptionBy As System.Windows.Forms.Label
    Friend WithEvents btnBuySettled As System.Windows.Forms.Button
    Friend WithEvents btnEditCompany As System.Windows.Forms.Button
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
End Class
