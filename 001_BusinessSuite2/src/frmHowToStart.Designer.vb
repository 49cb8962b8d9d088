<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHowToStart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnExportToTextFile As System.Windows.Forms.Button
    Friend WithEvents txtHowToStart As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkTutorialStart As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTutorialSetup As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnExportToTextFile = New System.Windows.Forms.Button()
        Me.txtHowToStart = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkTutorialStart = New System.Windows.Forms.LinkLabel()
        Me.lnkTutorialSetup = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(464, 536)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnExportToTextFile
        '
        Me.btnExportToTextFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExportToTextFile.Location = New System.Drawing.Point(384, 536)
        Me.btnExportToTextFile.Name = "btnExportToTextFile"
        Me.btnExportToTextFile.Size = New System.Drawing.Size(75, 24)
        Me.btnExportToTextFile.TabIndex = 0
        Me.btnExportToTextFile.Text = "Export"
        Me.ToolTip1.SetToolTip(Me.btnExportToTextFile, "Export to Text File")
        '
        'txtHowToStart
        '
        Me.txtHowToStart.Location = New System.Drawing.Point(8, 8)
        Me.txtHowToStart.Multiline = True
        Me.txtHowToStart.Name = "txtHowToStart"
        Me.txtHowToStart.ReadOnly = True
        Me.txtHowToStart.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHowToStart.Size = New System.Drawing.Size(528, 496)
        Me.txtHowToStart.TabIndex = 33
        '
        'lnkTutorialStart
        '
        Me.lnkTutorialStart.Location = New System.Drawing.Point(8, 544)
        Me.lnkTutorialStart.Name = "lnkTutorialStart"
        Me.lnkTutorialStart.Size = New System.Drawing.Size(192, 16)
        Me.lnkTutorialStart.TabIndex = 3
        Me.lnkTutorialStart.TabStop = True
        Me.lnkTutorialStart.Text = "Tutorial - Initialize"
        '
        'lnkTutorialSetup
        '
        Me.lnkTutorialSetup.Location = New System.Drawing.Point(8, 520)
        Me.lnkTutorialSetup.Name = "lnkTutorialSetup"
        Me.lnkTutorialSetup.Size = New System.Drawing.Size(192, 16)
        Me.lnkTutorialSetup.TabIndex = 2
        Me.lnkTutorialSetup.TabStop = True
        Me.lnkTutorialSetup.Text = "Tutorial - Setup database"
        '
        'frmHowToStart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.lnkTutorialSetup)
        Me.Controls.Add(Me.lnkTutorialStart)
        Me.Controls.Add(Me.txtHowToStart)
        Me.Controls.Add(Me.btnExportToTextFile)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmHowToStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "How to start"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
