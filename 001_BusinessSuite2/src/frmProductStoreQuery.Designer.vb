<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductStoreQuery
    Inherits System.Windows.Forms.Form
#Region "Microsoft Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.fcbCategoryWithProduct = New FieldComboBox()
        Me.lblProductStoreDateTill = New System.Windows.Forms.Label()
        Me.lblProductStoreDateFrom = New System.Windows.Forms.Label()
        Me.lblProductStorePeriod = New System.Windows.Forms.Label()
        Me.dteIODateTill = New System.Windows.Forms.DateTimePicker()
        Me.dteIODateFrom = New System.Windows.Forms.DateTimePicker()
        Me.pcbIOPeriod = New RalleTro.PeriodComboBox()
        Me.lblProductStoreNote = New System.Windows.Forms.Label()
        Me.txtProductStoreNote = New System.Windows.Forms.TextBox()
        Me.gbxProductInOut = New System.Windows.Forms.GroupBox()
        Me.gbxProductStock = New System.Windows.Forms.GroupBox()
        Me.lblSearchProductNameNo = New System.Windows.Forms.Label()
        Me.txtSearchProduct = New System.Windows.Forms.TextBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdProductStoreInOut = New ProductStoreGrid()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdProductStoreStock = New ProductStoreStockGrid()
        Me.gbxProductInOut.SuspendLayout()
        Me.gbxProductStock.SuspendLayout()
        CType(Me.grdProductStoreInOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProductStoreStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 16)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(312, 16)
        Me.lblCategoryName.TabIndex = 150
        Me.lblCategoryName.Text = "Category"
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(8, 32)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.MaxLength = 50
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithProduct.TabIndex = 0
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'lblProductStoreDateTill
        '
        Me.lblProductStoreDateTill.Location = New System.Drawing.Point(104, 56)
        Me.lblProductStoreDateTill.Name = "lblProductStoreDateTill"
        Me.lblProductStoreDateTill.Size = New System.Drawing.Size(80, 16)
        Me.lblProductStoreDateTill.TabIndex = 159
        Me.lblProductStoreDateTill.Text = "I/O Date Till"
        '
        'lblProductStoreDateFrom
        '
        Me.lblProductStoreDateFrom.Location = New System.Drawing.Point(8, 56)
        Me.lblProductStoreDateFrom.Name = "lblProductStoreDateFrom"
        Me.lblProductStoreDateFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblProductStoreDateFrom.TabIndex = 158
        Me.lblProductStoreDateFrom.Text = "I/O Date From"
        '
        'lblProductStorePeriod
        '
        Me.lblProductStorePeriod.Location = New System.Drawing.Point(8, 16)
        Me.lblProductStorePeriod.Name = "lblProductStorePeriod"
        Me.lblProductStorePeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblProductStorePeriod.TabIndex = 157
        Me.lblProductStorePeriod.Text = "In-Out Period"
        '
        'dteIODateTill
        '
        Me.dteIODateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteIODateTill.Location = New System.Drawing.Point(104, 72)
        Me.dteIODateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteIODateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteIODateTill.Name = "dteIODateTill"
        Me.dteIODateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteIODateTill.TabIndex = 2
        '
        'dteIODateFrom
        '
        Me.dteIODateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteIODateFrom.Location = New System.Drawing.Point(8, 72)
        Me.dteIODateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteIODateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteIODateFrom.Name = "dteIODateFrom"
        Me.dteIODateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteIODateFrom.TabIndex = 1
        '
        'pcbIOPeriod
        '
        Me.pcbIOPeriod.AllowEdit = False
        Me.pcbIOPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbIOPeriod.Location = New System.Drawing.Point(8, 32)
        Me.pcbIOPeriod.Name = "pcbIOPeriod"
        Me.pcbIOPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbIOPeriod.TabIndex = 0
        '
        'lblProductStoreNote
        '
        Me.lblProductStoreNote.Location = New System.Drawing.Point(8, 104)
        Me.lblProductStoreNote.Name = "lblProductStoreNote"
        Me.lblProductStoreNote.Size = New System.Drawing.Size(312, 16)
        Me.lblProductStoreNote.TabIndex = 161
        Me.lblProductStoreNote.Text = "Note"
        '
        'txtProductStoreNote
        '
        Me.txtProductStoreNote.Location = New System.Drawing.Point(8, 120)
        Me.txtProductStoreNote.MaxLength = 1000
        Me.txtProductStoreNote.Multiline = True
        Me.txtProductStoreNote.Name = "txtProductStoreNote"
        Me.txtProductStoreNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductStoreNote.Size = New System.Drawing.Size(312, 96)
        Me.txtProductStoreNote.TabIndex = 3
        '
        'gbxProductInOut
        '
        Me.gbxProductInOut.Controls.Add(Me.lblProductStoreDateTill)
        Me.gbxProductInOut.Controls.Add(Me.lblProductStoreDateFrom)
        Me.gbxProductInOut.Controls.Add(Me.lblProductStorePeriod)
        Me.gbxProductInOut.Controls.Add(Me.dteIODateTill)
        Me.gbxProductInOut.Controls.Add(Me.dteIODateFrom)
        Me.gbxProductInOut.Controls.Add(Me.pcbIOPeriod)
        Me.gbxProductInOut.Controls.Add(Me.lblProductStoreNote)
        Me.gbxProductInOut.Controls.Add(Me.txtProductStoreNote)
        Me.gbxProductInOut.Location = New System.Drawing.Point(672, 360)
        Me.gbxProductInOut.Name = "gbxProductInOut"
        Me.gbxProductInOut.Size = New System.Drawing.Size(328, 224)
        Me.gbxProductInOut.TabIndex = 1
        Me.gbxProductInOut.TabStop = False
        Me.gbxProductInOut.Text = "Product In-Out"
        '
        'gbxProductStock
        '
        Me.gbxProductStock.Controls.Add(Me.lblSearchProductNameNo)
        Me.gbxProductStock.Controls.Add(Me.lblCategoryName)
        Me.gbxProductStock.Controls.Add(Me.fcbCategoryWithProduct)
        Me.gbxProductStock.Controls.Add(Me.txtSearchProduct)
        Me.gbxProductStock.Location = New System.Drawing.Point(672, 8)
        Me.gbxProductStock.Name = "gbxProductStock"
        Me.gbxProductStock.Size = New System.Drawing.Size(328, 280)
        Me.gbxProductStock.TabIndex = 0
        Me.gbxProductStock.TabStop = False
        Me.gbxProductStock.Text = "Stock"
        '
        'lblSearchProductNameNo
        '
        Me.lblSearchProductNameNo.Location = New System.Drawing.Point(8, 56)
        Me.lblSearchProductNameNo.Name = "lblSearchProductNameNo"
        Me.lblSearchProductNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblSearchProductNameNo.TabIndex = 160
        Me.lblSearchProductNameNo.Text = "Search Product"
        '
        'txtSearchProduct
        '
        Me.txtSearchProduct.Location = New System.Drawing.Point(8, 72)
        Me.txtSearchProduct.MaxLength = 100
        Me.txtSearchProduct.Name = "txtSearchProduct"
        Me.txtSearchProduct.Size = New System.Drawing.Size(312, 20)
        Me.txtSearchProduct.TabIndex = 1
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 2
        Me.btnReset.Text = "&Reset"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
        '
        'grdProductStoreInOut
        '
        Me.grdProductStoreInOut.CaptionText = "Product In-Out Record"
        Me.grdProductStoreInOut.DataMember = ""
        Me.grdProductStoreInOut.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductStoreInOut.Location = New System.Drawing.Point(8, 368)
        Me.grdProductStoreInOut.Name = "grdProductStoreInOut"
        Me.grdProductStoreInOut.ReadOnly = True
        Me.grdProductStoreInOut.ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto
        Me.grdProductStoreInOut.Size = New System.Drawing.Size(656, 248)
        Me.grdProductStoreInOut.SortBy = ProductStoreGrid.eSortOrder.ProductID
        Me.grdProductStoreInOut.TabIndex = 169
        Me.grdProductStoreInOut.TabStop = False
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
        'grdProductStoreStock
        '
        Me.grdProductStoreStock.CaptionText = "Product Store"
        Me.grdProductStoreStock.DataMember = ""
        Me.grdProductStoreStock.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductStoreStock.Location = New System.Drawing.Point(8, 12)
        Me.grdProductStoreStock.Name = "grdProductStoreStock"
        Me.grdProductStoreStock.ReadOnly = True
        Me.grdProductStoreStock.ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
        Me.grdProductStoreStock.Size = New System.Drawing.Size(656, 348)
        Me.grdProductStoreStock.SortBy = ProductStoreStockGrid.eSortOrder.ProductID
        Me.grdProductStoreStock.TabIndex = 170
        Me.grdProductStoreStock.TabStop = False
        '
        'frmProductStoreQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.grdProductStoreStock)
        Me.Controls.Add(Me.grdProductStoreInOut)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbxProductStock)
        Me.Controls.Add(Me.gbxProductInOut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmProductStoreQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Store Query"
        Me.gbxProductInOut.ResumeLayout(False)
        Me.gbxProductInOut.PerformLayout()
        Me.gbxProductStock.ResumeLayout(False)
        Me.gbxProductStock.PerformLayout()
        CType(Me.grdProductStoreInOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProductStoreStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pcbIOPeriod As RalleTro.PeriodComboBox
    Friend WithEvents dteIODateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteIODateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdProductStoreInOut As ProductStoreGrid
    Friend WithEvents txtProductStoreNote As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchProduct As System.Windows.Forms.TextBox
    Friend WithEvents lblProductStoreNote As System.Windows.Forms.Label
    Friend WithEvents lblProductStoreDateTill As System.Windows.Forms.Label
    Friend WithEvents lblProductStoreDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblProductStorePeriod As System.Windows.Forms.Label
    Friend WithEvents fcbCategoryWithProduct As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents gbxProductInOut As System.Windows.Forms.GroupBox
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents gbxProductStock As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents grdProductStoreStock As ProductStoreStockGrid
    Friend WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
#End Region

End Class
