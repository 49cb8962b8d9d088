<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductStore
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents txtProductStoreNote As System.Windows.Forms.TextBox
    Public WithEvents dteProductStoreDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblProductStoreDate As System.Windows.Forms.Label
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents numProductStock As RalleTro.NumberBox
    Public WithEvents lblProductStock As System.Windows.Forms.Label
    Public WithEvents lblProductStoreNote As System.Windows.Forms.Label
    Public WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents grdProductStore As ProductStoreGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlProductNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Public WithEvents lblProductIn As System.Windows.Forms.Label
    Friend WithEvents numProductIn As RalleTro.NumberBox
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents lblProductOut As System.Windows.Forms.Label
    Friend WithEvents numProductOut As RalleTro.NumberBox
    Friend WithEvents chkLockReferenceNo As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCategoryWithProduct As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconProduct As System.Windows.Forms.CheckBox
    Public WithEvents lblCategoryName As System.Windows.Forms.Label
    Public WithEvents lblProductStoreReference As System.Windows.Forms.Label
    Public WithEvents txtProductStoreReference As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents grdProduct As ProductGrid
    Public WithEvents txtSearchProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents gbxProduct As System.Windows.Forms.GroupBox
    Friend WithEvents gbxProductStore As System.Windows.Forms.GroupBox
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblSearchProductNameNo = New System.Windows.Forms.Label
        Me.txtSearchProductNameNo = New System.Windows.Forms.TextBox
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.txtProductStoreNote = New System.Windows.Forms.TextBox
        Me.lblProductStoreDate = New System.Windows.Forms.Label
        Me.dteProductStoreDate = New System.Windows.Forms.DateTimePicker
        Me.txtProductStoreReference = New System.Windows.Forms.TextBox
        Me.lblProductStoreReference = New System.Windows.Forms.Label
        Me.lblProductIn = New System.Windows.Forms.Label
        Me.numProductIn = New RalleTro.NumberBox
        Me.lblProductStock = New System.Windows.Forms.Label
        Me.numProductStock = New RalleTro.NumberBox
        Me.lblProductStoreNote = New System.Windows.Forms.Label
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlProductNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.chkDisconProduct = New System.Windows.Forms.CheckBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblProductOut = New System.Windows.Forms.Label
        Me.numProductOut = New RalleTro.NumberBox
        Me.chkLockReferenceNo = New System.Windows.Forms.CheckBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxProduct = New System.Windows.Forms.GroupBox
        Me.grdProduct = New ProductGrid
        Me.fcbCategoryWithProduct = New FieldComboBox
        Me.gbxProductStore = New System.Windows.Forms.GroupBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.grdProductStore = New ProductStoreGrid
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxProduct.SuspendLayout()
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxProductStore.SuspendLayout()
        CType(Me.grdProductStore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSearchProductNameNo
        '
        Me.lblSearchProductNameNo.Location = New System.Drawing.Point(8, 56)
        Me.lblSearchProductNameNo.Name = "lblSearchProductNameNo"
        Me.lblSearchProductNameNo.Size = New System.Drawing.Size(192, 16)
        Me.lblSearchProductNameNo.Text = "Search Product"
        '
        'txtSearchProductNameNo
        '
        Me.txtSearchProductNameNo.Location = New System.Drawing.Point(8, 72)
        Me.txtSearchProductNameNo.Name = "txtSearchProductNameNo"
        Me.txtSearchProductNameNo.Size = New System.Drawing.Size(280, 20)
        Me.txtSearchProductNameNo.TabIndex = 2
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 16)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(232, 16)
        Me.lblCategoryName.Text = "Category"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 236)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 14
        Me.btnCorrect.Text = "&Correct"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(326, 236)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 16
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 236)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 15
        Me.btnDelete.Text = "&Delete"
        '
        'txtProductStoreNote
        '
        Me.txtProductStoreNote.Location = New System.Drawing.Point(8, 152)
        Me.txtProductStoreNote.MaxLength = 0
        Me.txtProductStoreNote.Multiline = True
        Me.txtProductStoreNote.Name = "txtProductStoreNote"
        Me.txtProductStoreNote.Size = New System.Drawing.Size(390, 78)
        Me.txtProductStoreNote.TabIndex = 11
        '
        'lblProductStoreDate
        '
        Me.lblProductStoreDate.Location = New System.Drawing.Point(8, 16)
        Me.lblProductStoreDate.Name = "lblProductStoreDate"
        Me.lblProductStoreDate.Size = New System.Drawing.Size(96, 16)
        Me.lblProductStoreDate.Text = "Store Date"
        '
        'dteProductStoreDate
        '
        Me.dteProductStoreDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteProductStoreDate.Location = New System.Drawing.Point(8, 32)
        Me.dteProductStoreDate.Name = "dteProductStoreDate"
        Me.dteProductStoreDate.Size = New System.Drawing.Size(96, 20)
        Me.dteProductStoreDate.TabIndex = 5
        '
        'txtProductStoreReference
        '
        Me.txtProductStoreReference.Location = New System.Drawing.Point(112, 32)
        Me.txtProductStoreReference.MaxLength = 50
        Me.txtProductStoreReference.Name = "txtProductStoreReference"
        Me.txtProductStoreReference.Size = New System.Drawing.Size(286, 20)
        Me.txtProductStoreReference.TabIndex = 6
        '
        'lblProductStoreReference
        '
        Me.lblProductStoreReference.Location = New System.Drawing.Point(112, 16)
        Me.lblProductStoreReference.Name = "lblProductStoreReference"
        Me.lblProductStoreReference.Size = New System.Drawing.Size(208, 16)
        Me.lblProductStoreReference.Text = "Reference No"
        '
        'lblProductIn
        '
        Me.lblProductIn.Location = New System.Drawing.Point(8, 96)
        Me.lblProductIn.Name = "lblProductIn"
        Me.lblProductIn.Size = New System.Drawing.Size(96, 13)
        Me.lblProductIn.Text = "Product In"
        '
        'numProductIn
        '
        Me.numProductIn.AllowZero = True
        Me.numProductIn.BackColor = System.Drawing.Color.LightYellow
        Me.numProductIn.Location = New System.Drawing.Point(8, 112)
        Me.numProductIn.Mandatory = True
        Me.numProductIn.MaxLength = 21
        Me.numProductIn.Name = "numProductIn"
        Me.numProductIn.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numProductIn.Size = New System.Drawing.Size(190, 20)
        Me.numProductIn.TabIndex = 8
        Me.numProductIn.Text = "0"
        Me.numProductIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblProductStock
        '
        Me.lblProductStock.Location = New System.Drawing.Point(8, 56)
        Me.lblProductStock.Name = "lblProductStock"
        Me.lblProductStock.Size = New System.Drawing.Size(152, 16)
        Me.lblProductStock.Text = "Stock"
        '
        'numProductStock
        '
        Me.numProductStock.AllowZero = True
        Me.numProductStock.Location = New System.Drawing.Point(8, 72)
        Me.numProductStock.Mandatory = False
        Me.numProductStock.Name = "numProductStock"
        Me.numProductStock.ReadOnly = True
        Me.numProductStock.Size = New System.Drawing.Size(190, 20)
        Me.numProductStock.TabIndex = 7
        Me.numProductStock.TabStop = False
        Me.numProductStock.Text = "0"
        Me.numProductStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblProductStoreNote
        '
        Me.lblProductStoreNote.Location = New System.Drawing.Point(8, 136)
        Me.lblProductStoreNote.Name = "lblProductStoreNote"
        Me.lblProductStoreNote.Size = New System.Drawing.Size(312, 16)
        Me.lblProductStoreNote.Text = "Note"
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlProductNameNo, Me.pnlUnit})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.Text = "Info"
        Me.pnlProductNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlProductNameNo.Name = "pnlProductNameNo"
        Me.pnlUnit.Name = "pnlUnit"
        Me.pnlUnit.Width = 160
        '
        'chkDisconProduct
        '
        Me.chkDisconProduct.Location = New System.Drawing.Point(294, 72)
        Me.chkDisconProduct.Name = "chkDisconProduct"
        Me.chkDisconProduct.Size = New System.Drawing.Size(104, 17)
        Me.chkDisconProduct.TabIndex = 3
        Me.chkDisconProduct.Text = "Discontinued"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 236)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Text = "&Add"
        '
        'lblProductOut
        '
        Me.lblProductOut.Location = New System.Drawing.Point(206, 96)
        Me.lblProductOut.Name = "lblProductOut"
        Me.lblProductOut.Size = New System.Drawing.Size(96, 13)
        Me.lblProductOut.Text = "Product Out"
        '
        'numProductOut
        '
        Me.numProductOut.AllowZero = True
        Me.numProductOut.BackColor = System.Drawing.Color.LightYellow
        Me.numProductOut.Location = New System.Drawing.Point(208, 112)
        Me.numProductOut.Mandatory = True
        Me.numProductOut.MaxLength = 21
        Me.numProductOut.Name = "numProductOut"
        Me.numProductOut.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numProductOut.Size = New System.Drawing.Size(190, 20)
        Me.numProductOut.TabIndex = 9
        Me.numProductOut.Text = "0"
        Me.numProductOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLockReferenceNo
        '
        Me.chkLockReferenceNo.Location = New System.Drawing.Point(208, 72)
        Me.chkLockReferenceNo.Name = "chkLockReferenceNo"
        Me.chkLockReferenceNo.Size = New System.Drawing.Size(160, 17)
        Me.chkLockReferenceNo.TabIndex = 10
        Me.chkLockReferenceNo.Text = "Lock Reference No"
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        '
        'gbxProduct
        '
        Me.gbxProduct.Controls.Add(Me.grdProduct)
        Me.gbxProduct.Controls.Add(Me.lblCategoryName)
        Me.gbxProduct.Controls.Add(Me.fcbCategoryWithProduct)
        Me.gbxProduct.Controls.Add(Me.lblSearchProductNameNo)
        Me.gbxProduct.Controls.Add(Me.txtSearchProductNameNo)
        Me.gbxProduct.Controls.Add(Me.chkDisconProduct)
        Me.gbxProduct.Location = New System.Drawing.Point(594, 0)
        Me.gbxProduct.Name = "gbxProduct"
        Me.gbxProduct.Size = New System.Drawing.Size(406, 328)
        Me.gbxProduct.TabIndex = 0
        Me.gbxProduct.TabStop = False
        Me.gbxProduct.Text = "Product"
        '
        'grdProduct
        '
        Me.grdProduct.CaptionText = "Product"
        Me.grdProduct.DataMember = ""
        Me.grdProduct.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProduct.Location = New System.Drawing.Point(8, 96)
        Me.grdProduct.Name = "grdProduct"
        Me.grdProduct.ReadOnly = True
        Me.grdProduct.Size = New System.Drawing.Size(390, 226)
        Me.grdProduct.TabIndex = 4
        Me.grdProduct.TabStop = False
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(8, 32)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(390, 21)
        Me.fcbCategoryWithProduct.TabIndex = 1
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'gbxProductStore
        '
        Me.gbxProductStore.Controls.Add(Me.btnNext)
        Me.gbxProductStore.Controls.Add(Me.btnCorrect)
        Me.gbxProductStore.Controls.Add(Me.btnDelete)
        Me.gbxProductStore.Controls.Add(Me.txtProductStoreNote)
        Me.gbxProductStore.Controls.Add(Me.btnExit)
        Me.gbxProductStore.Controls.Add(Me.lblProductStoreDate)
        Me.gbxProductStore.Controls.Add(Me.dteProductStoreDate)
        Me.gbxProductStore.Controls.Add(Me.txtProductStoreReference)
        Me.gbxProductStore.Controls.Add(Me.lblProductStoreReference)
        Me.gbxProductStore.Controls.Add(Me.lblProductIn)
        Me.gbxProductStore.Controls.Add(Me.numProductIn)
        Me.gbxProductStore.Controls.Add(Me.lblProductStock)
        Me.gbxProductStore.Controls.Add(Me.numProductStock)
        Me.gbxProductStore.Controls.Add(Me.lblProductStoreNote)
        Me.gbxProductStore.Controls.Add(Me.btnAdd)
        Me.gbxProductStore.Controls.Add(Me.lblProductOut)
        Me.gbxProductStore.Controls.Add(Me.numProductOut)
        Me.gbxProductStore.Controls.Add(Me.chkLockReferenceNo)
        Me.gbxProductStore.Location = New System.Drawing.Point(594, 328)
        Me.gbxProductStore.Name = "gbxProductStore"
        Me.gbxProductStore.Size = New System.Drawing.Size(406, 266)
        Me.gbxProductStore.TabIndex = 1
        Me.gbxProductStore.TabStop = False
        Me.gbxProductStore.Text = "Product Store"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 12
        Me.btnNext.Text = "Nex&t"
        '
        'grdProductStore
        '
        Me.grdProductStore.CaptionText = "Product Store"
        Me.grdProductStore.DataMember = ""
        Me.grdProductStore.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductStore.Location = New System.Drawing.Point(8, 8)
        Me.grdProductStore.Name = "grdProductStore"
        Me.grdProductStore.ReadOnly = True
        Me.grdProductStore.Size = New System.Drawing.Size(580, 584)
        Me.grdProductStore.TabIndex = 2
        Me.grdProductStore.TabStop = False
        '
        'frmProductStore
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxProductStore)
        Me.Controls.Add(Me.gbxProduct)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.grdProductStore)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmProductStore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Store"
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxProduct.ResumeLayout(False)
        Me.gbxProduct.PerformLayout()
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxProductStore.ResumeLayout(False)
        Me.gbxProductStore.PerformLayout()
        CType(Me.grdProductStore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
