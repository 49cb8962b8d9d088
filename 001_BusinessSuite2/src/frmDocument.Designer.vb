<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocument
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

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents fcbDocumentName As FieldComboBox
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblDocumentName As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents fcbReportName As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconDocument As System.Windows.Forms.CheckBox
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents picImageFront As System.Windows.Forms.PictureBox
    Friend WithEvents picImageBack As System.Windows.Forms.PictureBox
    Friend WithEvents tbcDocumentImage As System.Windows.Forms.TabControl
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents tabFrontPage As System.Windows.Forms.TabPage
    Friend WithEvents tabBackPage As System.Windows.Forms.TabPage
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocument))
        Me.picImageFront = New System.Windows.Forms.PictureBox()
        Me.btnLoadImage = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.fcbDocumentName = New FieldComboBox()
        Me.btnCorrect = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblDocumentName = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblReportName = New System.Windows.Forms.Label()
        Me.fcbReportName = New FieldComboBox()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.chkDisconDocument = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picImageBack = New System.Windows.Forms.PictureBox()
        Me.tbcDocumentImage = New System.Windows.Forms.TabControl()
        Me.tabFrontPage = New System.Windows.Forms.TabPage()
        Me.tabBackPage = New System.Windows.Forms.TabPage()
        Me.btnClearImage = New System.Windows.Forms.Button()
        CType(Me.picImageFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picImageBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcDocumentImage.SuspendLayout()
        Me.tabFrontPage.SuspendLayout()
        Me.tabBackPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'picImageFront
        '
        Me.picImageFront.BackColor = System.Drawing.SystemColors.Window
        Me.picImageFront.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picImageFront.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImageFront.Image = CType(resources.GetObject("picImageFront.Image"), System.Drawing.Image)
        Me.picImageFront.Location = New System.Drawing.Point(0, 0)
        Me.picImageFront.Name = "picImageFront"
        Me.picImageFront.Size = New System.Drawing.Size(992, 502)
        Me.picImageFront.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImageFront.TabIndex = 0
        Me.picImageFront.TabStop = False
        '
        'btnLoadImage
        '
        Me.btnLoadImage.Location = New System.Drawing.Point(520, 592)
        Me.btnLoadImage.Name = "btnLoadImage"
        Me.btnLoadImage.Size = New System.Drawing.Size(72, 24)
        Me.btnLoadImage.TabIndex = 4
        Me.btnLoadImage.Text = "Load Image"
        '
        'OpenFileDialog1
        '
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 592)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "&Add"
        '
        'fcbDocumentName
        '
        Me.fcbDocumentName.AllowEdit = FieldComboBox.eEditable.[Always]
        Me.fcbDocumentName.BackColor = System.Drawing.Color.LightYellow
        Me.fcbDocumentName.DisplayMember = "DocumentName"
        Me.fcbDocumentName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbDocumentName.Location = New System.Drawing.Point(8, 592)
        Me.fcbDocumentName.Mandatory = True
        Me.fcbDocumentName.MaxDropDownItems = 20
        Me.fcbDocumentName.MaxLength = 50
        Me.fcbDocumentName.Name = "fcbDocumentName"
        Me.fcbDocumentName.Size = New System.Drawing.Size(320, 21)
        Me.fcbDocumentName.TabIndex = 2
        Me.fcbDocumentName.ValueMember = "DocumentID"
        Me.fcbDocumentName.Word = Nothing
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 7
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 592)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "&Delete"
        '
        'lblDocumentName
        '
        Me.lblDocumentName.Location = New System.Drawing.Point(8, 576)
        Me.lblDocumentName.Name = "lblDocumentName"
        Me.lblDocumentName.Size = New System.Drawing.Size(320, 16)
        Me.lblDocumentName.TabIndex = 8
        Me.lblDocumentName.Text = "Document Name"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "E&xit"
        '
        'lblReportName
        '
        Me.lblReportName.Location = New System.Drawing.Point(8, 536)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(320, 16)
        Me.lblReportName.TabIndex = 13
        Me.lblReportName.Text = "Report Name"
        '
        'fcbReportName
        '
        Me.fcbReportName.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbReportName.BackColor = System.Drawing.Color.LightYellow
        Me.fcbReportName.DisplayMember = "ReportName"
        Me.fcbReportName.ForeColor = System.Drawing.Color.Gray
        Me.fcbReportName.Location = New System.Drawing.Point(8, 552)
        Me.fcbReportName.Mandatory = True
        Me.fcbReportName.MaxDropDownItems = 20
        Me.fcbReportName.MaxLength = 50
        Me.fcbReportName.Name = "fcbReportName"
        Me.fcbReportName.Size = New System.Drawing.Size(320, 21)
        Me.fcbReportName.TabIndex = 1
        Me.fcbReportName.ValueMember = "ReportID"
        Me.fcbReportName.Word = Nothing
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
        'chkDisconDocument
        '
        Me.chkDisconDocument.Location = New System.Drawing.Point(360, 592)
        Me.chkDisconDocument.Name = "chkDisconDocument"
        Me.chkDisconDocument.Size = New System.Drawing.Size(96, 17)
        Me.chkDisconDocument.TabIndex = 3
        Me.chkDisconDocument.Text = "Discontinued"
        '
        'picImageBack
        '
        Me.picImageBack.BackColor = System.Drawing.SystemColors.Window
        Me.picImageBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picImageBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImageBack.Image = CType(resources.GetObject("picImageBack.Image"), System.Drawing.Image)
        Me.picImageBack.Location = New System.Drawing.Point(0, 0)
        Me.picImageBack.Name = "picImageBack"
        Me.picImageBack.Size = New System.Drawing.Size(992, 502)
        Me.picImageBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImageBack.TabIndex = 15
        Me.picImageBack.TabStop = False
        '
        'tbcDocumentImage
        '
        Me.tbcDocumentImage.Controls.Add(Me.tabFrontPage)
        Me.tbcDocumentImage.Controls.Add(Me.tabBackPage)
        Me.tbcDocumentImage.Location = New System.Drawing.Point(0, 0)
        Me.tbcDocumentImage.Name = "tbcDocumentImage"
        Me.tbcDocumentImage.SelectedIndex = 0
        Me.tbcDocumentImage.Size = New System.Drawing.Size(1000, 528)
        Me.tbcDocumentImage.TabIndex = 0
        '
        'tabFrontPage
        '
        Me.tabFrontPage.Controls.Add(Me.picImageFront)
        Me.tabFrontPage.Location = New System.Drawing.Point(4, 22)
        Me.tabFrontPage.Name = "tabFrontPage"
        Me.tabFrontPage.Size = New System.Drawing.Size(992, 502)
        Me.tabFrontPage.TabIndex = 0
        Me.tabFrontPage.Text = "Front"
        '
        'tabBackPage
        '
        Me.tabBackPage.Controls.Add(Me.picImageBack)
        Me.tabBackPage.Location = New System.Drawing.Point(4, 22)
        Me.tabBackPage.Name = "tabBackPage"
        Me.tabBackPage.Size = New System.Drawing.Size(992, 502)
        Me.tabBackPage.TabIndex = 1
        Me.tabBackPage.Text = "Back"
        '
        'btnClearImage
        '
        Me.btnClearImage.Location = New System.Drawing.Point(600, 592)
        Me.btnClearImage.Name = "btnClearImage"
        Me.btnClearImage.Size = New System.Drawing.Size(80, 24)
        Me.btnClearImage.TabIndex = 5
        Me.btnClearImage.Text = "Clear Image"
        '
        'frmDocument
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.btnClearImage)
        Me.Controls.Add(Me.tbcDocumentImage)
        Me.Controls.Add(Me.chkDisconDocument)
        Me.Controls.Add(Me.lblReportName)
        Me.Controls.Add(Me.fcbReportName)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblDocumentName)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.fcbDocumentName)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnLoadImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDocument"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Document Editor"
        CType(Me.picImageFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picImageBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcDocumentImage.ResumeLayout(False)
        Me.tabFrontPage.ResumeLayout(False)
        Me.tabBackPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
