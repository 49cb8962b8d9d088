<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseSetup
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
        Me.components = New System.ComponentModel.Container
        Me.gbxServer = New System.Windows.Forms.GroupBox
        Me.infServerName = New System.Windows.Forms.Label
        Me.chkDatabaseEngine = New System.Windows.Forms.CheckBox
        Me.chkLoginSetup = New System.Windows.Forms.CheckBox
        Me.chkDatabaseAttached = New System.Windows.Forms.CheckBox
        Me.chkUserSetup = New System.Windows.Forms.CheckBox
        Me.infSetup = New System.Windows.Forms.Label
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxServer.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxServer
        '
        Me.gbxServer.Controls.Add(Me.infServerName)
        Me.gbxServer.Controls.Add(Me.chkDatabaseEngine)
        Me.gbxServer.Controls.Add(Me.chkLoginSetup)
        Me.gbxServer.Controls.Add(Me.chkDatabaseAttached)
        Me.gbxServer.Controls.Add(Me.chkUserSetup)
        Me.gbxServer.Location = New System.Drawing.Point(8, 0)
        Me.gbxServer.Name = "gbxServer"
        Me.gbxServer.Size = New System.Drawing.Size(422, 89)
        Me.gbxServer.TabIndex = 0
        Me.gbxServer.TabStop = False
        Me.gbxServer.Text = "SQL Server"
        '
        'infServerName
        '
        Me.infServerName.Location = New System.Drawing.Point(8, 16)
        Me.infServerName.Name = "infServerName"
        Me.infServerName.Size = New System.Drawing.Size(406, 16)
        Me.infServerName.TabIndex = 0
        Me.infServerName.Text = "Server Name:"
        '
        'chkDatabaseEngine
        '
        Me.chkDatabaseEngine.AutoCheck = False
        Me.chkDatabaseEngine.Location = New System.Drawing.Point(8, 38)
        Me.chkDatabaseEngine.Name = "chkDatabaseEngine"
        Me.chkDatabaseEngine.Size = New System.Drawing.Size(200, 20)
        Me.chkDatabaseEngine.TabIndex = 1
        Me.chkDatabaseEngine.TabStop = False
        Me.chkDatabaseEngine.Text = "Database Engine Installed"
        '
        'chkLoginSetup
        '
        Me.chkLoginSetup.AutoCheck = False
        Me.chkLoginSetup.Location = New System.Drawing.Point(214, 38)
        Me.chkLoginSetup.Name = "chkLoginSetup"
        Me.chkLoginSetup.Size = New System.Drawing.Size(200, 20)
        Me.chkLoginSetup.TabIndex = 2
        Me.chkLoginSetup.TabStop = False
        Me.chkLoginSetup.Text = "Login Setup"
        '
        'chkDatabaseAttached
        '
        Me.chkDatabaseAttached.AutoCheck = False
        Me.chkDatabaseAttached.Location = New System.Drawing.Point(8, 62)
        Me.chkDatabaseAttached.Name = "chkDatabaseAttached"
        Me.chkDatabaseAttached.Size = New System.Drawing.Size(200, 20)
        Me.chkDatabaseAttached.TabIndex = 3
        Me.chkDatabaseAttached.TabStop = False
        Me.chkDatabaseAttached.Text = "Database Attached"
        '
        'chkUserSetup
        '
        Me.chkUserSetup.AutoCheck = False
        Me.chkUserSetup.Location = New System.Drawing.Point(214, 62)
        Me.chkUserSetup.Name = "chkUserSetup"
        Me.chkUserSetup.Size = New System.Drawing.Size(200, 20)
        Me.chkUserSetup.TabIndex = 4
        Me.chkUserSetup.TabStop = False
        Me.chkUserSetup.Text = "User Setup"
        '
        'infSetup
        '
        Me.infSetup.Location = New System.Drawing.Point(8, 92)
        Me.infSetup.Name = "infSetup"
        Me.infSetup.Size = New System.Drawing.Size(422, 43)
        Me.infSetup.TabIndex = 1
        Me.infSetup.Text = "Setup prepares the SQL Server instance NEBULA08 on this computer: logins, the " & _
            "database and its user. Run it as administrator once the database engine is inst" & _
            "alled."
        '
        'btnSetup
        '
        Me.btnSetup.Location = New System.Drawing.Point(270, 138)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(72, 23)
        Me.btnSetup.TabIndex = 2
        Me.btnSetup.Text = "Setup"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(350, 138)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Close"
        '
        'frmDatabaseSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(435, 167)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbxServer)
        Me.Controls.Add(Me.infSetup)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDatabaseSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Setup"
        Me.gbxServer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxServer As System.Windows.Forms.GroupBox
    Friend WithEvents infServerName As System.Windows.Forms.Label
    Friend WithEvents chkDatabaseEngine As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoginSetup As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatabaseAttached As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserSetup As System.Windows.Forms.CheckBox
    Friend WithEvents infSetup As System.Windows.Forms.Label
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
