Partial Class frmWebBrowser
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnForward As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents lblCompanyNameBranch As System.Windows.Forms.Label
    Friend WithEvents lnkVisitNebula As System.Windows.Forms.LinkLabel
    Friend WithEvents gbxVisitSite As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkShopNebula As System.Windows.Forms.LinkLabel
    Friend WithEvents wbrBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents fcbCompany As FieldComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnForward = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.btnGo = New System.Windows.Forms.Button()
        Me.gbxVisitSite = New System.Windows.Forms.GroupBox()
        Me.radAll = New System.Windows.Forms.RadioButton()
        Me.radUnspecified = New System.Windows.Forms.RadioButton()
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton()
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton()
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton()
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton()
        Me.lblCompanyNameBranch = New System.Windows.Forms.Label()
        Me.fcbCompany = New FieldComboBox()
        Me.lnkVisitNebula = New System.Windows.Forms.LinkLabel()
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel()
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox()
        Me.lnkShopNebula = New System.Windows.Forms.LinkLabel()
        Me.wbrBrowser = New System.Windows.Forms.WebBrowser()
        Me.gbxVisitSite.SuspendLayout()
        Me.SuspendLayout()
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
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "E&xit"
        '
        'btnForward
        '
        Me.btnForward.Location = New System.Drawing.Point(864, 592)
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Size = New System.Drawing.Size(56, 23)
        Me.btnForward.TabIndex = 9
        Me.btnForward.Text = "Forward"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(800, 592)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(56, 23)
        Me.btnBack.TabIndex = 8
        Me.btnBack.Text = "Back"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(736, 592)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(56, 23)
        Me.btnRefresh.TabIndex = 7
        Me.btnRefresh.Text = "Refresh"
        '
        'lblURL
        '
        Me.lblURL.Location = New System.Drawing.Point(368, 520)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(632, 16)
        Me.lblURL.TabIndex = 62
        Me.lblURL.Text = "URL"
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(368, 536)
        Me.txtURL.MaxLength = 1000
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(632, 20)
        Me.txtURL.TabIndex = 1
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(672, 592)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(56, 23)
        Me.btnGo.TabIndex = 6
        Me.btnGo.Text = "Go"
        '
        'gbxVisitSite
        '
        Me.gbxVisitSite.Controls.Add(Me.radAll)
        Me.gbxVisitSite.Controls.Add(Me.radUnspecified)
        Me.gbxVisitSite.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxVisitSite.Controls.Add(Me.radBankNameBranch)
        Me.gbxVisitSite.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxVisitSite.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxVisitSite.Controls.Add(Me.lblCompanyNameBranch)
        Me.gbxVisitSite.Controls.Add(Me.fcbCompany)
        Me.gbxVisitSite.Location = New System.Drawing.Point(8, 520)
        Me.gbxVisitSite.Name = "gbxVisitSite"
        Me.gbxVisitSite.Size = New System.Drawing.Size(352, 96)
        Me.gbxVisitSite.TabIndex = 0
        Me.gbxVisitSite.TabStop = False
        Me.gbxVisitSite.Text = "Visit Site"
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 56)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(88, 17)
        Me.radAll.TabIndex = 1
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(216, 72)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(88, 17)
        Me.radUnspecified.TabIndex = 6
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(112, 72)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radOrganizationNameBranch.TabIndex = 5
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(112, 56)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radBankNameBranch.TabIndex = 2
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(8, 72)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radCustomerNameBranch.TabIndex = 4
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(216, 56)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radSupplierNameBranch.TabIndex = 3
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'lblCompanyNameBranch
        '
        Me.lblCompanyNameBranch.Location = New System.Drawing.Point(8, 16)
        Me.lblCompanyNameBranch.Name = "lblCompanyNameBranch"
        Me.lblCompanyNameBranch.Size = New System.Drawing.Size(336, 16)
        Me.lblCompanyNameBranch.TabIndex = 205
        Me.lblCompanyNameBranch.Text = "Company"
        '
        'fcbCompany
        '
        Me.fcbCompany.AllowEdit = FieldComboBox.eEditable.[Never]
        Me.fcbCompany.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCompany.DisplayMember = "CompanyNameBranch"
        Me.fcbCompany.ForeColor = System.Drawing.Color.Gray
        Me.fcbCompany.Location = New System.Drawing.Point(8, 32)
        Me.fcbCompany.Mandatory = False
        Me.fcbCompany.MaxDropDownItems = 20
        Me.fcbCompany.MaxLength = 205
        Me.fcbCompany.Name = "fcbCompany"
        Me.fcbCompany.Size = New System.Drawing.Size(336, 21)
        Me.fcbCompany.TabIndex = 0
        Me.fcbCompany.ValueMember = "WebSite"
        Me.fcbCompany.Word = Nothing
        '
        'lnkVisitNebula
        '
        Me.lnkVisitNebula.Location = New System.Drawing.Point(368, 568)
        Me.lnkVisitNebula.Name = "lnkVisitNebula"
        Me.lnkVisitNebula.Size = New System.Drawing.Size(80, 16)
        Me.lnkVisitNebula.TabIndex = 2
        Me.lnkVisitNebula.TabStop = True
        Me.lnkVisitNebula.Text = "Visit Nebula"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(472, 568)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(80, 16)
        Me.lnkTutorial.TabIndex = 3
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(368, 592)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(144, 17)
        Me.chkAllOrganization.TabIndex = 5
        Me.chkAllOrganization.Text = "All Organization"
        '
        'lnkShopNebula
        '
        Me.lnkShopNebula.Location = New System.Drawing.Point(576, 568)
        Me.lnkShopNebula.Name = "lnkShopNebula"
        Me.lnkShopNebula.Size = New System.Drawing.Size(80, 16)
        Me.lnkShopNebula.TabIndex = 4
        Me.lnkShopNebula.TabStop = True
        Me.lnkShopNebula.Text = "Shop Nebula"
        '
        'wbrBrowser
        '
        Me.wbrBrowser.Location = New System.Drawing.Point(8, 1)
        Me.wbrBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbrBrowser.Name = "wbrBrowser"
        Me.wbrBrowser.ScriptErrorsSuppressed = True
        Me.wbrBrowser.Size = New System.Drawing.Size(992, 516)
        Me.wbrBrowser.TabIndex = 219
        '
        'frmWebBrowser
        '
        Me.AcceptButton = Me.btnGo
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.wbrBrowser)
        Me.Controls.Add(Me.lnkShopNebula)
        Me.Controls.Add(Me.chkAllOrganization)
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.lnkVisitNebula)
        Me.Controls.Add(Me.gbxVisitSite)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.btnForward)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmWebBrowser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Web Browser"
        Me.gbxVisitSite.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
