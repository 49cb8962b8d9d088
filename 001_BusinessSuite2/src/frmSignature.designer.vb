<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSignature
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblSignature As System.Windows.Forms.Label
    Friend WithEvents btnClearImage As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents picSignature As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents infImageSize As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlFullName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSignature))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblSignature = New System.Windows.Forms.Label
        Me.btnClearImage = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnLoadImage = New System.Windows.Forms.Button
        Me.picSignature = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.infImageSize = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlFullName = New System.Windows.Forms.StatusBarPanel
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        CType(Me.pnlFullName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(128, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblSignature
        '
        Me.lblSignature.Location = New System.Drawing.Point(8, 8)
        Me.lblSignature.Name = "lblSignature"
        Me.lblSignature.Size = New System.Drawing.Size(200, 16)
        Me.lblSignature.TabIndex = 0
        Me.lblSignature.Text = "Signature"
        '
        'btnClearImage
        '
        Me.btnClearImage.Location = New System.Drawing.Point(128, 232)
        Me.btnClearImage.Name = "btnClearImage"
        Me.btnClearImage.Size = New System.Drawing.Size(80, 24)
        Me.btnClearImage.TabIndex = 2
        Me.btnClearImage.Text = "Clear Image"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(40, 264)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnLoadImage
        '
        Me.btnLoadImage.Location = New System.Drawing.Point(40, 232)
        Me.btnLoadImage.Name = "btnLoadImage"
        Me.btnLoadImage.Size = New System.Drawing.Size(80, 24)
        Me.btnLoadImage.TabIndex = 1
        Me.btnLoadImage.Text = "Load Image"
        '
        'picSignature
        '
        Me.picSignature.BackColor = System.Drawing.SystemColors.Window
        Me.picSignature.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSignature.Image = CType(resources.GetObject("picSignature.Image"), System.Drawing.Image)
        Me.picSignature.Location = New System.Drawing.Point(8, 24)
        Me.picSignature.Name = "picSignature"
        Me.picSignature.Size = New System.Drawing.Size(200, 150)
        Me.picSignature.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSignature.TabIndex = 174
        Me.picSignature.TabStop = False
        '
        'infImageSize
        '
        Me.infImageSize.Location = New System.Drawing.Point(8, 184)
        Me.infImageSize.Name = "infImageSize"
        Me.infImageSize.Size = New System.Drawing.Size(200, 40)
        Me.infImageSize.TabIndex = 178
        Me.infImageSize.Text = "*Image size 200x150 pixels, or any size with same ratio, otherwise image will dis" & _
            "tort."
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 296)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlFullName})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(216, 22)
        Me.barInfo.TabIndex = 179
        Me.barInfo.Text = "Info"
        '
        'pnlFullName
        '
        Me.pnlFullName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlFullName.Width = 200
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
        'frmSignature
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(216, 318)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.infImageSize)
        Me.Controls.Add(Me.lblSignature)
        Me.Controls.Add(Me.btnClearImage)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnLoadImage)
        Me.Controls.Add(Me.picSignature)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSignature"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Signature Editor"
        CType(Me.pnlFullName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
