Partial Class frmMaterialQuery
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents colMaterialID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialNote As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents bclDisconMaterial As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents colLeadTime As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colSupplierID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents colMaterialUnit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents grdMaterial As MaterialGrid
    Friend WithEvents dcbMaterialName As DistinctComboBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents fcbCategoryWithMaterial As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblMaterialNote As System.Windows.Forms.Label
    Friend WithEvents txtMaterialNote As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblMaterialName As System.Windows.Forms.Label
    Friend WithEvents chkDisconMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents picItemPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblItemFeature As System.Windows.Forms.Label
    Friend WithEvents txtItemFeature As System.Windows.Forms.TextBox
    Friend WithEvents txtItemSpecification As System.Windows.Forms.TextBox
    Friend WithEvents lblItemSpecification As System.Windows.Forms.Label
    Friend WithEvents lblMaterialPhoto As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterialQuery))
        Me.grdMaterial = New BusinessSuite2.MaterialGrid()
        Me.colMaterialID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colMaterialName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colMaterialNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colMaterialNote = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colLeadTime = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.colMaterialUnit = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.bclDisconMaterial = New System.Windows.Forms.DataGridBoolColumn()
        Me.colSupplierID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.chkDisconMaterial = New System.Windows.Forms.CheckBox()
        Me.lblMaterialName = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.dcbMaterialName = New BusinessSuite2.DistinctComboBox()
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label()
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.lblMaterialNote = New System.Windows.Forms.Label()
        Me.txtMaterialNote = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picItemPhoto = New System.Windows.Forms.PictureBox()
        Me.lblItemFeature = New System.Windows.Forms.Label()
        Me.txtItemFeature = New System.Windows.Forms.TextBox()
        Me.txtItemSpecification = New System.Windows.Forms.TextBox()
        Me.lblItemSpecification = New System.Windows.Forms.Label()
        Me.lblMaterialPhoto = New System.Windows.Forms.Label()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMaterial
        '
        Me.grdMaterial.CaptionText = "Material"
        Me.grdMaterial.DataMember = ""
        Me.grdMaterial.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterial.Location = New System.Drawing.Point(8, 8)
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.ReadOnly = True
        Me.grdMaterial.ShowColumn = BusinessSuite2.MaterialGrid.eGridStyle.FullList_Auto
        Me.grdMaterial.Size = New System.Drawing.Size(992, 400)
        Me.grdMaterial.SortBy = BusinessSuite2.MaterialGrid.eSortOrder.ItemNameNo
        Me.grdMaterial.TabIndex = 0
        Me.grdMaterial.TabStop = False
        '
        'colMaterialID
        '
        Me.colMaterialID.Format = ""
        Me.colMaterialID.FormatInfo = Nothing
        Me.colMaterialID.Width = -1
        '
        'colMaterialName
        '
        Me.colMaterialName.Format = ""
        Me.colMaterialName.FormatInfo = Nothing
        Me.colMaterialName.Width = -1
        '
        'colMaterialNo
        '
        Me.colMaterialNo.Format = ""
        Me.colMaterialNo.FormatInfo = Nothing
        Me.colMaterialNo.Width = -1
        '
        'colMaterialNote
        '
        Me.colMaterialNote.Format = ""
        Me.colMaterialNote.FormatInfo = Nothing
        Me.colMaterialNote.Width = -1
        '
        'colLeadTime
        '
        Me.colLeadTime.Format = ""
        Me.colLeadTime.FormatInfo = Nothing
        Me.colLeadTime.Width = -1
        '
        'colMaterialUnit
        '
        Me.colMaterialUnit.Format = ""
        Me.colMaterialUnit.FormatInfo = Nothing
        Me.colMaterialUnit.Width = -1
        '
        'bclDisconMaterial
        '
        Me.bclDisconMaterial.Width = -1
        '
        'colSupplierID
        '
        Me.colSupplierID.Format = ""
        Me.colSupplierID.FormatInfo = Nothing
        Me.colSupplierID.Width = -1
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 432)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 0
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 416)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(312, 16)
        Me.lblCategoryName.TabIndex = 10
        Me.lblCategoryName.Text = "Category"
        '
        'chkDisconMaterial
        '
        Me.chkDisconMaterial.Location = New System.Drawing.Point(192, 512)
        Me.chkDisconMaterial.Name = "chkDisconMaterial"
        Me.chkDisconMaterial.Size = New System.Drawing.Size(120, 17)
        Me.chkDisconMaterial.TabIndex = 3
        Me.chkDisconMaterial.Text = "Discontinued"
        '
        'lblMaterialName
        '
        Me.lblMaterialName.Location = New System.Drawing.Point(8, 456)
        Me.lblMaterialName.Name = "lblMaterialName"
        Me.lblMaterialName.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialName.TabIndex = 1
        Me.lblMaterialName.Text = "Material Name"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "E&xit"
        '
        'dcbMaterialName
        '
        Me.dcbMaterialName.AllowEdit = False
        Me.dcbMaterialName.BackColor = System.Drawing.SystemColors.Window
        Me.dcbMaterialName.DisplayMember = "ItemName"
        Me.dcbMaterialName.ForeColor = System.Drawing.Color.Blue
        Me.dcbMaterialName.Items.AddRange(New Object() { _
            "", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "", "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", _
            "AMD Processor", "Filler", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbMaterialName.Location = New System.Drawing.Point(8, 472)
        Me.dcbMaterialName.Mandatory = False
        Me.dcbMaterialName.MaxLength = 50
        Me.dcbMaterialName.Name = "dcbMaterialName"
        Me.dcbMaterialName.Size = New System.Drawing.Size(312, 21)
        Me.dcbMaterialName.TabIndex = 1
        Me.dcbMaterialName.ValueMember = "ItemName"
        '
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(8, 496)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(168, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 171
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(8, 512)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 2
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 5
        Me.btnReset.Text = "&Reset"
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
        Me.cmnHelp.Visible = False
        '
        'lblMaterialNote
        '
        Me.lblMaterialNote.Location = New System.Drawing.Point(8, 536)
        Me.lblMaterialNote.Name = "lblMaterialNote"
        Me.lblMaterialNote.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialNote.TabIndex = 172
        Me.lblMaterialNote.Text = "Note"
        '
        'txtMaterialNote
        '
        Me.txtMaterialNote.Location = New System.Drawing.Point(8, 552)
        Me.txtMaterialNote.MaxLength = 1000
        Me.txtMaterialNote.Multiline = True
        Me.txtMaterialNote.Name = "txtMaterialNote"
        Me.txtMaterialNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMaterialNote.Size = New System.Drawing.Size(312, 64)
        Me.txtMaterialNote.TabIndex = 4
        '
        'picItemPhoto
        '
        Me.picItemPhoto.BackColor = System.Drawing.SystemColors.Window
        Me.picItemPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picItemPhoto.Image = CType(resources.GetObject("picItemPhoto.Image"), System.Drawing.Image)
        Me.picItemPhoto.Location = New System.Drawing.Point(800, 432)
        Me.picItemPhoto.Name = "picItemPhoto"
        Me.picItemPhoto.Size = New System.Drawing.Size(200, 150)
        Me.picItemPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picItemPhoto.TabIndex = 203
        Me.picItemPhoto.TabStop = False
        '
        'lblItemFeature
        '
        Me.lblItemFeature.Location = New System.Drawing.Point(328, 416)
        Me.lblItemFeature.Name = "lblItemFeature"
        Me.lblItemFeature.Size = New System.Drawing.Size(464, 16)
        Me.lblItemFeature.TabIndex = 202
        Me.lblItemFeature.Text = "Feature"
        '
        'txtItemFeature
        '
        Me.txtItemFeature.Location = New System.Drawing.Point(328, 432)
        Me.txtItemFeature.MaxLength = 1000
        Me.txtItemFeature.Multiline = True
        Me.txtItemFeature.Name = "txtItemFeature"
        Me.txtItemFeature.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemFeature.Size = New System.Drawing.Size(464, 64)
        Me.txtItemFeature.TabIndex = 199
        '
        'txtItemSpecification
        '
        Me.txtItemSpecification.Location = New System.Drawing.Point(328, 512)
        Me.txtItemSpecification.MaxLength = 1000
        Me.txtItemSpecification.Multiline = True
        Me.txtItemSpecification.Name = "txtItemSpecification"
        Me.txtItemSpecification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemSpecification.Size = New System.Drawing.Size(464, 104)
        Me.txtItemSpecification.TabIndex = 200
        '
        'lblItemSpecification
        '
        Me.lblItemSpecification.Location = New System.Drawing.Point(328, 496)
        Me.lblItemSpecification.Name = "lblItemSpecification"
        Me.lblItemSpecification.Size = New System.Drawing.Size(464, 16)
        Me.lblItemSpecification.TabIndex = 201
        Me.lblItemSpecification.Text = "Specification"
        '
        'lblMaterialPhoto
        '
        Me.lblMaterialPhoto.Location = New System.Drawing.Point(800, 416)
        Me.lblMaterialPhoto.Name = "lblMaterialPhoto"
        Me.lblMaterialPhoto.Size = New System.Drawing.Size(200, 16)
        Me.lblMaterialPhoto.TabIndex = 204
        Me.lblMaterialPhoto.Text = "Material Photo"
        '
        'frmMaterialQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblMaterialPhoto)
        Me.Controls.Add(Me.picItemPhoto)
        Me.Controls.Add(Me.lblItemFeature)
        Me.Controls.Add(Me.txtItemFeature)
        Me.Controls.Add(Me.txtItemSpecification)
        Me.Controls.Add(Me.lblItemSpecification)
        Me.Controls.Add(Me.lblMaterialNote)
        Me.Controls.Add(Me.txtMaterialNote)
        Me.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.dcbMaterialName)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.chkDisconMaterial)
        Me.Controls.Add(Me.lblMaterialName)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCategoryName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Query"
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picItemPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
