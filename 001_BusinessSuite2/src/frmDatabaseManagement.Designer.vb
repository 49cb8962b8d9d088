<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseManagement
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnBackupData = New System.Windows.Forms.Button
        Me.btnRestoreData = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.gbxDatabase = New System.Windows.Forms.GroupBox
        Me.infEagleDatabase = New System.Windows.Forms.Label
        Me.btnRemoveData = New System.Windows.Forms.Button
        Me.infData = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.btnDuplicateDB = New System.Windows.Forms.Button
        Me.gbxMigrate = New System.Windows.Forms.GroupBox
        Me.infMigrateDatabase = New System.Windows.Forms.Label
        Me.btnCopyDatabase = New System.Windows.Forms.Button
        Me.btnAttachDatabase = New System.Windows.Forms.Button
        Me.btnDuplicateDemoDB = New System.Windows.Forms.Button
        Me.gbxDatabase.SuspendLayout()
        Me.gbxMigrate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBackupData
        '
        Me.btnBackupData.Location = New System.Drawing.Point(8, 16)
        Me.btnBackupData.Name = "btnBackupData"
        Me.btnBackupData.Size = New System.Drawing.Size(72, 23)
        Me.btnBackupData.TabIndex = 0
        Me.btnBackupData.Text = "Backup"
        '
        'btnRestoreData
        '
        Me.btnRestoreData.Location = New System.Drawing.Point(88, 16)
        Me.btnRestoreData.Name = "btnRestoreData"
        Me.btnRestoreData.Size = New System.Drawing.Size(72, 23)
        Me.btnRestoreData.TabIndex = 1
        Me.btnRestoreData.Text = "Restore"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(350, 138)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'gbxDatabase
        '
        Me.gbxDatabase.Controls.Add(Me.infEagleDatabase)
        Me.gbxDatabase.Controls.Add(Me.btnRestoreData)
        Me.gbxDatabase.Controls.Add(Me.btnBackupData)
        Me.gbxDatabase.Controls.Add(Me.btnRemoveData)
        Me.gbxDatabase.Location = New System.Drawing.Point(8, 0)
        Me.gbxDatabase.Name = "gbxDatabase"
        Me.gbxDatabase.Size = New System.Drawing.Size(248, 89)
        Me.gbxDatabase.TabIndex = 0
        Me.gbxDatabase.TabStop = False
        Me.gbxDatabase.Text = "Business Suite Database"
        '
        'infEagleDatabase
        '
        Me.infEagleDatabase.Location = New System.Drawing.Point(8, 54)
        Me.infEagleDatabase.Name = "infEagleDatabase"
        Me.infEagleDatabase.Size = New System.Drawing.Size(232, 32)
        Me.infEagleDatabase.TabIndex = 2
        Me.infEagleDatabase.Text = "Backup, restore damage database. Remove demo database."
        '
        'btnRemoveData
        '
        Me.btnRemoveData.Location = New System.Drawing.Point(168, 16)
        Me.btnRemoveData.Name = "btnRemoveData"
        Me.btnRemoveData.Size = New System.Drawing.Size(72, 23)
        Me.btnRemoveData.TabIndex = 2
        Me.btnRemoveData.Text = "Remove"
        '
        'infData
        '
        Me.infData.Location = New System.Drawing.Point(8, 92)
        Me.infData.Name = "infData"
        Me.infData.Size = New System.Drawing.Size(422, 43)
        Me.infData.TabIndex = 4
        Me.infData.Text = "Regular backup and copy you database is strongly recommanded, keep it safely in d" & _
            "ifferent location, in case of file corrupted, fire, thief or damage of the devic" & _
            "e."
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(8, 145)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(88, 16)
        Me.lnkTutorial.TabIndex = 5
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'btnDuplicateDB
        '
        Me.btnDuplicateDB.Location = New System.Drawing.Point(270, 138)
        Me.btnDuplicateDB.Name = "btnDuplicateDB"
        Me.btnDuplicateDB.Size = New System.Drawing.Size(72, 23)
        Me.btnDuplicateDB.TabIndex = 3
        Me.btnDuplicateDB.Text = "Duplicate"
        Me.btnDuplicateDB.Visible = False
        '
        'gbxMigrate
        '
        Me.gbxMigrate.Controls.Add(Me.infMigrateDatabase)
        Me.gbxMigrate.Controls.Add(Me.btnCopyDatabase)
        Me.gbxMigrate.Controls.Add(Me.btnAttachDatabase)
        Me.gbxMigrate.Location = New System.Drawing.Point(262, 0)
        Me.gbxMigrate.Name = "gbxMigrate"
        Me.gbxMigrate.Size = New System.Drawing.Size(168, 89)
        Me.gbxMigrate.TabIndex = 1
        Me.gbxMigrate.TabStop = False
        Me.gbxMigrate.Text = "Database Migration "
        '
        'infMigrateDatabase
        '
        Me.infMigrateDatabase.Location = New System.Drawing.Point(5, 54)
        Me.infMigrateDatabase.Name = "infMigrateDatabase"
        Me.infMigrateDatabase.Size = New System.Drawing.Size(155, 32)
        Me.infMigrateDatabase.TabIndex = 201
        Me.infMigrateDatabase.Text = "Transfer database to another device."
        '
        'btnCopyDatabase
        '
        Me.btnCopyDatabase.Location = New System.Drawing.Point(8, 16)
        Me.btnCopyDatabase.Name = "btnCopyDatabase"
        Me.btnCopyDatabase.Size = New System.Drawing.Size(72, 23)
        Me.btnCopyDatabase.TabIndex = 0
        Me.btnCopyDatabase.Text = "Copy"
        '
        'btnAttachDatabase
        '
        Me.btnAttachDatabase.Location = New System.Drawing.Point(88, 16)
        Me.btnAttachDatabase.Name = "btnAttachDatabase"
        Me.btnAttachDatabase.Size = New System.Drawing.Size(72, 23)
        Me.btnAttachDatabase.TabIndex = 1
        Me.btnAttachDatabase.Text = "Attach"
        '
        'btnDuplicateDemoDB
        '
        Me.btnDuplicateDemoDB.Location = New System.Drawing.Point(164, 138)
        Me.btnDuplicateDemoDB.Name = "btnDuplicateDemoDB"
        Me.btnDuplicateDemoDB.Size = New System.Drawing.Size(92, 23)
        Me.btnDuplicateDemoDB.TabIndex = 2
        Me.btnDuplicateDemoDB.Text = "Duplicate Demo"
        Me.btnDuplicateDemoDB.Visible = False
        '
        'frmDatabaseManagement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(435, 167)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDuplicateDemoDB)
        Me.Controls.Add(Me.gbxMigrate)
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.infData)
        Me.Controls.Add(Me.gbxDatabase)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDuplicateDB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDatabaseManagement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Management"
        Me.gbxDatabase.ResumeLayout(False)
        Me.gbxMigrate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnBackupData As System.Windows.Forms.Button
    Friend WithEvents btnRestoreData As System.Windows.Forms.Button
    Friend WithEvents infData As System.Windows.Forms.Label
    Friend WithEvents gbxDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents infEagleDatabase As System.Windows.Forms.Label
    Friend WithEvents btnRemoveData As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents btnDuplicateDB As System.Windows.Forms.Button
    Friend WithEvents gbxMigrate As System.Windows.Forms.GroupBox
    Friend WithEvents btnAttachDatabase As System.Windows.Forms.Button
    Friend WithEvents infMigrateDatabase As System.Windows.Forms.Label
    Friend WithEvents btnDuplicateDemoDB As System.Windows.Forms.Button
    Friend WithEvents btnCopyDatabase As System.Windows.Forms.Button
End Class
