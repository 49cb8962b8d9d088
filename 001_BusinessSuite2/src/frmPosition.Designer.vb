<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosition
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dtePositionWEFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTitleName As System.Windows.Forms.Label
    Friend WithEvents fcbTitleName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnEditDepartmentName As System.Windows.Forms.Button
    Friend WithEvents btnEditTitleName As System.Windows.Forms.Button
    Friend WithEvents lblDepartmentName As System.Windows.Forms.Label
    Friend WithEvents lblPositionWEFrom As System.Windows.Forms.Label
    Friend WithEvents fcbDepartmentName As BusinessSuite2.FieldComboBox
    Friend WithEvents lblJobDescription As System.Windows.Forms.Label
    Friend WithEvents txtJobDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents grdPosition As BusinessSuite2.PositionGrid
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlFullName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlEmployeeNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlIdentityNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents dtePositionWETill As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPositionWETill As System.Windows.Forms.Label
    Friend WithEvents chkOldPosition As System.Windows.Forms.CheckBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.dtePositionWEFrom = New System.Windows.Forms.DateTimePicker
        Me.lblTitleName = New System.Windows.Forms.Label
        Me.btnEditDepartmentName = New System.Windows.Forms.Button
        Me.btnEditTitleName = New System.Windows.Forms.Button
        Me.lblDepartmentName = New System.Windows.Forms.Label
        Me.lblPositionWEFrom = New System.Windows.Forms.Label
        Me.lblJobDescription = New System.Windows.Forms.Label
        Me.txtJobDescription = New System.Windows.Forms.TextBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlFullName = New System.Windows.Forms.StatusBarPanel
        Me.pnlEmployeeNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlIdentityNo = New System.Windows.Forms.StatusBarPanel
        Me.dtePositionWETill = New System.Windows.Forms.DateTimePicker
        Me.lblPositionWETill = New System.Windows.Forms.Label
        Me.btnReset = New System.Windows.Forms.Button
        Me.chkOldPosition = New System.Windows.Forms.CheckBox
        Me.grdPosition = New BusinessSuite2.PositionGrid
        Me.fcbTitleName = New BusinessSuite2.FieldComboBox
        Me.fcbDepartmentName = New BusinessSuite2.FieldComboBox
        CType(Me.pnlFullName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlEmployeeNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlIdentityNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtePositionWEFrom
        '
        Me.dtePositionWEFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtePositionWEFrom.Location = New System.Drawing.Point(405, 312)
        Me.dtePositionWEFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dtePositionWEFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dtePositionWEFrom.Name = "dtePositionWEFrom"
        Me.dtePositionWEFrom.Size = New System.Drawing.Size(88, 20)
        Me.dtePositionWEFrom.TabIndex = 2
        '
        'lblTitleName
        '
        Me.lblTitleName.Location = New System.Drawing.Point(5, 336)
        Me.lblTitleName.Name = "lblTitleName"
        Me.lblTitleName.Size = New System.Drawing.Size(352, 16)
        Me.lblTitleName.TabIndex = 144
        Me.lblTitleName.Text = "Job Title"
        '
        'btnEditDepartmentName
        '
        Me.btnEditDepartmentName.Location = New System.Drawing.Point(357, 312)
        Me.btnEditDepartmentName.Name = "btnEditDepartmentName"
        Me.btnEditDepartmentName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditDepartmentName.TabIndex = 1
        Me.btnEditDepartmentName.TabStop = False
        Me.btnEditDepartmentName.Text = "Edit..."
        '
        'btnEditTitleName
        '
        Me.btnEditTitleName.Location = New System.Drawing.Point(357, 352)
        Me.btnEditTitleName.Name = "btnEditTitleName"
        Me.btnEditTitleName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditTitleName.TabIndex = 4
        Me.btnEditTitleName.TabStop = False
        Me.btnEditTitleName.Text = "Edit..."
        '
        'lblDepartmentName
        '
        Me.lblDepartmentName.Location = New System.Drawing.Point(5, 296)
        Me.lblDepartmentName.Name = "lblDepartmentName"
        Me.lblDepartmentName.Size = New System.Drawing.Size(352, 16)
        Me.lblDepartmentName.TabIndex = 143
        Me.lblDepartmentName.Text = "Department"
        '
        'lblPositionWEFrom
        '
        Me.lblPositionWEFrom.Location = New System.Drawing.Point(405, 296)
        Me.lblPositionWEFrom.Name = "lblPositionWEFrom"
        Me.lblPositionWEFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblPositionWEFrom.TabIndex = 145
        Me.lblPositionWEFrom.Text = "Effective From"
        '
        'lblJobDescription
        '
        Me.lblJobDescription.Location = New System.Drawing.Point(5, 382)
        Me.lblJobDescription.Name = "lblJobDescription"
        Me.lblJobDescription.Size = New System.Drawing.Size(392, 16)
        Me.lblJobDescription.TabIndex = 146
        Me.lblJobDescription.Text = "Jobs Description"
        '
        'txtJobDescription
        '
        Me.txtJobDescription.Location = New System.Drawing.Point(5, 401)
        Me.txtJobDescription.MaxLength = 4000
        Me.txtJobDescription.Multiline = True
        Me.txtJobDescription.Name = "txtJobDescription"
        Me.txtJobDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtJobDescription.Size = New System.Drawing.Size(488, 161)
        Me.txtJobDescription.TabIndex = 6
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(341, 568)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.Text = "&Delete"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(261, 568)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 10
        Me.btnCorrect.Text = "&Correct"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(421, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "E&xit"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(183, 568)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "&Add"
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
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlFullName, Me.pnlEmployeeNo, Me.pnlIdentityNo})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(499, 22)
        Me.barInfo.TabIndex = 185
        Me.barInfo.Text = "Info"
        '
        'pnlFullName
        '
        Me.pnlFullName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlFullName.Name = "pnlFullName"
        Me.pnlFullName.Width = 462
        '
        'pnlEmployeeNo
        '
        Me.pnlEmployeeNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlEmployeeNo.Name = "pnlEmployeeNo"
        Me.pnlEmployeeNo.Width = 10
        '
        'pnlIdentityNo
        '
        Me.pnlIdentityNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlIdentityNo.Name = "pnlIdentityNo"
        Me.pnlIdentityNo.Width = 10
        '
        'dtePositionWETill
        '
        Me.dtePositionWETill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtePositionWETill.Location = New System.Drawing.Point(405, 352)
        Me.dtePositionWETill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dtePositionWETill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dtePositionWETill.Name = "dtePositionWETill"
        Me.dtePositionWETill.Size = New System.Drawing.Size(88, 20)
        Me.dtePositionWETill.TabIndex = 5
        '
        'lblPositionWETill
        '
        Me.lblPositionWETill.Location = New System.Drawing.Point(405, 336)
        Me.lblPositionWETill.Name = "lblPositionWETill"
        Me.lblPositionWETill.Size = New System.Drawing.Size(88, 16)
        Me.lblPositionWETill.TabIndex = 187
        Me.lblPositionWETill.Text = "Effective Till"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(103, 568)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 7
        Me.btnReset.Text = "&Reset"
        '
        'chkOldPosition
        '
        Me.chkOldPosition.AutoSize = True
        Me.chkOldPosition.Location = New System.Drawing.Point(403, 378)
        Me.chkOldPosition.Name = "chkOldPosition"
        Me.chkOldPosition.Size = New System.Drawing.Size(82, 17)
        Me.chkOldPosition.TabIndex = 188
        Me.chkOldPosition.Text = "Old Position"
        Me.chkOldPosition.UseVisualStyleBackColor = True
        '
        'grdPosition
        '
        Me.grdPosition.CaptionText = "Position"
        Me.grdPosition.DataMember = ""
        Me.grdPosition.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPosition.Location = New System.Drawing.Point(0, 0)
        Me.grdPosition.Name = "grdPosition"
        Me.grdPosition.ReadOnly = True
        Me.grdPosition.ShowColumn = BusinessSuite2.PositionGrid.eGridStyle.PositionHistory_Auto
        Me.grdPosition.Size = New System.Drawing.Size(499, 293)
        Me.grdPosition.SortBy = BusinessSuite2.PositionGrid.eSortOrder.PositionWEFrom
        Me.grdPosition.TabIndex = 148
        Me.grdPosition.TabStop = False
        '
        'fcbTitleName
        '
        Me.fcbTitleName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbTitleName.BackColor = System.Drawing.Color.LightYellow
        Me.fcbTitleName.DisplayMember = "TitleName"
        Me.fcbTitleName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbTitleName.Location = New System.Drawing.Point(5, 352)
        Me.fcbTitleName.Mandatory = True
        Me.fcbTitleName.MaxDropDownItems = 20
        Me.fcbTitleName.MaxLength = 50
        Me.fcbTitleName.Name = "fcbTitleName"
        Me.fcbTitleName.Size = New System.Drawing.Size(352, 21)
        Me.fcbTitleName.TabIndex = 3
        Me.fcbTitleName.ValueMember = "TitleID"
        Me.fcbTitleName.Word = Nothing
        '
        'fcbDepartmentName
        '
        Me.fcbDepartmentName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbDepartmentName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDepartmentName.DisplayMember = "DepartmentName"
        Me.fcbDepartmentName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbDepartmentName.Location = New System.Drawing.Point(5, 312)
        Me.fcbDepartmentName.Mandatory = False
        Me.fcbDepartmentName.MaxDropDownItems = 20
        Me.fcbDepartmentName.MaxLength = 50
        Me.fcbDepartmentName.Name = "fcbDepartmentName"
        Me.fcbDepartmentName.Size = New System.Drawing.Size(352, 21)
        Me.fcbDepartmentName.TabIndex = 0
        Me.fcbDepartmentName.ValueMember = "DepartmentID"
        Me.fcbDepartmentName.Word = Nothing
        '
        'frmPosition
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(499, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkOldPosition)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.dtePositionWETill)
        Me.Controls.Add(Me.lblPositionWETill)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.grdPosition)
        Me.Controls.Add(Me.dtePositionWEFrom)
        Me.Controls.Add(Me.lblTitleName)
        Me.Controls.Add(Me.fcbTitleName)
        Me.Controls.Add(Me.btnEditDepartmentName)
        Me.Controls.Add(Me.btnEditTitleName)
        Me.Controls.Add(Me.lblDepartmentName)
        Me.Controls.Add(Me.lblPositionWEFrom)
        Me.Controls.Add(Me.fcbDepartmentName)
        Me.Controls.Add(Me.lblJobDescription)
        Me.Controls.Add(Me.txtJobDescription)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCorrect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPosition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Position Editor"
        CType(Me.pnlFullName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlEmployeeNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlIdentityNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
