<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduct
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblProductNote As System.Windows.Forms.Label
    Friend WithEvents txtProductNote As System.Windows.Forms.TextBox
    Friend WithEvents lblProductNo As System.Windows.Forms.Label
    Friend WithEvents grdProduct As BusinessSuite2.ProductGrid
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents lblProduceTime As System.Windows.Forms.Label
    Friend WithEvents fcbCategoryName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnEditCategoryName As System.Windows.Forms.Button
    Friend WithEvents fcbUnitSign As BusinessSuite2.FieldComboBox
    Friend WithEvents btnEditUnit As System.Windows.Forms.Button
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconProduct As System.Windows.Forms.CheckBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents nudProduceTime As RalleTro.NumberUpDown
    Friend WithEvents lblUnitSign As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblProductBarCode As System.Windows.Forms.Label
    Friend WithEvents lblItemFeature As System.Windows.Forms.Label
    Friend WithEvents txtItemFeature As System.Windows.Forms.TextBox
    Friend WithEvents lblItemSpecification As System.Windows.Forms.Label
    Friend WithEvents txtItemSpecification As System.Windows.Forms.TextBox
    Friend WithEvents picItemPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents chkIntangibleItem As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkIsMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents lblProductPhoto As System.Windows.Forms.Label
    Friend WithEvents dcbProductNo As BusinessSuite2.DistinctComboBox
    Friend WithEvents dcbProductName As BusinessSuite2.DistinctComboBox
    Friend WithEvents lblProductCode As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents codItemBarCode As RalleTro.CodeBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduct))
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnCorrect = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.dcbProductNo = New BusinessSuite2.DistinctComboBox()
        Me.dcbProductName = New BusinessSuite2.DistinctComboBox()
        Me.btnEditCategoryName = New System.Windows.Forms.Button()
        Me.lblUnitSign = New System.Windows.Forms.Label()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.fcbCategoryName = New BusinessSuite2.FieldComboBox()
        Me.lblProduceTime = New System.Windows.Forms.Label()
        Me.lblProductNo = New System.Windows.Forms.Label()
        Me.txtProductNote = New System.Windows.Forms.TextBox()
        Me.chkDisconProduct = New System.Windows.Forms.CheckBox()
        Me.lblProductNote = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.grdProduct = New BusinessSuite2.ProductGrid()
        Me.fcbUnitSign = New BusinessSuite2.FieldComboBox()
        Me.btnEditUnit = New System.Windows.Forms.Button()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.nudProduceTime = New RalleTro.NumberUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIntangibleItem = New System.Windows.Forms.CheckBox()
        Me.lblProductBarCode = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.lblItemFeature = New System.Windows.Forms.Label()
        Me.txtItemFeature = New System.Windows.Forms.TextBox()
        Me.lblItemSpecification = New System.Windows.Forms.Label()
        Me.txtItemSpecification = New System.Windows.Forms.TextBox()
        Me.lblProductPhoto = New System.Windows.Forms.Label()
        Me.picItemPhoto = New System.Windows.Forms.PictureBox()
        Me.btnLoadImage = New System.Windows.Forms.Button()
        Me.btnClearImage = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.chkIsMaterial = New System.Windows.Forms.CheckBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel()
        Me.codItemBarCode = New RalleTro.CodeBox()
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudProduceTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 592)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 19
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 20
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 592)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 21
        Me.btnDelete.Text = "&Delete"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 22
        Me.btnExit.Text = "E&xit"
        '
        'dcbProductNo
        '
        Me.dcbProductNo.AllowEdit = True
        Me.dcbProductNo.BackColor = System.Drawing.Color.LightYellow
        Me.dcbProductNo.DisplayMember = "ItemNo"
        Me.dcbProductNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbProductNo.Items.AddRange(New Object() {"", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Budget PC 2000", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Pentium 520", "Pentium 530", "Pentium 560", "Performance PC 3600", "Sempron 2200+", "Sempron 32bit 2600+", "Standard PC 2800", "", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Budget PC 2000", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Pentium 520", "Pentium 530", "Pentium 560", "Performance PC 3600", "Sempron 2200+", "Sempron 32bit 2600+", "Standard PC 2800", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Budget PC 2000", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Pentium 520", "Pentium 530", "Pentium 560", "Performance PC 3600", "Sempron 2200+", "Sempron 32bit 2600+", "Standard PC 2800", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Budget PC 2000", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Pentium 520", "Pentium 530", "Pentium 560", "Performance PC 3600", "Sempron 2200+", "Sempron 32bit 2600+", "Standard PC 2800"})
        Me.dcbProductNo.Location = New System.Drawing.Point(8, 496)
        Me.dcbProductNo.Mandatory = True
        Me.dcbProductNo.MaxLength = 50
        Me.dcbProductNo.Name = "dcbProductNo"
        Me.dcbProductNo.Size = New System.Drawing.Size(344, 21)
        Me.dcbProductNo.TabIndex = 5
        Me.dcbProductNo.ValueMember = "ItemNo"
        '
        'dcbProductName
        '
        Me.dcbProductName.AllowEdit = True
        Me.dcbProductName.BackColor = System.Drawing.Color.LightYellow
        Me.dcbProductName.DisplayMember = "ItemName"
        Me.dcbProductName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbProductName.Items.AddRange(New Object() {"", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbProductName.Location = New System.Drawing.Point(8, 456)
        Me.dcbProductName.Mandatory = True
        Me.dcbProductName.MaxLength = 50
        Me.dcbProductName.Name = "dcbProductName"
        Me.dcbProductName.Size = New System.Drawing.Size(344, 21)
        Me.dcbProductName.TabIndex = 4
        Me.dcbProductName.ValueMember = "ItemName"
        '
        'btnEditCategoryName
        '
        Me.btnEditCategoryName.Location = New System.Drawing.Point(312, 416)
        Me.btnEditCategoryName.Name = "btnEditCategoryName"
        Me.btnEditCategoryName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCategoryName.TabIndex = 3
        Me.btnEditCategoryName.TabStop = False
        Me.btnEditCategoryName.Text = "Edit..."
        '
        'lblUnitSign
        '
        Me.lblUnitSign.Location = New System.Drawing.Point(8, 520)
        Me.lblUnitSign.Name = "lblUnitSign"
        Me.lblUnitSign.Size = New System.Drawing.Size(104, 14)
        Me.lblUnitSign.TabIndex = 15
        Me.lblUnitSign.Text = "Unit"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 400)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(304, 16)
        Me.lblCategoryName.TabIndex = 13
        Me.lblCategoryName.Text = "Category"
        '
        'fcbCategoryName
        '
        Me.fcbCategoryName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbCategoryName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryName.DisplayMember = "CategoryName"
        Me.fcbCategoryName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbCategoryName.Location = New System.Drawing.Point(8, 416)
        Me.fcbCategoryName.Mandatory = False
        Me.fcbCategoryName.MaxDropDownItems = 20
        Me.fcbCategoryName.MaxLength = 50
        Me.fcbCategoryName.Name = "fcbCategoryName"
        Me.fcbCategoryName.Size = New System.Drawing.Size(304, 21)
        Me.fcbCategoryName.TabIndex = 2
        Me.fcbCategoryName.ValueMember = "CategoryID"
        Me.fcbCategoryName.Word = Nothing
        '
        'lblProduceTime
        '
        Me.lblProduceTime.Location = New System.Drawing.Point(200, 520)
        Me.lblProduceTime.Name = "lblProduceTime"
        Me.lblProduceTime.Size = New System.Drawing.Size(104, 16)
        Me.lblProduceTime.TabIndex = 11
        Me.lblProduceTime.Text = "Produce Time"
        '
        'lblProductNo
        '
        Me.lblProductNo.Location = New System.Drawing.Point(8, 480)
        Me.lblProductNo.Name = "lblProductNo"
        Me.lblProductNo.Size = New System.Drawing.Size(344, 16)
        Me.lblProductNo.TabIndex = 8
        Me.lblProductNo.Text = "Product No"
        '
        'txtProductNote
        '
        Me.txtProductNote.Location = New System.Drawing.Point(360, 520)
        Me.txtProductNote.MaxLength = 1000
        Me.txtProductNote.Multiline = True
        Me.txtProductNote.Name = "txtProductNote"
        Me.txtProductNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductNote.Size = New System.Drawing.Size(352, 64)
        Me.txtProductNote.TabIndex = 14
        '
        'chkDisconProduct
        '
        Me.chkDisconProduct.Location = New System.Drawing.Point(200, 576)
        Me.chkDisconProduct.Name = "chkDisconProduct"
        Me.chkDisconProduct.Size = New System.Drawing.Size(96, 17)
        Me.chkDisconProduct.TabIndex = 11
        Me.chkDisconProduct.TabStop = False
        Me.chkDisconProduct.Text = "Discontinued"
        '
        'lblProductNote
        '
        Me.lblProductNote.Location = New System.Drawing.Point(360, 504)
        Me.lblProductNote.Name = "lblProductNote"
        Me.lblProductNote.Size = New System.Drawing.Size(352, 16)
        Me.lblProductNote.TabIndex = 2
        Me.lblProductNote.Text = "Note"
        '
        'lblProductName
        '
        Me.lblProductName.Location = New System.Drawing.Point(8, 440)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(344, 16)
        Me.lblProductName.TabIndex = 1
        Me.lblProductName.Text = "Product Name"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(352, 592)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 15
        Me.btnNext.Text = "Nex&t"
        '
        'grdProduct
        '
        Me.grdProduct.CaptionText = "Product"
        Me.grdProduct.DataMember = ""
        Me.grdProduct.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProduct.Location = New System.Drawing.Point(8, 8)
        Me.grdProduct.Name = "grdProduct"
        Me.grdProduct.ReadOnly = True
        Me.grdProduct.ShowColumn = BusinessSuite2.ProductGrid.eGridStyle.FullList_Auto
        Me.grdProduct.Size = New System.Drawing.Size(992, 344)
        Me.grdProduct.SortBy = BusinessSuite2.ProductGrid.eSortOrder.ProductID
        Me.grdProduct.TabIndex = 0
        Me.grdProduct.TabStop = False
        '
        'fcbUnitSign
        '
        Me.fcbUnitSign.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbUnitSign.BackColor = System.Drawing.SystemColors.Window
        Me.fcbUnitSign.DisplayMember = "UnitSign"
        Me.fcbUnitSign.ForeColor = System.Drawing.Color.Blue
        Me.fcbUnitSign.Location = New System.Drawing.Point(8, 536)
        Me.fcbUnitSign.Mandatory = False
        Me.fcbUnitSign.MaxDropDownItems = 20
        Me.fcbUnitSign.MaxLength = 10
        Me.fcbUnitSign.Name = "fcbUnitSign"
        Me.fcbUnitSign.Size = New System.Drawing.Size(104, 21)
        Me.fcbUnitSign.TabIndex = 6
        Me.fcbUnitSign.ValueMember = "UnitID"
        Me.fcbUnitSign.Word = Nothing
        '
        'btnEditUnit
        '
        Me.btnEditUnit.Location = New System.Drawing.Point(112, 536)
        Me.btnEditUnit.Name = "btnEditUnit"
        Me.btnEditUnit.Size = New System.Drawing.Size(40, 23)
        Me.btnEditUnit.TabIndex = 7
        Me.btnEditUnit.TabStop = False
        Me.btnEditUnit.Text = "Edit..."
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(264, 536)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(56, 16)
        Me.lblDays.TabIndex = 180
        Me.lblDays.Text = "days"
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
        'nudProduceTime
        '
        Me.nudProduceTime.AllowZero = True
        Me.nudProduceTime.BackColor = System.Drawing.SystemColors.Window
        Me.nudProduceTime.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nudProduceTime.Location = New System.Drawing.Point(200, 536)
        Me.nudProduceTime.Mandatory = False
        Me.nudProduceTime.Maximum = New Decimal(New Integer() {3650, 0, 0, 0})
        Me.nudProduceTime.Name = "nudProduceTime"
        Me.nudProduceTime.Size = New System.Drawing.Size(64, 20)
        Me.nudProduceTime.TabIndex = 8
        Me.nudProduceTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudProduceTime.ThousandsSeparator = True
        '
        'chkIntangibleItem
        '
        Me.chkIntangibleItem.Location = New System.Drawing.Point(8, 576)
        Me.chkIntangibleItem.Name = "chkIntangibleItem"
        Me.chkIntangibleItem.Size = New System.Drawing.Size(96, 17)
        Me.chkIntangibleItem.TabIndex = 9
        Me.chkIntangibleItem.TabStop = False
        Me.chkIntangibleItem.Text = "Intangible"
        '
        'lblProductBarCode
        '
        Me.lblProductBarCode.Location = New System.Drawing.Point(120, 360)
        Me.lblProductBarCode.Name = "lblProductBarCode"
        Me.lblProductBarCode.Size = New System.Drawing.Size(104, 16)
        Me.lblProductBarCode.TabIndex = 189
        Me.lblProductBarCode.Text = "Product Bar Code"
        '
        'txtItemCode
        '
        Me.txtItemCode.Location = New System.Drawing.Point(8, 376)
        Me.txtItemCode.MaxLength = 15
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(104, 20)
        Me.txtItemCode.TabIndex = 0
        '
        'lblProductCode
        '
        Me.lblProductCode.Location = New System.Drawing.Point(8, 360)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(104, 16)
        Me.lblProductCode.TabIndex = 187
        Me.lblProductCode.Text = "Product Code"
        '
        'lblItemFeature
        '
        Me.lblItemFeature.Location = New System.Drawing.Point(360, 360)
        Me.lblItemFeature.Name = "lblItemFeature"
        Me.lblItemFeature.Size = New System.Drawing.Size(352, 16)
        Me.lblItemFeature.TabIndex = 192
        Me.lblItemFeature.Text = "Feature"
        '
        'txtItemFeature
        '
        Me.txtItemFeature.Location = New System.Drawing.Point(360, 376)
        Me.txtItemFeature.MaxLength = 1000
        Me.txtItemFeature.Multiline = True
        Me.txtItemFeature.Name = "txtItemFeature"
        Me.txtItemFeature.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemFeature.Size = New System.Drawing.Size(352, 56)
        Me.txtItemFeature.TabIndex = 12
        '
        'lblItemSpecification
        '
        Me.lblItemSpecification.Location = New System.Drawing.Point(360, 432)
        Me.lblItemSpecification.Name = "lblItemSpecification"
        Me.lblItemSpecification.Size = New System.Drawing.Size(352, 16)
        Me.lblItemSpecification.TabIndex = 190
        Me.lblItemSpecification.Text = "Specification"
        '
        'txtItemSpecification
        '
        Me.txtItemSpecification.Location = New System.Drawing.Point(360, 448)
        Me.txtItemSpecification.MaxLength = 1000
        Me.txtItemSpecification.Multiline = True
        Me.txtItemSpecification.Name = "txtItemSpecification"
        Me.txtItemSpecification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemSpecification.Size = New System.Drawing.Size(352, 56)
        Me.txtItemSpecification.TabIndex = 13
        '
        'lblProductPhoto
        '
        Me.lblProductPhoto.Location = New System.Drawing.Point(720, 360)
        Me.lblProductPhoto.Name = "lblProductPhoto"
        Me.lblProductPhoto.Size = New System.Drawing.Size(280, 16)
        Me.lblProductPhoto.TabIndex = 15
        Me.lblProductPhoto.Text = "Product Photo"
        '
        'picItemPhoto
        '
        Me.picItemPhoto.BackColor = System.Drawing.SystemColors.Window
        Me.picItemPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picItemPhoto.Image = CType(resources.GetObject("picItemPhoto.Image"), System.Drawing.Image)
        Me.picItemPhoto.Location = New System.Drawing.Point(720, 376)
        Me.picItemPhoto.Name = "picItemPhoto"
        Me.picItemPhoto.Size = New System.Drawing.Size(280, 210)
        Me.picItemPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picItemPhoto.TabIndex = 194
        Me.picItemPhoto.TabStop = False
        '
        'btnLoadImage
        '
        Me.btnLoadImage.Location = New System.Drawing.Point(512, 592)
        Me.btnLoadImage.Name = "btnLoadImage"
        Me.btnLoadImage.Size = New System.Drawing.Size(80, 24)
        Me.btnLoadImage.TabIndex = 17
        Me.btnLoadImage.Text = "Load Image"
        '
        'btnClearImage
        '
        Me.btnClearImage.Location = New System.Drawing.Point(600, 592)
        Me.btnClearImage.Name = "btnClearImage"
        Me.btnClearImage.Size = New System.Drawing.Size(80, 24)
        Me.btnClearImage.TabIndex = 18
        Me.btnClearImage.Text = "Clear Image"
        '
        'chkIsMaterial
        '
        Me.chkIsMaterial.Location = New System.Drawing.Point(104, 576)
        Me.chkIsMaterial.Name = "chkIsMaterial"
        Me.chkIsMaterial.Size = New System.Drawing.Size(96, 17)
        Me.chkIsMaterial.TabIndex = 10
        Me.chkIsMaterial.TabStop = False
        Me.chkIsMaterial.Text = "Is Material"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(432, 592)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(72, 24)
        Me.btnImport.TabIndex = 16
        Me.btnImport.Text = "&Import"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(280, 600)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 23
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'codItemBarCode
        '
        Me.codItemBarCode.BoxType = RalleTro.CodeBox.eBoxType.BarCode
        Me.codItemBarCode.Location = New System.Drawing.Point(120, 376)
        Me.codItemBarCode.MaxLength = 50
        Me.codItemBarCode.Name = "codItemBarCode"
        Me.codItemBarCode.Size = New System.Drawing.Size(232, 20)
        Me.codItemBarCode.TabIndex = 1
        '
        'frmProduct
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.codItemBarCode)
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.chkIsMaterial)
        Me.Controls.Add(Me.btnLoadImage)
        Me.Controls.Add(Me.btnClearImage)
        Me.Controls.Add(Me.lblProductPhoto)
        Me.Controls.Add(Me.picItemPhoto)
        Me.Controls.Add(Me.lblItemFeature)
        Me.Controls.Add(Me.txtItemFeature)
        Me.Controls.Add(Me.txtItemSpecification)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.txtProductNote)
        Me.Controls.Add(Me.lblItemSpecification)
        Me.Controls.Add(Me.lblProductBarCode)
        Me.Controls.Add(Me.lblProductCode)
        Me.Controls.Add(Me.chkIntangibleItem)
        Me.Controls.Add(Me.nudProduceTime)
        Me.Controls.Add(Me.fcbCategoryName)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.fcbUnitSign)
        Me.Controls.Add(Me.btnEditUnit)
        Me.Controls.Add(Me.grdProduct)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.dcbProductNo)
        Me.Controls.Add(Me.dcbProductName)
        Me.Controls.Add(Me.btnEditCategoryName)
        Me.Controls.Add(Me.lblUnitSign)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblProduceTime)
        Me.Controls.Add(Me.lblProductNo)
        Me.Controls.Add(Me.chkDisconProduct)
        Me.Controls.Add(Me.lblProductNote)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.btnNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Editor"
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudProduceTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
