Partial Class frmMaterialBuy
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        ' The helper classes are declared without New in the code pieces; they are made here.
        clsEagle = New EagleClass
        clsNebula = New NebulaClassLibrary.NebulaClass
        clsMDI = New clsMDIClass

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The handlers below carry no Handles clause; they are wired here with the controls.
        AddHandler fcbCategoryWithMaterial.SelectedIndexChanged, AddressOf fcbCategoryName_SelectedIndexChanged
        AddHandler fcbFieldWithSupplier.SelectedIndexChanged, AddressOf fcbFieldName_SelectedIndexChanged
        AddHandler fcbSupplier.SelectedIndexChanged, AddressOf fcbSupplier_SelectedIndexChanged
        AddHandler fcbBuyNo.SelectedIndexChanged, AddressOf fcbBuyNo_SelectedIndexChanged
        AddHandler fcbReceptionOrganization.SelectedIndexChanged, AddressOf fcbReceptionOrganization_SelectedIndexChanged
        AddHandler fcbSupplier.TextChanged, AddressOf fcbSupplier_TextChanged
        AddHandler fcbReceptionOrganization.TextChanged, AddressOf fcbReceptionOrganization_TextChanged
        AddHandler fcbReceptionAttention.TextChanged, AddressOf fcbReceptionAttention_TextChanged
        AddHandler numBuySurcharge.TextChanged, AddressOf numBuySurcharge_TextChanged
        AddHandler numBuyQuantity.LostFocus, AddressOf numBuyQuantity_LostFocus
        AddHandler numBuyCost.LostFocus, AddressOf numBuyCost_LostFocus
        AddHandler numBuyFee.LostFocus, AddressOf numBuyFee_LostFocus
        AddHandler numBuyCost.DoubleClick, AddressOf numBuyCost_DoubleClick
        AddHandler numBuyFee.DoubleClick, AddressOf numBuyFee_DoubleClick
        AddHandler chkShipToStock.CheckedChanged, AddressOf chkShipToStock_CheckedChanged
        AddHandler numBuyInstPaid.TextChanged, AddressOf numBuyInstPaid_TextChanged
        AddHandler cmnChangeLabel.Click, AddressOf cmnChangeLabel_Click
        AddHandler cmnHelp.Click, AddressOf cmnHelp_Click
        AddHandler btnAdd.Click, AddressOf btnAdd_Click
        AddHandler btnCorrect.Click, AddressOf btnCorrect_Click
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
        AddHandler btnPay.Click, AddressOf btnPay_Click
        AddHandler btnExit.Click, AddressOf btnExit_Click
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblReceptionAttention As System.Windows.Forms.Label
    Friend WithEvents lblReceptionAddress As System.Windows.Forms.Label
    Friend WithEvents lblPercent02 As System.Windows.Forms.Label
    Friend WithEvents lblPercent03 As System.Windows.Forms.Label
    Friend WithEvents lblBuyGST As System.Windows.Forms.Label
    Friend WithEvents lblBuyTax As System.Windows.Forms.Label
    Friend WithEvents lblBuyInstAmount As System.Windows.Forms.Label
    Friend WithEvents lblBuyFrom As System.Windows.Forms.Label
    Friend WithEvents lblBuyRemark As System.Windows.Forms.Label
    Friend WithEvents lblShipVia As System.Windows.Forms.Label
    Friend WithEvents lblBuyNo As System.Windows.Forms.Label
    Friend WithEvents lblBuyDate As System.Windows.Forms.Label
    Friend WithEvents lblPaymentMode As System.Windows.Forms.Label
    Friend WithEvents lblBuyInstPaid As System.Windows.Forms.Label
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents lblBuyDiscount As System.Windows.Forms.Label
    Friend WithEvents lblBuyExtended As System.Windows.Forms.Label
    Friend WithEvents lblPercent01 As System.Windows.Forms.Label
    Friend WithEvents lblBuyDiscountSum As System.Windows.Forms.Label
    Friend WithEvents lblBuyCharge As System.Windows.Forms.Label
    Friend WithEvents lblBuyQuantity As System.Windows.Forms.Label
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn16 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn17 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn21 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn22 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn23 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn24 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents DataGridBoolColumn2 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents DataGridBoolColumn3 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private bCellChange As Boolean
    Private bFieldSelect As Boolean
    Private bStockChanged As Boolean
    Private bAmountMoreThanPaid As Boolean
    Private mAmountChanged As Decimal
    Private dsBuyDetail As DataSet
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

End Class
