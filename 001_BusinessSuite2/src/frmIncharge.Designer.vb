<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIncharge
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.txtInchargeNote = New System.Windows.Forms.TextBox
        Me.lblPersonNote = New System.Windows.Forms.Label
        Me.lblTitleName = New System.Windows.Forms.Label
        Me.fcbTitleName = New BusinessSuite2.FieldComboBox
        Me.btnEditDepartmentName = New System.Windows.Forms.Button
        Me.btnEditTitleName = New System.Windows.Forms.Button
        Me.lblDepartmentName = New System.Windows.Forms.Label
        Me.fcbDepartmentName = New BusinessSuite2.FieldComboBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdIncharge = New BusinessSuite2.InchargeGrid
        Me.grdPerson = New BusinessSuite2.PersonGrid
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlName = New System.Windows.Forms.StatusBarPanel
        Me.pnlBranch = New System.Windows.Forms.StatusBarPanel
        Me.gbxPersonFrom = New System.Windows.Forms.GroupBox
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.radUnspecified = New System.Windows.Forms.RadioButton
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton
        Me.btnEditPerson = New System.Windows.Forms.Button
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdIncharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPersonFrom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(608, 568)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Nex&t"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 568)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Add"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 568)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "&Delete"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 568)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 8
        Me.btnCorrect.Text = "&Correct"
        '
        'txtInchargeNote
        '
        Me.txtInchargeNote.Location = New System.Drawing.Point(640, 480)
        Me.txtInchargeNote.MaxLength = 1000
        Me.txtInchargeNote.Multiline = True
        Me.txtInchargeNote.Name = "txtInchargeNote"
        Me.txtInchargeNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInchargeNote.Size = New System.Drawing.Size(360, 80)
        Me.txtInchargeNote.TabIndex = 5
        '
        'lblPersonNote
        '
        Me.lblPersonNote.Location = New System.Drawing.Point(640, 464)
        Me.lblPersonNote.Name = "lblPersonNote"
        Me.lblPersonNote.Size = New System.Drawing.Size(360, 16)
        Me.lblPersonNote.TabIndex = 161
        Me.lblPersonNote.Text = "Note"
        '
        'lblTitleName
        '
        Me.lblTitleName.Location = New System.Drawing.Point(640, 424)
        Me.lblTitleName.Name = "lblTitleName"
        Me.lblTitleName.Size = New System.Drawing.Size(320, 16)
        Me.lblTitleName.TabIndex = 140
        Me.lblTitleName.Text = "Job Title"
        '
        'fcbTitleName
        '
        Me.fcbTitleName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbTitleName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbTitleName.DisplayMember = "TitleName"
        Me.fcbTitleName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbTitleName.Location = New System.Drawing.Point(640, 440)
        Me.fcbTitleName.Mandatory = False
        Me.fcbTitleName.MaxDropDownItems = 20
        Me.fcbTitleName.MaxLength = 50
        Me.fcbTitleName.Name = "fcbTitleName"
        Me.fcbTitleName.Size = New System.Drawing.Size(320, 21)
        Me.fcbTitleName.TabIndex = 3
        Me.fcbTitleName.ValueMember = "TitleID"
        Me.fcbTitleName.Word = Nothing
        '
        'btnEditDepartmentName
        '
        Me.btnEditDepartmentName.Location = New System.Drawing.Point(960, 400)
        Me.btnEditDepartmentName.Name = "btnEditDepartmentName"
        Me.btnEditDepartmentName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditDepartmentName.TabIndex = 2
        Me.btnEditDepartmentName.TabStop = False
        Me.btnEditDepartmentName.Text = "Edit..."
        '
        'btnEditTitleName
        '
        Me.btnEditTitleName.Location = New System.Drawing.Point(960, 440)
        Me.btnEditTitleName.Name = "btnEditTitleName"
        Me.btnEditTitleName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditTitleName.TabIndex = 4
        Me.btnEditTitleName.TabStop = False
        Me.btnEditTitleName.Text = "Edit..."
        '
        'lblDepartmentName
        '
        Me.lblDepartmentName.Location = New System.Drawing.Point(640, 384)
        Me.lblDepartmentName.Name = "lblDepartmentName"
        Me.lblDepartmentName.Size = New System.Drawing.Size(320, 16)
        Me.lblDepartmentName.TabIndex = 139
        Me.lblDepartmentName.Text = "Department"
        '
        'fcbDepartmentName
        '
        Me.fcbDepartmentName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbDepartmentName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDepartmentName.DisplayMember = "DepartmentName"
        Me.fcbDepartmentName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbDepartmentName.Location = New System.Drawing.Point(640, 400)
        Me.fcbDepartmentName.Mandatory = False
        Me.fcbDepartmentName.MaxDropDownItems = 20
        Me.fcbDepartmentName.MaxLength = 50
        Me.fcbDepartmentName.Name = "fcbDepartmentName"
        Me.fcbDepartmentName.Size = New System.Drawing.Size(320, 21)
        Me.fcbDepartmentName.TabIndex = 1
        Me.fcbDepartmentName.ValueMember = "DepartmentID"
        Me.fcbDepartmentName.Word = Nothing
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
        'grdIncharge
        '
        Me.grdIncharge.CaptionText = "In Charge"
        Me.grdIncharge.DataMember = ""
        Me.grdIncharge.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIncharge.Location = New System.Drawing.Point(8, 8)
        Me.grdIncharge.Name = "grdIncharge"
        Me.grdIncharge.ReadOnly = True
        Me.grdIncharge.ShowColumn = BusinessSuite2.InchargeGrid.eGridStyle.Incharge_Auto
        Me.grdIncharge.Size = New System.Drawing.Size(992, 368)
        Me.grdIncharge.SortBy = BusinessSuite2.InchargeGrid.eSortOrder.InchargeID
        Me.grdIncharge.TabIndex = 164
        Me.grdIncharge.TabStop = False
        '
        'grdPerson
        '
        Me.grdPerson.CaptionText = "Person"
        Me.grdPerson.DataMember = ""
        Me.grdPerson.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPerson.Location = New System.Drawing.Point(8, 384)
        Me.grdPerson.Name = "grdPerson"
        Me.grdPerson.ReadOnly = True
        Me.grdPerson.ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.NameList_Auto
        Me.grdPerson.Size = New System.Drawing.Size(496, 208)
        Me.grdPerson.SortBy = BusinessSuite2.PersonGrid.eSortOrder.PersonID
        Me.grdPerson.TabIndex = 165
        Me.grdPerson.TabStop = False
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlName, Me.pnlBranch})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 166
        Me.barInfo.Text = "Info"
        '
        'pnlName
        '
        Me.pnlName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Width = 981
        '
        'pnlBranch
        '
        Me.pnlBranch.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBranch.Name = "pnlBranch"
        Me.pnlBranch.Width = 10
        '
        'gbxPersonFrom
        '
        Me.gbxPersonFrom.Controls.Add(Me.chkAllOrganization)
        Me.gbxPersonFrom.Controls.Add(Me.radAll)
        Me.gbxPersonFrom.Controls.Add(Me.radUnspecified)
        Me.gbxPersonFrom.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.radBankNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.btnEditPerson)
        Me.gbxPersonFrom.Location = New System.Drawing.Point(512, 384)
        Me.gbxPersonFrom.Name = "gbxPersonFrom"
        Me.gbxPersonFrom.Size = New System.Drawing.Size(120, 176)
        Me.gbxPersonFrom.TabIndex = 0
        Me.gbxPersonFrom.TabStop = False
        Me.gbxPersonFrom.Text = "Person From"
        '
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(8, 120)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(104, 17)
        Me.chkAllOrganization.TabIndex = 6
        Me.chkAllOrganization.TabStop = False
        Me.chkAllOrganization.Text = "All Organization"
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 16)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(88, 17)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(8, 96)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(88, 17)
        Me.radUnspecified.TabIndex = 5
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(8, 80)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radOrganizationNameBranch.TabIndex = 4
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(8, 32)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radBankNameBranch.TabIndex = 1
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(8, 64)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radCustomerNameBranch.TabIndex = 3
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(8, 48)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radSupplierNameBranch.TabIndex = 2
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'btnEditPerson
        '
        Me.btnEditPerson.Location = New System.Drawing.Point(24, 144)
        Me.btnEditPerson.Name = "btnEditPerson"
        Me.btnEditPerson.Size = New System.Drawing.Size(72, 24)
        Me.btnEditPerson.TabIndex = 7
        Me.btnEditPerson.Text = "Edit"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(512, 576)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 11
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmIncharge
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.gbxPersonFrom)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.txtInchargeNote)
        Me.Controls.Add(Me.grdPerson)
        Me.Controls.Add(Me.grdIncharge)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.lblPersonNote)
        Me.Controls.Add(Me.lblTitleName)
        Me.Controls.Add(Me.fcbTitleName)
        Me.Controls.Add(Me.btnEditDepartmentName)
        Me.Controls.Add(Me.btnEditTitleName)
        Me.Controls.Add(Me.lblDepartmentName)
        Me.Controls.Add(Me.fcbDepartmentName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmIncharge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "In Charge Editor"
        CType(Me.grdIncharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPerson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBranch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPersonFrom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblPersonNote As System.Windows.Forms.Label
    Friend WithEvents lblTitleName As System.Windows.Forms.Label
    Friend WithEvents fcbTitleName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnEditDepartmentName As System.Windows.Forms.Button
    Friend WithEvents btnEditTitleName As System.Windows.Forms.Button
    Friend WithEvents lblDepartmentName As System.Windows.Forms.Label
    Friend WithEvents fcbDepartmentName As BusinessSuite2.FieldComboBox
    Friend WithEvents grdIncharge As BusinessSuite2.InchargeGrid
    Friend WithEvents txtInchargeNote As System.Windows.Forms.TextBox
    Friend WithEvents grdPerson As BusinessSuite2.PersonGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents gbxPersonFrom As System.Windows.Forms.GroupBox
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents btnEditPerson As System.Windows.Forms.Button
    Friend WithEvents pnlName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBranch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

End Class
