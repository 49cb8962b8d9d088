<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateUserLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnUpdateLicense = New System.Windows.Forms.Button()
        Me.infDescribe = New System.Windows.Forms.Label()
        Me.infApplicable = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(214, 127)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnUpdateLicense
        '
        Me.btnUpdateLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateLicense.Location = New System.Drawing.Point(133, 127)
        Me.btnUpdateLicense.Name = "btnUpdateLicense"
        Me.btnUpdateLicense.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdateLicense.TabIndex = 3
        Me.btnUpdateLicense.Text = "Update"
        Me.btnUpdateLicense.UseVisualStyleBackColor = True
        '
        'infDescribe
        '
        Me.infDescribe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.infDescribe.Location = New System.Drawing.Point(12, 9)
        Me.infDescribe.Name = "infDescribe"
        Me.infDescribe.Size = New System.Drawing.Size(273, 59)
        Me.infDescribe.TabIndex = 5
        Me.infDescribe.Text = "Use this function when one of your devices with User License was spoiled, and you " & _
            "wish to transfer the license to another device, but you unable to cancel the lic" & _
            "ense from that device."
        '
        'infApplicable
        '
        Me.infApplicable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.infApplicable.Location = New System.Drawing.Point(12, 68)
        Me.infApplicable.Name = "infApplicable"
        Me.infApplicable.Size = New System.Drawing.Size(273, 48)
        Me.infApplicable.TabIndex = 6
        Me.infApplicable.Text = "It only applicable to User License and you must contact Fabrikam Ltd " & _
            "to update the server before proceed, otherwise it won't works."
        '
        'frmUpdateUserLicense
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(297, 158)
        Me.Controls.Add(Me.infApplicable)
        Me.Controls.Add(Me.infDescribe)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnUpdateLicense)
        Me.MaximizeBox = False
        Me.Name = "frmUpdateUserLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update User License"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnUpdateLicense As System.Windows.Forms.Button
    Friend WithEvents infDescribe As System.Windows.Forms.Label
    Friend WithEvents infApplicable As System.Windows.Forms.Label
End Class
