<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItem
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
    Friend WithEvents btnExit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItem))
        Me.btnExit = New System.Windows.Forms.Button
        Me.grdItem = New BusinessSuite2.ItemGrid
        Me.btnLoadImage = New System.Windows.Forms.Button
        Me.btnClearImage = New System.Windows.Forms.Button
        Me.lblItemPhoto = New System.Windows.Forms.Label
        Me.picItemPhoto = New System.Windows.Forms.PictureBox
        Me.lblItemFeature = New System.Windows.Forms.Label
        Me.txtItemFeature = New System.Windows.Forms.TextBox
        Me.lblItemSpecification = New System.Windows.Forms.Label
        Me.txtItemSpecification = New System.Windows.Forms.TextBox
        Me.txtItemBarCode = New System.Windows.Forms.TextBox
        Me.lblItemBarCode = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.lblItemCode = New System.Windows.Forms.Label
        Me.chkIntangibleItem = New System.Windows.Forms.CheckBox
        Me.fcbUnitSign = New BusinessSuite2.FieldComboBox
        Me.fcbCategoryName = New BusinessSuite2.FieldComboBox
        Me.btnEditUnit = New System.Windows.Forms.Button
        Me.dcbItemNo = New BusinessSuite2.DistinctComboBox
        Me.dcbItemName = New BusinessSuite2.DistinctComboBox
        Me.btnEditCategoryName = New System.Windows.Forms.Button
        Me.chkDisconItem = New System.Windows.Forms.CheckBox
        Me.lblItemNote = New System.Windows.Forms.Label
        Me.lblItemNo = New System.Windows.Forms.Label
        Me.lblItemName = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblUnitSign = New System.Windows.Forms.Label
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.txtItemNote = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 19
        Me.btnExit.Text = "E&xit"
        '
        'grdItem
        '
        Me.grdItem.DataMember = ""
        Me.grdItem.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdItem.Location = New System.Drawing.Point(8, 8)
        Me.grdItem.Name = "grdItem"
        Me.grdItem.ReadOnly = True
        Me.grdItem.ShowColumn = BusinessSuite2.ItemGrid.eGridStyle.FullList_Auto
        Me.grdItem.Size = New System.Drawing.Size(992, 344)
        Me.grdItem.SortBy = BusinessSuite2.ItemGrid.eSortOrder.ItemID
        Me.grdItem.TabIndex = 14
        Me.grdItem.TabStop = False
        '
        'btnLoadImage
        '
        Me.btnLoadImage.Location = New System.Drawing.Point(512, 592)
        Me.btnLoadImage.Name = "btnLoadImage"
        Me.btnLoadImage.Size = New System.Drawing.Size(80, 24)
        Me.btnLoadImage.TabIndex = 14
        Me.btnLoadImage.Text = "Load Image"
        '
        'btnClearImage
        '
        Me.btnClearImage.Location = New System.Drawing.Point(600, 592)
        Me.btnClearImage.Name = "btnClearImage"
        Me.btnClearImage.Size = New System.Drawing.Size(80, 24)
        Me.btnClearImage.TabIndex = 15
        Me.btnClearImage.Text = "Clear Image"
        '
        'lblItemPhoto
        '
        Me.lblItemPhoto.Location = New System.Drawing.Point(720, 360)
        Me.lblItemPhoto.Name = "lblItemPhoto"
        Me.lblItemPhoto.Size = New System.Drawing.Size(272, 16)
        Me.lblItemPhoto.TabIndex = 226
        Me.lblItemPhoto.Text = "Item Photo"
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
        Me.picItemPhoto.TabIndex = 225
        Me.picItemPhoto.TabStop = False
        '
        'lblItemFeature
        '
        Me.lblItemFeature.Location = New System.Drawing.Point(360, 360)
        Me.lblItemFeature.Name = "lblItemFeature"
        Me.lblItemFeature.Size = New System.Drawing.Size(352, 16)
        Me.lblItemFeature.TabIndex = 223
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
        Me.txtItemFeature.TabIndex = 10
        '
        'lblItemSpecification
        '
        Me.lblItemSpecification.Location = New System.Drawing.Point(360, 432)
        Me.lblItemSpecification.Name = "lblItemSpecification"
        Me.lblItemSpecification.Size = New System.Drawing.Size(352, 16)
        Me.lblItemSpecification.TabIndex = 221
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
        Me.txtItemSpecification.TabIndex = 11
        '
        'txtItemBarCode
        '
        Me.txtItemBarCode.Location = New System.Drawing.Point(120, 376)
        Me.txtItemBarCode.MaxLength = 50
        Me.txtItemBarCode.Name = "txtItemBarCode"
        Me.txtItemBarCode.Size = New System.Drawing.Size(232, 20)
        Me.txtItemBarCode.TabIndex = 1
        Me.txtItemBarCode.Visible = False
        '
        'lblItemBarCode
        '
        Me.lblItemBarCode.Location = New System.Drawing.Point(120, 360)
        Me.lblItemBarCode.Name = "lblItemBarCode"
        Me.lblItemBarCode.Size = New System.Drawing.Size(104, 16)
        Me.lblItemBarCode.TabIndex = 220
        Me.lblItemBarCode.Text = "Item Bar Code"
        Me.lblItemBarCode.Visible = False
        '
        'txtItemCode
        '
        Me.txtItemCode.Location = New System.Drawing.Point(8, 376)
        Me.txtItemCode.MaxLength = 15
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(104, 20)
        Me.txtItemCode.TabIndex = 0
        '
        'lblItemCode
        '
        Me.lblItemCode.Location = New System.Drawing.Point(8, 360)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(104, 16)
        Me.lblItemCode.TabIndex = 218
        Me.lblItemCode.Text = "Item Code"
        '
        'chkIntangibleItem
        '
        Me.chkIntangibleItem.Location = New System.Drawing.Point(8, 584)
        Me.chkIntangibleItem.Name = "chkIntangibleItem"
        Me.chkIntangibleItem.Size = New System.Drawing.Size(104, 17)
        Me.chkIntangibleItem.TabIndex = 8
        Me.chkIntangibleItem.TabStop = False
        Me.chkIntangibleItem.Text = "Intangible"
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
        'btnEditUnit
        '
        Me.btnEditUnit.Location = New System.Drawing.Point(112, 536)
        Me.btnEditUnit.Name = "btnEditUnit"
        Me.btnEditUnit.Size = New System.Drawing.Size(40, 23)
        Me.btnEditUnit.TabIndex = 7
        Me.btnEditUnit.TabStop = False
        Me.btnEditUnit.Text = "Edit..."
        '
        'dcbItemNo
        '
        Me.dcbItemNo.AllowEdit = True
        Me.dcbItemNo.BackColor = System.Drawing.Color.LightYellow
        Me.dcbItemNo.DisplayMember = "ItemNo"
        Me.dcbItemNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbItemNo.Items.AddRange(New Object() {"", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Paper filler", "Pentium 520", "Pentium 530", "Pentium 560", "Sempron 2200+", "Sempron 32bit 2600+", "", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Paper filler", "Pentium 520", "Pentium 530", "Pentium 560", "Sempron 2200+", "Sempron 32bit 2600+", "17"" 713N", "19"" 913V", "256MB PC3200", "40GB Caviar 400BB", "512MB PC3200", "52x32x52 CDRW", "52x32x52x16 Combo", "60GB Caviar 600BB", "80GB Caviar 600BB", "Athlon 64 3000+", "Athlon 64 3200+", "Athlon 64 3500+", "Celeron 2.4D", "Celeron 2000MHz", "Celeron D 2530AMHz", "D865GBF", "D865GVHZL", "D865PERL", "D915GAVL", "D915PCY", "MS-6580PE", "MS6788 i865PENEO2", "MS-6788NEO2-V", "MS7030 PLT K8N", "MS7095 P4MAM2", "MS7142V VIA K8M88", "Paper filler", "Pentium 520", "Pentium 530", "Pentium 560", "Sempron 2200+", "Sempron 32bit 2600+"})
        Me.dcbItemNo.Location = New System.Drawing.Point(8, 496)
        Me.dcbItemNo.Mandatory = True
        Me.dcbItemNo.MaxLength = 50
        Me.dcbItemNo.Name = "dcbItemNo"
        Me.dcbItemNo.Size = New System.Drawing.Size(344, 21)
        Me.dcbItemNo.TabIndex = 5
        Me.dcbItemNo.ValueMember = "ItemNo"
        '
        'dcbItemName
        '
        Me.dcbItemName.AllowEdit = True
        Me.dcbItemName.BackColor = System.Drawing.Color.LightYellow
        Me.dcbItemName.DisplayMember = "ItemName"
        Me.dcbItemName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbItemName.Items.AddRange(New Object() {"", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbItemName.Location = New System.Drawing.Point(8, 456)
        Me.dcbItemName.Mandatory = True
        Me.dcbItemName.MaxLength = 50
        Me.dcbItemName.Name = "dcbItemName"
        Me.dcbItemName.Size = New System.Drawing.Size(344, 21)
        Me.dcbItemName.TabIndex = 4
        Me.dcbItemName.ValueMember = "ItemName"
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
        'chkDisconItem
        '
        Me.chkDisconItem.Location = New System.Drawing.Point(112, 584)
        Me.chkDisconItem.Name = "chkDisconItem"
        Me.chkDisconItem.Size = New System.Drawing.Size(104, 17)
        Me.chkDisconItem.TabIndex = 9
        Me.chkDisconItem.TabStop = False
        Me.chkDisconItem.Text = "Discontinued"
        '
        'lblItemNote
        '
        Me.lblItemNote.Location = New System.Drawing.Point(360, 504)
        Me.lblItemNote.Name = "lblItemNote"
        Me.lblItemNote.Size = New System.Drawing.Size(352, 16)
        Me.lblItemNote.TabIndex = 199
        Me.lblItemNote.Text = "Note"
        '
        'lblItemNo
        '
        Me.lblItemNo.Location = New System.Drawing.Point(8, 480)
        Me.lblItemNo.Name = "lblItemNo"
        Me.lblItemNo.Size = New System.Drawing.Size(344, 16)
        Me.lblItemNo.TabIndex = 197
        Me.lblItemNo.Text = "Item No"
        '
        'lblItemName
        '
        Me.lblItemName.Location = New System.Drawing.Point(8, 440)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(344, 16)
        Me.lblItemName.TabIndex = 196
        Me.lblItemName.Text = "Item Name"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 592)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 16
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 17
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 592)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 18
        Me.btnDelete.Text = "&Delete"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(432, 592)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = "Nex&t"
        '
        'lblUnitSign
        '
        Me.lblUnitSign.Location = New System.Drawing.Point(8, 520)
        Me.lblUnitSign.Name = "lblUnitSign"
        Me.lblUnitSign.Size = New System.Drawing.Size(104, 16)
        Me.lblUnitSign.TabIndex = 211
        Me.lblUnitSign.Text = "Unit"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 400)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(216, 16)
        Me.lblCategoryName.TabIndex = 207
        Me.lblCategoryName.Text = "Category"
        '
        'txtItemNote
        '
        Me.txtItemNote.Location = New System.Drawing.Point(360, 520)
        Me.txtItemNote.MaxLength = 1000
        Me.txtItemNote.Multiline = True
        Me.txtItemNote.Name = "txtItemNote"
        Me.txtItemNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemNote.Size = New System.Drawing.Size(352, 64)
        Me.txtItemNote.TabIndex = 12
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
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(360, 600)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 20
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmItem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnLoadImage)
        Me.Controls.Add(Me.btnClearImage)
        Me.Controls.Add(Me.lblItemPhoto)
        Me.Controls.Add(Me.picItemPhoto)
        Me.Controls.Add(Me.lblItemFeature)
        Me.Controls.Add(Me.txtItemFeature)
        Me.Controls.Add(Me.txtItemSpecification)
        Me.Controls.Add(Me.txtItemBarCode)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.txtItemNote)
        Me.Controls.Add(Me.lblItemSpecification)
        Me.Controls.Add(Me.lblItemBarCode)
        Me.Controls.Add(Me.lblItemCode)
        Me.Controls.Add(Me.chkIntangibleItem)
        Me.Controls.Add(Me.fcbUnitSign)
        Me.Controls.Add(Me.fcbCategoryName)
        Me.Controls.Add(Me.btnEditUnit)
        Me.Controls.Add(Me.dcbItemNo)
        Me.Controls.Add(Me.dcbItemName)
        Me.Controls.Add(Me.btnEditCategoryName)
        Me.Controls.Add(Me.chkDisconItem)
        Me.Controls.Add(Me.lblItemNote)
        Me.Controls.Add(Me.lblItemNo)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblUnitSign)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.grdItem)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Editor"
        CType(Me.grdItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdItem As BusinessSuite2.ItemGrid
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents lblItemPhoto As System.Windows.Forms.Label
    Friend WithEvents picItemPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblItemFeature As System.Windows.Forms.Label
    Friend WithEvents txtItemFeature As System.Windows.Forms.TextBox
    Friend WithEvents lblItemSpecification As System.Windows.Forms.Label
    Friend WithEvents txtItemSpecification As System.Windows.Forms.TextBox
    Friend WithEvents txtItemBarCode As System.Windows.Forms.TextBox
    Friend WithEvents lblItemBarCode As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents chkIntangibleItem As System.Windows.Forms.CheckBox
    Friend WithEvents fcbUnitSign As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnEditUnit As System.Windows.Forms.Button
    Friend WithEvents dcbItemNo As BusinessSuite2.DistinctComboBox
    Friend WithEvents dcbItemName As BusinessSuite2.DistinctComboBox
    Friend WithEvents btnEditCategoryName As System.Windows.Forms.Button
    Friend WithEvents chkDisconItem As System.Windows.Forms.CheckBox
    Friend WithEvents lblItemNote As System.Windows.Forms.Label
    Friend WithEvents lblItemNo As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblUnitSign As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents txtItemNote As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

End Class
