Imports NebulaClassLibrary.DB
Imports NebulaClassLibrary
Imports System.Drawing.Printing

Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbxDecimalPlaces = New System.Windows.Forms.GroupBox()
        Me.nudExchangeRateDecimal = New RalleTro.NumberUpDown()
        Me.nudPercentDecimal = New RalleTro.NumberUpDown()
        Me.nudUnitCostDecimal = New RalleTro.NumberUpDown()
        Me.nudUnitPriceDecimal = New RalleTro.NumberUpDown()
        Me.nudSmallerUnitDecimal = New RalleTro.NumberUpDown()
        Me.nudCurrencyDecimal = New RalleTro.NumberUpDown()
        Me.nudProductQuantityDecimal = New RalleTro.NumberUpDown()
        Me.nudMaterialQuantityDecimal = New RalleTro.NumberUpDown()
        Me.nudQuantityDecimal = New RalleTro.NumberUpDown()
        Me.lblExchangeRateDecimal = New System.Windows.Forms.Label()
        Me.infExchangeRateExample = New System.Windows.Forms.Label()
        Me.lblSmallerUnitDecimal = New System.Windows.Forms.Label()
        Me.lblQuantityDecimal = New System.Windows.Forms.Label()
        Me.lblCurrencyDecimal = New System.Windows.Forms.Label()
        Me.infQuantityExample = New System.Windows.Forms.Label()
        Me.infCurrencyExample = New System.Windows.Forms.Label()
        Me.lblUnitPriceDecimal = New System.Windows.Forms.Label()
        Me.lblUnitCostDecimal = New System.Windows.Forms.Label()
        Me.infUnitPriceExample = New System.Windows.Forms.Label()
        Me.infUnitCostExample = New System.Windows.Forms.Label()
        Me.lblPercentageDecimal = New System.Windows.Forms.Label()
        Me.infPercentExample = New System.Windows.Forms.Label()
        Me.lblMaterialQuantityDecimal = New System.Windows.Forms.Label()
        Me.infMaterialQuantityExample = New System.Windows.Forms.Label()
        Me.lblProductQuantityDecimal = New System.Windows.Forms.Label()
        Me.infProductQuantityExample = New System.Windows.Forms.Label()
        Me.infSmallerUnitExample = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gbxProductPriceSetting = New System.Windows.Forms.GroupBox()
        Me.nudChargeStep = New RalleTro.NumberUpDown()
        Me.nudTaxStep = New RalleTro.NumberUpDown()
        Me.nudGSTStep = New RalleTro.NumberUpDown()
        Me.nudDiscountStep = New RalleTro.NumberUpDown()
        Me.nudDiscount = New RalleTro.NumberUpDown()
        Me.nudGST = New RalleTro.NumberUpDown()
        Me.nudTax = New RalleTro.NumberUpDown()
        Me.nudCharge = New RalleTro.NumberUpDown()
        Me.chkLockShip = New System.Windows.Forms.CheckBox()
        Me.chkLockPayment = New System.Windows.Forms.CheckBox()
        Me.chkLockDiscount = New System.Windows.Forms.CheckBox()
        Me.lblPercent03 = New System.Windows.Forms.Label()
        Me.lblPercentStep03 = New System.Windows.Forms.Label()
        Me.chkOrderDiscount = New System.Windows.Forms.CheckBox()
        Me.lblPriceChangeable = New System.Windows.Forms.Label()
        Me.lblPriceDefaultValue = New System.Windows.Forms.Label()
        Me.lblApply = New System.Windows.Forms.Label()
        Me.numFee = New RalleTro.NumberBox()
        Me.chkLockTax = New System.Windows.Forms.CheckBox()
        Me.lblPercent01 = New System.Windows.Forms.Label()
        Me.lblPercentStep01 = New System.Windows.Forms.Label()
        Me.chkOfferTax = New System.Windows.Forms.CheckBox()
        Me.infLockToDisableChange = New System.Windows.Forms.Label()
        Me.chkProductFee = New System.Windows.Forms.CheckBox()
        Me.chkLockFee = New System.Windows.Forms.CheckBox()
        Me.chkLockGST = New System.Windows.Forms.CheckBox()
        Me.chkLockCharge = New System.Windows.Forms.CheckBox()
        Me.lblPercent02 = New System.Windows.Forms.Label()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.chkLockPrice = New System.Windows.Forms.CheckBox()
        Me.lblPercentStep02 = New System.Windows.Forms.Label()
        Me.lblPercentStep = New System.Windows.Forms.Label()
        Me.chkOfferGST = New System.Windows.Forms.CheckBox()
        Me.chkProductCharge = New System.Windows.Forms.CheckBox()
        Me.infRestartToTakeEffect = New System.Windows.Forms.Label()
        Me.gbxAmountInSentence = New System.Windows.Forms.GroupBox()
        Me.infStandardCurrency = New System.Windows.Forms.Label()
        Me.lblEnding = New System.Windows.Forms.Label()
        Me.txtEnding = New System.Windows.Forms.TextBox()
        Me.lblAmountExample = New System.Windows.Forms.Label()
        Me.numAmountExample = New RalleTro.NumberBox()
        Me.infAmountInSentence = New System.Windows.Forms.Label()
        Me.lblJoin = New System.Windows.Forms.Label()
        Me.txtJoin = New System.Windows.Forms.TextBox()
        Me.gbxSmallerUnitName = New System.Windows.Forms.GroupBox()
        Me.radPrefixSmallerUnit = New System.Windows.Forms.RadioButton()
        Me.radSuffixSmallerUnit = New System.Windows.Forms.RadioButton()
        Me.gbxCurrencyName = New System.Windows.Forms.GroupBox()
        Me.radPrefixCurrency = New System.Windows.Forms.RadioButton()
        Me.radSuffixCurrency = New System.Windows.Forms.RadioButton()
        Me.gbxDataSetting = New System.Windows.Forms.GroupBox()
        Me.infPeriod = New System.Windows.Forms.Label()
        Me.pcbPeriod = New RalleTro.PeriodComboBox()
        Me.gbxStockInOutSetting = New System.Windows.Forms.GroupBox()
        Me.chkAllowNegativeProductStock = New System.Windows.Forms.CheckBox()
        Me.chkAllowNegativeMaterialStock = New System.Windows.Forms.CheckBox()
        Me.lblNegativeStock = New System.Windows.Forms.Label()
        Me.chkShipFromStock = New System.Windows.Forms.CheckBox()
        Me.chkShipToStock = New System.Windows.Forms.CheckBox()
        Me.lblShipStockDefaultValue = New System.Windows.Forms.Label()
        Me.lblShipStockChangeable = New System.Windows.Forms.Label()
        Me.chkLockShipFromStock = New System.Windows.Forms.CheckBox()
        Me.chkLockShipToStock = New System.Windows.Forms.CheckBox()
        Me.gbxMeasurement = New System.Windows.Forms.GroupBox()
        Me.radInch = New System.Windows.Forms.RadioButton()
        Me.radmm = New System.Windows.Forms.RadioButton()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.dfbDateFormat = New RalleTro.DateFormatComboBox()
        Me.gbxDateFormat = New System.Windows.Forms.GroupBox()
        Me.lblReportDateFormat = New System.Windows.Forms.Label()
        Me.lblFormDateFormat = New System.Windows.Forms.Label()
        Me.rfbReportDateFormat = New RalleTro.ReportDateFormatComboBox()
        Me.gbxGeneral = New System.Windows.Forms.GroupBox()
        Me.chkShowNebulaURL = New System.Windows.Forms.CheckBox()
        Me.chkShowToolTip = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxReport = New System.Windows.Forms.GroupBox()
        Me.infToSupportUnicode = New System.Windows.Forms.Label()
        Me.txtReportFontName = New System.Windows.Forms.TextBox()
        Me.lblReportFontName = New System.Windows.Forms.Label()
        Me.gbxAddressFormat = New System.Windows.Forms.GroupBox()
        Me.lblSpliter = New System.Windows.Forms.Label()
        Me.lblAddressFormat = New System.Windows.Forms.Label()
        Me.txtComma = New System.Windows.Forms.TextBox()
        Me.afbAddressFormat = New RalleTro.AddressFormatComboBox()
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel()
        Me.gbxDecimalPlaces.SuspendLayout()
        CType(Me.nudExchangeRateDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPercentDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUnitCostDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUnitPriceDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSmallerUnitDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCurrencyDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudProductQuantityDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaterialQuantityDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQuantityDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxProductPriceSetting.SuspendLayout()
        CType(Me.nudChargeStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTaxStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGSTStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscountStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAmountInSentence.SuspendLayout()
        Me.gbxSmallerUnitName.SuspendLayout()
        Me.gbxCurrencyName.SuspendLayout()
        Me.gbxDataSetting.SuspendLayout()
        Me.gbxStockInOutSetting.SuspendLayout()
        Me.gbxMeasurement.SuspendLayout()
        Me.gbxDateFormat.SuspendLayout()
        Me.gbxGeneral.SuspendLayout()
        Me.gbxReport.SuspendLayout()
        Me.gbxAddressFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxDecimalPlaces
        '
        Me.gbxDecimalPlaces.Controls.Add(Me.nudExchangeRateDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudPercentDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudUnitCostDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudUnitPriceDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudSmallerUnitDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudCurrencyDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudProductQuantityDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudMaterialQuantityDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.nudQuantityDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblExchangeRateDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.infExchangeRateExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblSmallerUnitDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblQuantityDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblCurrencyDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.infQuantityExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.infCurrencyExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblUnitPriceDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblUnitCostDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.infUnitPriceExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.infUnitCostExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblPercentageDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.infPercentExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblMaterialQuantityDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.infMaterialQuantityExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.lblProductQuantityDecimal)
        Me.gbxDecimalPlaces.Controls.Add(Me.infProductQuantityExample)
        Me.gbxDecimalPlaces.Controls.Add(Me.infSmallerUnitExample)
        Me.gbxDecimalPlaces.Location = New System.Drawing.Point(464, 0)
        Me.gbxDecimalPlaces.Name = "gbxDecimalPlaces"
        Me.gbxDecimalPlaces.Size = New System.Drawing.Size(312, 248)
        Me.gbxDecimalPlaces.TabIndex = 5
        Me.gbxDecimalPlaces.TabStop = False
        Me.gbxDecimalPlaces.Text = "Decimal Places"
        '
        'nudExchangeRateDecimal
        '
        Me.nudExchangeRateDecimal.AllowZero = True
        Me.nudExchangeRateDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudExchangeRateDecimal.Location = New System.Drawing.Point(120, 216)
        Me.nudExchangeRateDecimal.Mandatory = False
        Me.nudExchangeRateDecimal.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudExchangeRateDecimal.Name = "nudExchangeRateDecimal"
        Me.nudExchangeRateDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudExchangeRateDecimal.TabIndex = 8
        Me.nudExchangeRateDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchangeRateDecimal.ThousandsSeparator = True
        Me.nudExchangeRateDecimal.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'nudPercentDecimal
        '
        Me.nudPercentDecimal.AllowZero = True
        Me.nudPercentDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudPercentDecimal.Location = New System.Drawing.Point(120, 192)
        Me.nudPercentDecimal.Mandatory = False
        Me.nudPercentDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudPercentDecimal.Name = "nudPercentDecimal"
        Me.nudPercentDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudPercentDecimal.TabIndex = 7
        Me.nudPercentDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPercentDecimal.ThousandsSeparator = True
        Me.nudPercentDecimal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudUnitCostDecimal
        '
        Me.nudUnitCostDecimal.AllowZero = True
        Me.nudUnitCostDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudUnitCostDecimal.Location = New System.Drawing.Point(120, 168)
        Me.nudUnitCostDecimal.Mandatory = False
        Me.nudUnitCostDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudUnitCostDecimal.Name = "nudUnitCostDecimal"
        Me.nudUnitCostDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudUnitCostDecimal.TabIndex = 6
        Me.nudUnitCostDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudUnitCostDecimal.ThousandsSeparator = True
        Me.nudUnitCostDecimal.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudUnitPriceDecimal
        '
        Me.nudUnitPriceDecimal.AllowZero = True
        Me.nudUnitPriceDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudUnitPriceDecimal.Location = New System.Drawing.Point(120, 144)
        Me.nudUnitPriceDecimal.Mandatory = False
        Me.nudUnitPriceDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudUnitPriceDecimal.Name = "nudUnitPriceDecimal"
        Me.nudUnitPriceDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudUnitPriceDecimal.TabIndex = 5
        Me.nudUnitPriceDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudUnitPriceDecimal.ThousandsSeparator = True
        Me.nudUnitPriceDecimal.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudSmallerUnitDecimal
        '
        Me.nudSmallerUnitDecimal.AllowZero = True
        Me.nudSmallerUnitDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudSmallerUnitDecimal.Location = New System.Drawing.Point(120, 120)
        Me.nudSmallerUnitDecimal.Mandatory = False
        Me.nudSmallerUnitDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudSmallerUnitDecimal.Name = "nudSmallerUnitDecimal"
        Me.nudSmallerUnitDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudSmallerUnitDecimal.TabIndex = 4
        Me.nudSmallerUnitDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSmallerUnitDecimal.ThousandsSeparator = True
        '
        'nudCurrencyDecimal
        '
        Me.nudCurrencyDecimal.AllowZero = True
        Me.nudCurrencyDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudCurrencyDecimal.Location = New System.Drawing.Point(120, 96)
        Me.nudCurrencyDecimal.Mandatory = False
        Me.nudCurrencyDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudCurrencyDecimal.Name = "nudCurrencyDecimal"
        Me.nudCurrencyDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudCurrencyDecimal.TabIndex = 3
        Me.nudCurrencyDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCurrencyDecimal.ThousandsSeparator = True
        Me.nudCurrencyDecimal.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudProductQuantityDecimal
        '
        Me.nudProductQuantityDecimal.AllowZero = True
        Me.nudProductQuantityDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudProductQuantityDecimal.Location = New System.Drawing.Point(120, 72)
        Me.nudProductQuantityDecimal.Mandatory = False
        Me.nudProductQuantityDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudProductQuantityDecimal.Name = "nudProductQuantityDecimal"
        Me.nudProductQuantityDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudProductQuantityDecimal.TabIndex = 2
        Me.nudProductQuantityDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudProductQuantityDecimal.ThousandsSeparator = True
        '
        'nudMaterialQuantityDecimal
        '
        Me.nudMaterialQuantityDecimal.AllowZero = True
        Me.nudMaterialQuantityDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudMaterialQuantityDecimal.Location = New System.Drawing.Point(120, 48)
        Me.nudMaterialQuantityDecimal.Mandatory = False
        Me.nudMaterialQuantityDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudMaterialQuantityDecimal.Name = "nudMaterialQuantityDecimal"
        Me.nudMaterialQuantityDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudMaterialQuantityDecimal.TabIndex = 1
        Me.nudMaterialQuantityDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMaterialQuantityDecimal.ThousandsSeparator = True
        '
        'nudQuantityDecimal
        '
        Me.nudQuantityDecimal.AllowZero = True
        Me.nudQuantityDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.nudQuantityDecimal.Location = New System.Drawing.Point(120, 24)
        Me.nudQuantityDecimal.Mandatory = False
        Me.nudQuantityDecimal.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudQuantityDecimal.Name = "nudQuantityDecimal"
        Me.nudQuantityDecimal.Size = New System.Drawing.Size(48, 20)
        Me.nudQuantityDecimal.TabIndex = 0
        Me.nudQuantityDecimal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudQuantityDecimal.ThousandsSeparator = True
        '
        'lblExchangeRateDecimal
        '
        Me.lblExchangeRateDecimal.Location = New System.Drawing.Point(16, 216)
        Me.lblExchangeRateDecimal.Name = "lblExchangeRateDecimal"
        Me.lblExchangeRateDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblExchangeRateDecimal.TabIndex = 28
        Me.lblExchangeRateDecimal.Text = "Exchange Rate"
        '
        'infExchangeRateExample
        '
        Me.infExchangeRateExample.Location = New System.Drawing.Point(168, 216)
        Me.infExchangeRateExample.Name = "infExchangeRateExample"
        Me.infExchangeRateExample.Size = New System.Drawing.Size(136, 16)
        Me.infExchangeRateExample.TabIndex = 29
        Me.infExchangeRateExample.Text = "Example: 0.000000"
        '
        'lblSmallerUnitDecimal
        '
        Me.lblSmallerUnitDecimal.Location = New System.Drawing.Point(16, 120)
        Me.lblSmallerUnitDecimal.Name = "lblSmallerUnitDecimal"
        Me.lblSmallerUnitDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblSmallerUnitDecimal.TabIndex = 26
        Me.lblSmallerUnitDecimal.Text = "Smaller Unit"
        '
        'lblQuantityDecimal
        '
        Me.lblQuantityDecimal.Location = New System.Drawing.Point(16, 24)
        Me.lblQuantityDecimal.Name = "lblQuantityDecimal"
        Me.lblQuantityDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblQuantityDecimal.TabIndex = 0
        Me.lblQuantityDecimal.Text = "Quantity"
        '
        'lblCurrencyDecimal
        '
        Me.lblCurrencyDecimal.Location = New System.Drawing.Point(16, 96)
        Me.lblCurrencyDecimal.Name = "lblCurrencyDecimal"
        Me.lblCurrencyDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblCurrencyDecimal.TabIndex = 1
        Me.lblCurrencyDecimal.Text = "Currency"
        '
        'infQuantityExample
        '
        Me.infQuantityExample.Location = New System.Drawing.Point(168, 24)
        Me.infQuantityExample.Name = "infQuantityExample"
        Me.infQuantityExample.Size = New System.Drawing.Size(136, 16)
        Me.infQuantityExample.TabIndex = 4
        Me.infQuantityExample.Text = "Example: 0"
        '
        'infCurrencyExample
        '
        Me.infCurrencyExample.Location = New System.Drawing.Point(168, 96)
        Me.infCurrencyExample.Name = "infCurrencyExample"
        Me.infCurrencyExample.Size = New System.Drawing.Size(136, 16)
        Me.infCurrencyExample.TabIndex = 5
        Me.infCurrencyExample.Text = "Example: $0.00"
        '
        'lblUnitPriceDecimal
        '
        Me.lblUnitPriceDecimal.Location = New System.Drawing.Point(16, 144)
        Me.lblUnitPriceDecimal.Name = "lblUnitPriceDecimal"
        Me.lblUnitPriceDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblUnitPriceDecimal.TabIndex = 7
        Me.lblUnitPriceDecimal.Text = "Unit Price"
        '
        'lblUnitCostDecimal
        '
        Me.lblUnitCostDecimal.Location = New System.Drawing.Point(16, 168)
        Me.lblUnitCostDecimal.Name = "lblUnitCostDecimal"
        Me.lblUnitCostDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblUnitCostDecimal.TabIndex = 8
        Me.lblUnitCostDecimal.Text = "Unit Cost"
        '
        'infUnitPriceExample
        '
        Me.infUnitPriceExample.Location = New System.Drawing.Point(168, 144)
        Me.infUnitPriceExample.Name = "infUnitPriceExample"
        Me.infUnitPriceExample.Size = New System.Drawing.Size(136, 16)
        Me.infUnitPriceExample.TabIndex = 13
        Me.infUnitPriceExample.Text = "Example: $0.00"
        '
        'infUnitCostExample
        '
        Me.infUnitCostExample.Location = New System.Drawing.Point(168, 168)
        Me.infUnitCostExample.Name = "infUnitCostExample"
        Me.infUnitCostExample.Size = New System.Drawing.Size(136, 16)
        Me.infUnitCostExample.TabIndex = 14
        Me.infUnitCostExample.Text = "Example: $0.00"
        '
        'lblPercentageDecimal
        '
        Me.lblPercentageDecimal.Location = New System.Drawing.Point(16, 192)
        Me.lblPercentageDecimal.Name = "lblPercentageDecimal"
        Me.lblPercentageDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblPercentageDecimal.TabIndex = 15
        Me.lblPercentageDecimal.Text = "Percent"
        '
        'infPercentExample
        '
        Me.infPercentExample.Location = New System.Drawing.Point(168, 192)
        Me.infPercentExample.Name = "infPercentExample"
        Me.infPercentExample.Size = New System.Drawing.Size(136, 16)
        Me.infPercentExample.TabIndex = 17
        Me.infPercentExample.Text = "Example: 0.0%"
        '
        'lblMaterialQuantityDecimal
        '
        Me.lblMaterialQuantityDecimal.Location = New System.Drawing.Point(16, 48)
        Me.lblMaterialQuantityDecimal.Name = "lblMaterialQuantityDecimal"
        Me.lblMaterialQuantityDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblMaterialQuantityDecimal.TabIndex = 18
        Me.lblMaterialQuantityDecimal.Text = "Material Quantity"
        '
        'infMaterialQuantityExample
        '
        Me.infMaterialQuantityExample.Location = New System.Drawing.Point(168, 48)
        Me.infMaterialQuantityExample.Name = "infMaterialQuantityExample"
        Me.infMaterialQuantityExample.Size = New System.Drawing.Size(136, 16)
        Me.infMaterialQuantityExample.TabIndex = 20
        Me.infMaterialQuantityExample.Text = "Example: 0"
        '
        'lblProductQuantityDecimal
        '
        Me.lblProductQuantityDecimal.Location = New System.Drawing.Point(16, 72)
        Me.lblProductQuantityDecimal.Name = "lblProductQuantityDecimal"
        Me.lblProductQuantityDecimal.Size = New System.Drawing.Size(96, 16)
        Me.lblProductQuantityDecimal.TabIndex = 21
        Me.lblProductQuantityDecimal.Text = "Product Quantity"
        '
        'infProductQuantityExample
        '
        Me.infProductQuantityExample.Location = New System.Drawing.Point(168, 72)
        Me.infProductQuantityExample.Name = "infProductQuantityExample"
        Me.infProductQuantityExample.Size = New System.Drawing.Size(136, 16)
        Me.infProductQuantityExample.TabIndex = 23
        Me.infProductQuantityExample.Text = "Example: 0"
        '
        'infSmallerUnitExample
        '
        Me.infSmallerUnitExample.Location = New System.Drawing.Point(168, 120)
        Me.infSmallerUnitExample.Name = "infSmallerUnitExample"
        Me.infSmallerUnitExample.Size = New System.Drawing.Size(136, 16)
        Me.infSmallerUnitExample.TabIndex = 26
        Me.infSmallerUnitExample.Text = "Example: 0¢"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(701, 572)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(621, 572)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'gbxProductPriceSetting
        '
        Me.gbxProductPriceSetting.Controls.Add(Me.nudChargeStep)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudTaxStep)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudGSTStep)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudDiscountStep)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudDiscount)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudGST)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudTax)
        Me.gbxProductPriceSetting.Controls.Add(Me.nudCharge)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockShip)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockPayment)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockDiscount)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercent03)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercentStep03)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkOrderDiscount)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPriceChangeable)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPriceDefaultValue)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblApply)
        Me.gbxProductPriceSetting.Controls.Add(Me.numFee)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockTax)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercent01)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercentStep01)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkOfferTax)
        Me.gbxProductPriceSetting.Controls.Add(Me.infLockToDisableChange)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkProductFee)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockFee)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockGST)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockCharge)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercent02)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercent)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkLockPrice)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercentStep02)
        Me.gbxProductPriceSetting.Controls.Add(Me.lblPercentStep)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkOfferGST)
        Me.gbxProductPriceSetting.Controls.Add(Me.chkProductCharge)
        Me.gbxProductPriceSetting.Location = New System.Drawing.Point(8, 0)
        Me.gbxProductPriceSetting.Name = "gbxProductPriceSetting"
        Me.gbxProductPriceSetting.Size = New System.Drawing.Size(448, 248)
        Me.gbxProductPriceSetting.TabIndex = 0
        Me.gbxProductPriceSetting.TabStop = False
        Me.gbxProductPriceSetting.Text = "Product Price Setting"
        '
        'nudChargeStep
        '
        Me.nudChargeStep.AllowZero = True
        Me.nudChargeStep.BackColor = System.Drawing.SystemColors.Window
        Me.nudChargeStep.Location = New System.Drawing.Point(224, 72)
        Me.nudChargeStep.Mandatory = False
        Me.nudChargeStep.Name = "nudChargeStep"
        Me.nudChargeStep.Size = New System.Drawing.Size(56, 20)
        Me.nudChargeStep.TabIndex = 5
        Me.nudChargeStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudChargeStep.ThousandsSeparator = True
        '
        'nudTaxStep
        '
        Me.nudTaxStep.AllowZero = True
        Me.nudTaxStep.BackColor = System.Drawing.SystemColors.Window
        Me.nudTaxStep.Location = New System.Drawing.Point(224, 96)
        Me.nudTaxStep.Mandatory = False
        Me.nudTaxStep.Name = "nudTaxStep"
        Me.nudTaxStep.Size = New System.Drawing.Size(56, 20)
        Me.nudTaxStep.TabIndex = 8
        Me.nudTaxStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTaxStep.ThousandsSeparator = True
        '
        'nudGSTStep
        '
        Me.nudGSTStep.AllowZero = True
        Me.nudGSTStep.BackColor = System.Drawing.SystemColors.Window
        Me.nudGSTStep.Location = New System.Drawing.Point(224, 120)
        Me.nudGSTStep.Mandatory = False
        Me.nudGSTStep.Name = "nudGSTStep"
        Me.nudGSTStep.Size = New System.Drawing.Size(56, 20)
        Me.nudGSTStep.TabIndex = 12
        Me.nudGSTStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGSTStep.ThousandsSeparator = True
        '
        'nudDiscountStep
        '
        Me.nudDiscountStep.AllowZero = True
        Me.nudDiscountStep.BackColor = System.Drawing.SystemColors.Window
        Me.nudDiscountStep.Location = New System.Drawing.Point(224, 144)
        Me.nudDiscountStep.Mandatory = False
        Me.nudDiscountStep.Name = "nudDiscountStep"
        Me.nudDiscountStep.Size = New System.Drawing.Size(56, 20)
        Me.nudDiscountStep.TabIndex = 16
        Me.nudDiscountStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscountStep.ThousandsSeparator = True
        '
        'nudDiscount
        '
        Me.nudDiscount.AllowZero = True
        Me.nudDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.nudDiscount.Location = New System.Drawing.Point(120, 144)
        Me.nudDiscount.Mandatory = False
        Me.nudDiscount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudDiscount.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDiscount.Name = "nudDiscount"
        Me.nudDiscount.Size = New System.Drawing.Size(56, 20)
        Me.nudDiscount.TabIndex = 15
        Me.nudDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscount.ThousandsSeparator = True
        '
        'nudGST
        '
        Me.nudGST.AllowZero = True
        Me.nudGST.BackColor = System.Drawing.SystemColors.Window
        Me.nudGST.Location = New System.Drawing.Point(120, 120)
        Me.nudGST.Mandatory = False
        Me.nudGST.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudGST.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudGST.Name = "nudGST"
        Me.nudGST.Size = New System.Drawing.Size(56, 20)
        Me.nudGST.TabIndex = 11
        Me.nudGST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGST.ThousandsSeparator = True
        '
        'nudTax
        '
        Me.nudTax.AllowZero = True
        Me.nudTax.BackColor = System.Drawing.SystemColors.Window
        Me.nudTax.Location = New System.Drawing.Point(120, 96)
        Me.nudTax.Mandatory = False
        Me.nudTax.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTax.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudTax.Name = "nudTax"
        Me.nudTax.Size = New System.Drawing.Size(56, 20)
        Me.nudTax.TabIndex = 7
        Me.nudTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTax.ThousandsSeparator = True
        '
        'nudCharge
        '
        Me.nudCharge.AllowZero = True
        Me.nudCharge.BackColor = System.Drawing.SystemColors.Window
        Me.nudCharge.Location = New System.Drawing.Point(120, 72)
        Me.nudCharge.Mandatory = False
        Me.nudCharge.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCharge.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudCharge.Name = "nudCharge"
        Me.nudCharge.Size = New System.Drawing.Size(56, 20)
        Me.nudCharge.TabIndex = 4
        Me.nudCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCharge.ThousandsSeparator = True
        '
        'chkLockShip
        '
        Me.chkLockShip.Location = New System.Drawing.Point(304, 216)
        Me.chkLockShip.Name = "chkLockShip"
        Me.chkLockShip.Size = New System.Drawing.Size(136, 17)
        Me.chkLockShip.TabIndex = 20
        Me.chkLockShip.Text = "Lock Ship Method"
        '
        'chkLockPayment
        '
        Me.chkLockPayment.Location = New System.Drawing.Point(304, 192)
        Me.chkLockPayment.Name = "chkLockPayment"
        Me.chkLockPayment.Size = New System.Drawing.Size(136, 17)
        Me.chkLockPayment.TabIndex = 19
        Me.chkLockPayment.Text = "Lock Payment Mode"
        '
        'chkLockDiscount
        '
        Me.chkLockDiscount.Location = New System.Drawing.Point(304, 144)
        Me.chkLockDiscount.Name = "chkLockDiscount"
        Me.chkLockDiscount.Size = New System.Drawing.Size(136, 17)
        Me.chkLockDiscount.TabIndex = 17
        Me.chkLockDiscount.Text = "Lock Discount"
        '
        'lblPercent03
        '
        Me.lblPercent03.Location = New System.Drawing.Point(280, 144)
        Me.lblPercent03.Name = "lblPercent03"
        Me.lblPercent03.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent03.TabIndex = 137
        Me.lblPercent03.Text = "%"
        '
        'lblPercentStep03
        '
        Me.lblPercentStep03.Location = New System.Drawing.Point(176, 144)
        Me.lblPercentStep03.Name = "lblPercentStep03"
        Me.lblPercentStep03.Size = New System.Drawing.Size(48, 16)
        Me.lblPercentStep03.TabIndex = 136
        Me.lblPercentStep03.Text = "% - Step"
        '
        'chkOrderDiscount
        '
        Me.chkOrderDiscount.Location = New System.Drawing.Point(8, 144)
        Me.chkOrderDiscount.Name = "chkOrderDiscount"
        Me.chkOrderDiscount.Size = New System.Drawing.Size(112, 17)
        Me.chkOrderDiscount.TabIndex = 14
        Me.chkOrderDiscount.Text = "Discount"
        '
        'lblPriceChangeable
        '
        Me.lblPriceChangeable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceChangeable.Location = New System.Drawing.Point(320, 24)
        Me.lblPriceChangeable.Name = "lblPriceChangeable"
        Me.lblPriceChangeable.Size = New System.Drawing.Size(88, 16)
        Me.lblPriceChangeable.TabIndex = 40
        Me.lblPriceChangeable.Text = "Changeable"
        '
        'lblPriceDefaultValue
        '
        Me.lblPriceDefaultValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceDefaultValue.Location = New System.Drawing.Point(120, 24)
        Me.lblPriceDefaultValue.Name = "lblPriceDefaultValue"
        Me.lblPriceDefaultValue.Size = New System.Drawing.Size(88, 16)
        Me.lblPriceDefaultValue.TabIndex = 39
        Me.lblPriceDefaultValue.Text = "Default Value"
        '
        'lblApply
        '
        Me.lblApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApply.Location = New System.Drawing.Point(24, 24)
        Me.lblApply.Name = "lblApply"
        Me.lblApply.Size = New System.Drawing.Size(64, 16)
        Me.lblApply.TabIndex = 38
        Me.lblApply.Text = "Apply"
        '
        'numFee
        '
        Me.numFee.AllowZero = True
        Me.numFee.BackColor = System.Drawing.SystemColors.Window
        Me.numFee.Digit = Nothing
        Me.numFee.Location = New System.Drawing.Point(120, 48)
        Me.numFee.Mandatory = False
        Me.numFee.MaxLength = 21
        Me.numFee.Name = "numFee"
        Me.numFee.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numFee.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numFee.Size = New System.Drawing.Size(56, 20)
        Me.numFee.TabIndex = 1
        Me.numFee.Text = "0"
        Me.numFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLockTax
        '
        Me.chkLockTax.Location = New System.Drawing.Point(304, 96)
        Me.chkLockTax.Name = "chkLockTax"
        Me.chkLockTax.Size = New System.Drawing.Size(136, 17)
        Me.chkLockTax.TabIndex = 9
        Me.chkLockTax.Text = "Lock Tax"
        '
        'lblPercent01
        '
        Me.lblPercent01.Location = New System.Drawing.Point(280, 96)
        Me.lblPercent01.Name = "lblPercent01"
        Me.lblPercent01.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent01.TabIndex = 36
        Me.lblPercent01.Text = "%"
        '
        'lblPercentStep01
        '
        Me.lblPercentStep01.Location = New System.Drawing.Point(176, 96)
        Me.lblPercentStep01.Name = "lblPercentStep01"
        Me.lblPercentStep01.Size = New System.Drawing.Size(48, 16)
        Me.lblPercentStep01.TabIndex = 9
        Me.lblPercentStep01.Text = "% - Step"
        '
        'chkOfferTax
        '
        Me.chkOfferTax.Location = New System.Drawing.Point(8, 96)
        Me.chkOfferTax.Name = "chkOfferTax"
        Me.chkOfferTax.Size = New System.Drawing.Size(112, 17)
        Me.chkOfferTax.TabIndex = 6
        Me.chkOfferTax.Text = "Tax"
        '
        'infLockToDisableChange
        '
        Me.infLockToDisableChange.Location = New System.Drawing.Point(8, 192)
        Me.infLockToDisableChange.Name = "infLockToDisableChange"
        Me.infLockToDisableChange.Size = New System.Drawing.Size(272, 48)
        Me.infLockToDisableChange.TabIndex = 30
        Me.infLockToDisableChange.Text = "Check to enable the use of the particular item. Lock to make it only changeable du" & _
            "ring quotation stage."
        '
        'chkProductFee
        '
        Me.chkProductFee.Location = New System.Drawing.Point(8, 48)
        Me.chkProductFee.Name = "chkProductFee"
        Me.chkProductFee.Size = New System.Drawing.Size(112, 17)
        Me.chkProductFee.TabIndex = 0
        Me.chkProductFee.Text = "Fee"
        '
        'chkLockFee
        '
        Me.chkLockFee.Location = New System.Drawing.Point(304, 48)
        Me.chkLockFee.Name = "chkLockFee"
        Me.chkLockFee.Size = New System.Drawing.Size(136, 17)
        Me.chkLockFee.TabIndex = 2
        Me.chkLockFee.Text = "Lock Fee"
        '
        'chkLockGST
        '
        Me.chkLockGST.Location = New System.Drawing.Point(304, 120)
        Me.chkLockGST.Name = "chkLockGST"
        Me.chkLockGST.Size = New System.Drawing.Size(136, 17)
        Me.chkLockGST.TabIndex = 13
        Me.chkLockGST.Text = "Lock GST"
        '
        'chkLockCharge
        '
        Me.chkLockCharge.Location = New System.Drawing.Point(304, 72)
        Me.chkLockCharge.Name = "chkLockCharge"
        Me.chkLockCharge.Size = New System.Drawing.Size(136, 17)
        Me.chkLockCharge.TabIndex = 6
        Me.chkLockCharge.Text = "Lock Charge"
        '
        'lblPercent02
        '
        Me.lblPercent02.Location = New System.Drawing.Point(280, 120)
        Me.lblPercent02.Name = "lblPercent02"
        Me.lblPercent02.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent02.TabIndex = 21
        Me.lblPercent02.Text = "%"
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(280, 72)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent.TabIndex = 20
        Me.lblPercent.Text = "%"
        '
        'chkLockPrice
        '
        Me.chkLockPrice.Location = New System.Drawing.Point(304, 168)
        Me.chkLockPrice.Name = "chkLockPrice"
        Me.chkLockPrice.Size = New System.Drawing.Size(136, 17)
        Me.chkLockPrice.TabIndex = 18
        Me.chkLockPrice.Text = "Lock Price"
        '
        'lblPercentStep02
        '
        Me.lblPercentStep02.Location = New System.Drawing.Point(176, 120)
        Me.lblPercentStep02.Name = "lblPercentStep02"
        Me.lblPercentStep02.Size = New System.Drawing.Size(48, 16)
        Me.lblPercentStep02.TabIndex = 9
        Me.lblPercentStep02.Text = "% - Step"
        '
        'lblPercentStep
        '
        Me.lblPercentStep.Location = New System.Drawing.Point(176, 72)
        Me.lblPercentStep.Name = "lblPercentStep"
        Me.lblPercentStep.Size = New System.Drawing.Size(48, 16)
        Me.lblPercentStep.TabIndex = 8
        Me.lblPercentStep.Text = "% - Step"
        '
        'chkOfferGST
        '
        Me.chkOfferGST.Location = New System.Drawing.Point(8, 120)
        Me.chkOfferGST.Name = "chkOfferGST"
        Me.chkOfferGST.Size = New System.Drawing.Size(112, 17)
        Me.chkOfferGST.TabIndex = 10
        Me.chkOfferGST.Text = "GST"
        '
        'chkProductCharge
        '
        Me.chkProductCharge.Location = New System.Drawing.Point(8, 72)
        Me.chkProductCharge.Name = "chkProductCharge"
        Me.chkProductCharge.Size = New System.Drawing.Size(112, 17)
        Me.chkProductCharge.TabIndex = 3
        Me.chkProductCharge.Text = "Charge"
        '
        'infRestartToTakeEffect
        '
        Me.infRestartToTakeEffect.Location = New System.Drawing.Point(621, 497)
        Me.infRestartToTakeEffect.Name = "infRestartToTakeEffect"
        Me.infRestartToTakeEffect.Size = New System.Drawing.Size(155, 43)
        Me.infRestartToTakeEffect.TabIndex = 12
        Me.infRestartToTakeEffect.Text = "* Need to restart program to take effect."
        '
        'gbxAmountInSentence
        '
        Me.gbxAmountInSentence.Controls.Add(Me.infStandardCurrency)
        Me.gbxAmountInSentence.Controls.Add(Me.lblEnding)
        Me.gbxAmountInSentence.Controls.Add(Me.txtEnding)
        Me.gbxAmountInSentence.Controls.Add(Me.lblAmountExample)
        Me.gbxAmountInSentence.Controls.Add(Me.numAmountExample)
        Me.gbxAmountInSentence.Controls.Add(Me.infAmountInSentence)
        Me.gbxAmountInSentence.Controls.Add(Me.lblJoin)
        Me.gbxAmountInSentence.Controls.Add(Me.txtJoin)
        Me.gbxAmountInSentence.Controls.Add(Me.gbxSmallerUnitName)
        Me.gbxAmountInSentence.Controls.Add(Me.gbxCurrencyName)
        Me.gbxAmountInSentence.Location = New System.Drawing.Point(8, 248)
        Me.gbxAmountInSentence.Name = "gbxAmountInSentence"
        Me.gbxAmountInSentence.Size = New System.Drawing.Size(448, 136)
        Me.gbxAmountInSentence.TabIndex = 1
        Me.gbxAmountInSentence.TabStop = False
        Me.gbxAmountInSentence.Text = "Amount In Sentence"
        '
        'infStandardCurrency
        '
        Me.infStandardCurrency.Location = New System.Drawing.Point(304, 16)
        Me.infStandardCurrency.Name = "infStandardCurrency"
        Me.infStandardCurrency.Size = New System.Drawing.Size(136, 40)
        Me.infStandardCurrency.TabIndex = 29
        Me.infStandardCurrency.Text = "* Standard currency can be changed at Initialize."
        '
        'lblEnding
        '
        Me.lblEnding.Location = New System.Drawing.Point(336, 64)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(40, 16)
        Me.lblEnding.TabIndex = 28
        Me.lblEnding.Text = "Ending"
        '
        'txtEnding
        '
        Me.txtEnding.Location = New System.Drawing.Point(384, 64)
        Me.txtEnding.MaxLength = 50
        Me.txtEnding.Name = "txtEnding"
        Me.txtEnding.Size = New System.Drawing.Size(56, 20)
        Me.txtEnding.TabIndex = 4
        Me.txtEnding.Text = "Only"
        '
        'lblAmountExample
        '
        Me.lblAmountExample.Location = New System.Drawing.Point(8, 64)
        Me.lblAmountExample.Name = "lblAmountExample"
        Me.lblAmountExample.Size = New System.Drawing.Size(104, 16)
        Me.lblAmountExample.TabIndex = 26
        Me.lblAmountExample.Text = "Amount (Example)"
        '
        'numAmountExample
        '
        Me.numAmountExample.AllowZero = True
        Me.numAmountExample.BackColor = System.Drawing.SystemColors.Window
        Me.numAmountExample.Digit = Nothing
        Me.numAmountExample.Location = New System.Drawing.Point(112, 64)
        Me.numAmountExample.Mandatory = False
        Me.numAmountExample.MaxLength = 21
        Me.numAmountExample.Name = "numAmountExample"
        Me.numAmountExample.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numAmountExample.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numAmountExample.Size = New System.Drawing.Size(80, 20)
        Me.numAmountExample.TabIndex = 2
        Me.numAmountExample.Text = "1234567.89"
        Me.numAmountExample.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'infAmountInSentence
        '
        Me.infAmountInSentence.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.infAmountInSentence.Location = New System.Drawing.Point(8, 96)
        Me.infAmountInSentence.Name = "infAmountInSentence"
        Me.infAmountInSentence.Size = New System.Drawing.Size(432, 32)
        Me.infAmountInSentence.TabIndex = 24
        Me.infAmountInSentence.Text = "Example:"
        '
        'lblJoin
        '
        Me.lblJoin.Location = New System.Drawing.Point(232, 64)
        Me.lblJoin.Name = "lblJoin"
        Me.lblJoin.Size = New System.Drawing.Size(32, 16)
        Me.lblJoin.TabIndex = 23
        Me.lblJoin.Text = "Join"
        '
        'txtJoin
        '
        Me.txtJoin.Location = New System.Drawing.Point(264, 64)
        Me.txtJoin.MaxLength = 50
        Me.txtJoin.Name = "txtJoin"
        Me.txtJoin.Size = New System.Drawing.Size(56, 20)
        Me.txtJoin.TabIndex = 3
        Me.txtJoin.Text = "And"
        '
        'gbxSmallerUnitName
        '
        Me.gbxSmallerUnitName.Controls.Add(Me.radPrefixSmallerUnit)
        Me.gbxSmallerUnitName.Controls.Add(Me.radSuffixSmallerUnit)
        Me.gbxSmallerUnitName.Location = New System.Drawing.Point(152, 16)
        Me.gbxSmallerUnitName.Name = "gbxSmallerUnitName"
        Me.gbxSmallerUnitName.Size = New System.Drawing.Size(136, 40)
        Me.gbxSmallerUnitName.TabIndex = 1
        Me.gbxSmallerUnitName.TabStop = False
        Me.gbxSmallerUnitName.Text = "Smaller Unit"
        '
        'radPrefixSmallerUnit
        '
        Me.radPrefixSmallerUnit.Location = New System.Drawing.Point(8, 16)
        Me.radPrefixSmallerUnit.Name = "radPrefixSmallerUnit"
        Me.radPrefixSmallerUnit.Size = New System.Drawing.Size(56, 17)
        Me.radPrefixSmallerUnit.TabIndex = 0
        Me.radPrefixSmallerUnit.Text = "Prefix"
        '
        'radSuffixSmallerUnit
        '
        Me.radSuffixSmallerUnit.Location = New System.Drawing.Point(72, 16)
        Me.radSuffixSmallerUnit.Name = "radSuffixSmallerUnit"
        Me.radSuffixSmallerUnit.Size = New System.Drawing.Size(56, 17)
        Me.radSuffixSmallerUnit.TabIndex = 1
        Me.radSuffixSmallerUnit.Text = "Suffix"
        '
        'gbxCurrencyName
        '
        Me.gbxCurrencyName.Controls.Add(Me.radPrefixCurrency)
        Me.gbxCurrencyName.Controls.Add(Me.radSuffixCurrency)
        Me.gbxCurrencyName.Location = New System.Drawing.Point(8, 16)
        Me.gbxCurrencyName.Name = "gbxCurrencyName"
        Me.gbxCurrencyName.Size = New System.Drawing.Size(136, 40)
        Me.gbxCurrencyName.TabIndex = 0
        Me.gbxCurrencyName.TabStop = False
        Me.gbxCurrencyName.Text = "Currency"
        '
        'radPrefixCurrency
        '
        Me.radPrefixCurrency.Location = New System.Drawing.Point(8, 16)
        Me.radPrefixCurrency.Name = "radPrefixCurrency"
        Me.radPrefixCurrency.Size = New System.Drawing.Size(56, 17)
        Me.radPrefixCurrency.TabIndex = 0
        Me.radPrefixCurrency.Text = "Prefix"
        '
        'radSuffixCurrency
        '
        Me.radSuffixCurrency.Location = New System.Drawing.Point(72, 16)
        Me.radSuffixCurrency.Name = "radSuffixCurrency"
        Me.radSuffixCurrency.Size = New System.Drawing.Size(56, 17)
        Me.radSuffixCurrency.TabIndex = 1
        Me.radSuffixCurrency.Text = "Suffix"
        '
        'gbxDataSetting
        '
        Me.gbxDataSetting.Controls.Add(Me.infPeriod)
        Me.gbxDataSetting.Controls.Add(Me.pcbPeriod)
        Me.gbxDataSetting.Location = New System.Drawing.Point(464, 248)
        Me.gbxDataSetting.Name = "gbxDataSetting"
        Me.gbxDataSetting.Size = New System.Drawing.Size(312, 72)
        Me.gbxDataSetting.TabIndex = 6
        Me.gbxDataSetting.TabStop = False
        Me.gbxDataSetting.Text = "Data period"
        '
        'infPeriod
        '
        Me.infPeriod.Location = New System.Drawing.Point(8, 48)
        Me.infPeriod.Name = "infPeriod"
        Me.infPeriod.Size = New System.Drawing.Size(288, 16)
        Me.infPeriod.TabIndex = 1
        Me.infPeriod.Text = "Period:  1/1/1990 ~ 12/31/2078"
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(8, 24)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(296, 21)
        Me.pcbPeriod.TabIndex = 0
        '
        'gbxStockInOutSetting
        '
        Me.gbxStockInOutSetting.Controls.Add(Me.chkAllowNegativeProductStock)
        Me.gbxStockInOutSetting.Controls.Add(Me.chkAllowNegativeMaterialStock)
        Me.gbxStockInOutSetting.Controls.Add(Me.lblNegativeStock)
        Me.gbxStockInOutSetting.Controls.Add(Me.chkShipFromStock)
        Me.gbxStockInOutSetting.Controls.Add(Me.chkShipToStock)
        Me.gbxStockInOutSetting.Controls.Add(Me.lblShipStockDefaultValue)
        Me.gbxStockInOutSetting.Controls.Add(Me.lblShipStockChangeable)
        Me.gbxStockInOutSetting.Controls.Add(Me.chkLockShipFromStock)
        Me.gbxStockInOutSetting.Controls.Add(Me.chkLockShipToStock)
        Me.gbxStockInOutSetting.Location = New System.Drawing.Point(8, 390)
        Me.gbxStockInOutSetting.Name = "gbxStockInOutSetting"
        Me.gbxStockInOutSetting.Size = New System.Drawing.Size(448, 96)
        Me.gbxStockInOutSetting.TabIndex = 2
        Me.gbxStockInOutSetting.TabStop = False
        Me.gbxStockInOutSetting.Text = "Stock In/Out Setting (Not apply to Intangible Item)"
        '
        'chkAllowNegativeProductStock
        '
        Me.chkAllowNegativeProductStock.Location = New System.Drawing.Point(274, 72)
        Me.chkAllowNegativeProductStock.Name = "chkAllowNegativeProductStock"
        Me.chkAllowNegativeProductStock.Size = New System.Drawing.Size(100, 17)
        Me.chkAllowNegativeProductStock.TabIndex = 5
        Me.chkAllowNegativeProductStock.Text = "Allow Negative"
        Me.chkAllowNegativeProductStock.UseVisualStyleBackColor = True
        '
        'chkAllowNegativeMaterialStock
        '
        Me.chkAllowNegativeMaterialStock.Location = New System.Drawing.Point(274, 48)
        Me.chkAllowNegativeMaterialStock.Name = "chkAllowNegativeMaterialStock"
        Me.chkAllowNegativeMaterialStock.Size = New System.Drawing.Size(100, 17)
        Me.chkAllowNegativeMaterialStock.TabIndex = 2
        Me.chkAllowNegativeMaterialStock.Text = "Allow Negative"
        Me.chkAllowNegativeMaterialStock.UseVisualStyleBackColor = True
        '
        'lblNegativeStock
        '
        Me.lblNegativeStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNegativeStock.Location = New System.Drawing.Point(286, 24)
        Me.lblNegativeStock.Name = "lblNegativeStock"
        Me.lblNegativeStock.Size = New System.Drawing.Size(88, 16)
        Me.lblNegativeStock.TabIndex = 43
        Me.lblNegativeStock.Text = "Negative Stock"
        '
        'chkShipFromStock
        '
        Me.chkShipFromStock.Location = New System.Drawing.Point(8, 72)
        Me.chkShipFromStock.Name = "chkShipFromStock"
        Me.chkShipFromStock.Size = New System.Drawing.Size(108, 17)
        Me.chkShipFromStock.TabIndex = 3
        Me.chkShipFromStock.Text = "Ship From Stock"
        '
        'chkShipToStock
        '
        Me.chkShipToStock.Location = New System.Drawing.Point(8, 48)
        Me.chkShipToStock.Name = "chkShipToStock"
        Me.chkShipToStock.Size = New System.Drawing.Size(108, 17)
        Me.chkShipToStock.TabIndex = 0
        Me.chkShipToStock.Text = "Ship To Stock"
        '
        'lblShipStockDefaultValue
        '
        Me.lblShipStockDefaultValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipStockDefaultValue.Location = New System.Drawing.Point(24, 24)
        Me.lblShipStockDefaultValue.Name = "lblShipStockDefaultValue"
        Me.lblShipStockDefaultValue.Size = New System.Drawing.Size(88, 16)
        Me.lblShipStockDefaultValue.TabIndex = 42
        Me.lblShipStockDefaultValue.Text = "Default Value"
        '
        'lblShipStockChangeable
        '
        Me.lblShipStockChangeable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipStockChangeable.Location = New System.Drawing.Point(138, 24)
        Me.lblShipStockChangeable.Name = "lblShipStockChangeable"
        Me.lblShipStockChangeable.Size = New System.Drawing.Size(88, 16)
        Me.lblShipStockChangeable.TabIndex = 41
        Me.lblShipStockChangeable.Text = "Changeable"
        '
        'chkLockShipFromStock
        '
        Me.chkLockShipFromStock.Location = New System.Drawing.Point(122, 72)
        Me.chkLockShipFromStock.Name = "chkLockShipFromStock"
        Me.chkLockShipFromStock.Size = New System.Drawing.Size(136, 17)
        Me.chkLockShipFromStock.TabIndex = 4
        Me.chkLockShipFromStock.Text = "Lock Ship From Stock"
        '
        'chkLockShipToStock
        '
        Me.chkLockShipToStock.Location = New System.Drawing.Point(122, 48)
        Me.chkLockShipToStock.Name = "chkLockShipToStock"
        Me.chkLockShipToStock.Size = New System.Drawing.Size(136, 17)
        Me.chkLockShipToStock.TabIndex = 1
        Me.chkLockShipToStock.Text = "Lock Ship To Stock"
        '
        'gbxMeasurement
        '
        Me.gbxMeasurement.Controls.Add(Me.radInch)
        Me.gbxMeasurement.Controls.Add(Me.radmm)
        Me.gbxMeasurement.Location = New System.Drawing.Point(464, 492)
        Me.gbxMeasurement.Name = "gbxMeasurement"
        Me.gbxMeasurement.Size = New System.Drawing.Size(136, 48)
        Me.gbxMeasurement.TabIndex = 9
        Me.gbxMeasurement.TabStop = False
        Me.gbxMeasurement.Text = "Measurement"
        '
        'radInch
        '
        Me.radInch.Location = New System.Drawing.Point(72, 24)
        Me.radInch.Name = "radInch"
        Me.radInch.Size = New System.Drawing.Size(56, 17)
        Me.radInch.TabIndex = 1
        Me.radInch.Text = "Inch"
        '
        'radmm
        '
        Me.radmm.Checked = True
        Me.radmm.Location = New System.Drawing.Point(8, 24)
        Me.radmm.Name = "radmm"
        Me.radmm.Size = New System.Drawing.Size(56, 17)
        Me.radmm.TabIndex = 0
        Me.radmm.TabStop = True
        Me.radmm.Text = "mm"
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        '
        'cmnChangeLabel
        '
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        '
        'cmnHelp
        '
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        '
        'dfbDateFormat
        '
        Me.dfbDateFormat.AllowEdit = False
        Me.dfbDateFormat.ForeColor = System.Drawing.Color.Blue
        Me.dfbDateFormat.Location = New System.Drawing.Point(8, 32)
        Me.dfbDateFormat.MaxDropDownItems = 15
        Me.dfbDateFormat.Name = "dfbDateFormat"
        Me.dfbDateFormat.Size = New System.Drawing.Size(121, 21)
        Me.dfbDateFormat.TabIndex = 0
        '
        'gbxDateFormat
        '
        Me.gbxDateFormat.Controls.Add(Me.lblReportDateFormat)
        Me.gbxDateFormat.Controls.Add(Me.lblFormDateFormat)
        Me.gbxDateFormat.Controls.Add(Me.dfbDateFormat)
        Me.gbxDateFormat.Controls.Add(Me.rfbReportDateFormat)
        Me.gbxDateFormat.Location = New System.Drawing.Point(8, 492)
        Me.gbxDateFormat.Name = "gbxDateFormat"
        Me.gbxDateFormat.Size = New System.Drawing.Size(136, 104)
        Me.gbxDateFormat.TabIndex = 3
        Me.gbxDateFormat.TabStop = False
        Me.gbxDateFormat.Text = "Date Format"
        '
        'lblReportDateFormat
        '
        Me.lblReportDateFormat.Location = New System.Drawing.Point(8, 56)
        Me.lblReportDateFormat.Name = "lblReportDateFormat"
        Me.lblReportDateFormat.Size = New System.Drawing.Size(120, 16)
        Me.lblReportDateFormat.TabIndex = 17
        Me.lblReportDateFormat.Text = "Report"
        '
        'lblFormDateFormat
        '
        Me.lblFormDateFormat.Location = New System.Drawing.Point(8, 16)
        Me.lblFormDateFormat.Name = "lblFormDateFormat"
        Me.lblFormDateFormat.Size = New System.Drawing.Size(120, 16)
        Me.lblFormDateFormat.TabIndex = 16
        Me.lblFormDateFormat.Text = "Form"
        '
        'rfbReportDateFormat
        '
        Me.rfbReportDateFormat.AllowEdit = False
        Me.rfbReportDateFormat.ForeColor = System.Drawing.Color.Blue
        Me.rfbReportDateFormat.Location = New System.Drawing.Point(8, 72)
        Me.rfbReportDateFormat.Name = "rfbReportDateFormat"
        Me.rfbReportDateFormat.Size = New System.Drawing.Size(121, 21)
        Me.rfbReportDateFormat.TabIndex = 1
        '
        'gbxGeneral
        '
        Me.gbxGeneral.Controls.Add(Me.chkShowNebulaURL)
        Me.gbxGeneral.Controls.Add(Me.chkShowToolTip)
        Me.gbxGeneral.Location = New System.Drawing.Point(464, 326)
        Me.gbxGeneral.Name = "gbxGeneral"
        Me.gbxGeneral.Size = New System.Drawing.Size(312, 86)
        Me.gbxGeneral.TabIndex = 7
        Me.gbxGeneral.TabStop = False
        Me.gbxGeneral.Text = "General"
        '
        'chkShowNebulaURL
        '
        Me.chkShowNebulaURL.Checked = True
        Me.chkShowNebulaURL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowNebulaURL.Location = New System.Drawing.Point(8, 52)
        Me.chkShowNebulaURL.Name = "chkShowNebulaURL"
        Me.chkShowNebulaURL.Size = New System.Drawing.Size(200, 17)
        Me.chkShowNebulaURL.TabIndex = 1
        Me.chkShowNebulaURL.Text = "Show Nebula URL at report"
        '
        'chkShowToolTip
        '
        Me.chkShowToolTip.Checked = True
        Me.chkShowToolTip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowToolTip.Location = New System.Drawing.Point(8, 21)
        Me.chkShowToolTip.Name = "chkShowToolTip"
        Me.chkShowToolTip.Size = New System.Drawing.Size(200, 17)
        Me.chkShowToolTip.TabIndex = 0
        Me.chkShowToolTip.Text = "Show Tool Tip"
        '
        'gbxReport
        '
        Me.gbxReport.Controls.Add(Me.infToSupportUnicode)
        Me.gbxReport.Controls.Add(Me.txtReportFontName)
        Me.gbxReport.Controls.Add(Me.lblReportFontName)
        Me.gbxReport.Location = New System.Drawing.Point(150, 492)
        Me.gbxReport.Name = "gbxReport"
        Me.gbxReport.Size = New System.Drawing.Size(306, 104)
        Me.gbxReport.TabIndex = 4
        Me.gbxReport.TabStop = False
        Me.gbxReport.Text = "Report"
        '
        'infToSupportUnicode
        '
        Me.infToSupportUnicode.Location = New System.Drawing.Point(8, 61)
        Me.infToSupportUnicode.Name = "infToSupportUnicode"
        Me.infToSupportUnicode.Size = New System.Drawing.Size(296, 16)
        Me.infToSupportUnicode.TabIndex = 64
        Me.infToSupportUnicode.Text = "Use font that support unicode to display unicode properly."
        '
        'txtReportFontName
        '
        Me.txtReportFontName.Location = New System.Drawing.Point(8, 32)
        Me.txtReportFontName.MaxLength = 100
        Me.txtReportFontName.Name = "txtReportFontName"
        Me.txtReportFontName.Size = New System.Drawing.Size(288, 20)
        Me.txtReportFontName.TabIndex = 0
        '
        'lblReportFontName
        '
        Me.lblReportFontName.Location = New System.Drawing.Point(8, 16)
        Me.lblReportFontName.Name = "lblReportFontName"
        Me.lblReportFontName.Size = New System.Drawing.Size(296, 16)
        Me.lblReportFontName.TabIndex = 61
        Me.lblReportFontName.Text = "Report Font Name (Blank for original)"
        '
        'gbxAddressFormat
        '
        Me.gbxAddressFormat.Controls.Add(Me.lblSpliter)
        Me.gbxAddressFormat.Controls.Add(Me.lblAddressFormat)
        Me.gbxAddressFormat.Controls.Add(Me.txtComma)
        Me.gbxAddressFormat.Controls.Add(Me.afbAddressFormat)
        Me.gbxAddressFormat.Location = New System.Drawing.Point(464, 415)
        Me.gbxAddressFormat.Name = "gbxAddressFormat"
        Me.gbxAddressFormat.Size = New System.Drawing.Size(312, 71)
        Me.gbxAddressFormat.TabIndex = 8
        Me.gbxAddressFormat.TabStop = False
        Me.gbxAddressFormat.Text = "Address"
        '
        'lblSpliter
        '
        Me.lblSpliter.Location = New System.Drawing.Point(248, 16)
        Me.lblSpliter.Name = "lblSpliter"
        Me.lblSpliter.Size = New System.Drawing.Size(48, 16)
        Me.lblSpliter.TabIndex = 25
        Me.lblSpliter.Text = "Spliter"
        '
        'lblAddressFormat
        '
        Me.lblAddressFormat.Location = New System.Drawing.Point(8, 16)
        Me.lblAddressFormat.Name = "lblAddressFormat"
        Me.lblAddressFormat.Size = New System.Drawing.Size(232, 16)
        Me.lblAddressFormat.TabIndex = 24
        Me.lblAddressFormat.Text = "Format"
        '
        'txtComma
        '
        Me.txtComma.Location = New System.Drawing.Point(248, 32)
        Me.txtComma.MaxLength = 50
        Me.txtComma.Name = "txtComma"
        Me.txtComma.Size = New System.Drawing.Size(48, 20)
        Me.txtComma.TabIndex = 1
        '
        'afbAddressFormat
        '
        Me.afbAddressFormat.AllowEdit = False
        Me.afbAddressFormat.ForeColor = System.Drawing.Color.Blue
        Me.afbAddressFormat.Location = New System.Drawing.Point(8, 32)
        Me.afbAddressFormat.Name = "afbAddressFormat"
        Me.afbAddressFormat.Size = New System.Drawing.Size(232, 21)
        Me.afbAddressFormat.TabIndex = 0
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(469, 572)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(88, 16)
        Me.lnkTutorial.TabIndex = 12
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 601)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.gbxAddressFormat)
        Me.Controls.Add(Me.gbxReport)
        Me.Controls.Add(Me.gbxGeneral)
        Me.Controls.Add(Me.gbxDateFormat)
        Me.Controls.Add(Me.gbxMeasurement)
        Me.Controls.Add(Me.gbxStockInOutSetting)
        Me.Controls.Add(Me.gbxDataSetting)
        Me.Controls.Add(Me.gbxAmountInSentence)
        Me.Controls.Add(Me.infRestartToTakeEffect)
        Me.Controls.Add(Me.gbxProductPriceSetting)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbxDecimalPlaces)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.Name = "frmOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Option"
        Me.gbxDecimalPlaces.ResumeLayout(False)
        CType(Me.nudExchangeRateDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPercentDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUnitCostDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUnitPriceDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSmallerUnitDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCurrencyDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudProductQuantityDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaterialQuantityDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQuantityDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxProductPriceSetting.ResumeLayout(False)
        Me.gbxProductPriceSetting.PerformLayout()
        CType(Me.nudChargeStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTaxStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGSTStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscountStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCharge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAmountInSentence.ResumeLayout(False)
        Me.gbxAmountInSentence.PerformLayout()
        Me.gbxSmallerUnitName.ResumeLayout(False)
        Me.gbxCurrencyName.ResumeLayout(False)
        Me.gbxDataSetting.ResumeLayout(False)
        Me.gbxStockInOutSetting.ResumeLayout(False)
        Me.gbxMeasurement.ResumeLayout(False)
        Me.gbxDateFormat.ResumeLayout(False)
        Me.gbxGeneral.ResumeLayout(False)
        Me.gbxReport.ResumeLayout(False)
        Me.gbxReport.PerformLayout()
        Me.gbxAddressFormat.ResumeLayout(False)
        Me.gbxAddressFormat.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
