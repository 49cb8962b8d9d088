Partial Class frmChangeLabel
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lvwTranslate As System.Windows.Forms.ListView
    Friend WithEvents colControlLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents colControlName As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtControlLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblControlLabel As System.Windows.Forms.Label
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents infAttentionImproperChangeText As System.Windows.Forms.Label
    Friend WithEvents txtShortForm As System.Windows.Forms.TextBox
    Friend WithEvents infSystemUseShortForm As System.Windows.Forms.Label
    Friend WithEvents gbxShortForm As System.Windows.Forms.GroupBox
    Friend WithEvents infChangeAfterReOpen As System.Windows.Forms.Label
    Friend WithEvents colControlType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMaxLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents infRequirement As System.Windows.Forms.Label
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

    'NOTE: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeLabel))
        Me.lvwTranslate = New System.Windows.Forms.ListView
        Me.colControlLabel = New System.Windows.Forms.ColumnHeader
        Me.colControlName = New System.Windows.Forms.ColumnHeader
        Me.colControlType = New System.Windows.Forms.ColumnHeader
        Me.colMaxLength = New System.Windows.Forms.ColumnHeader
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnChange = New System.Windows.Forms.Button
        Me.txtControlLabel = New System.Windows.Forms.TextBox
        Me.lblControlLabel = New System.Windows.Forms.Label
        Me.btnDefault = New System.Windows.Forms.Button
        Me.infAttentionImproperChangeText = New System.Windows.Forms.Label
        Me.txtShortForm = New System.Windows.Forms.TextBox
        Me.infSystemUseShortForm = New System.Windows.Forms.Label
        Me.gbxShortForm = New System.Windows.Forms.GroupBox
        Me.infChangeAfterReOpen = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infRequirement = New System.Windows.Forms.Label
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.gbxShortForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwTranslate
        '
        Me.lvwTranslate.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colControlLabel, Me.colControlName, Me.colControlType, Me.colMaxLength})
        Me.lvwTranslate.FullRowSelect = True
        Me.lvwTranslate.GridLines = True
        Me.lvwTranslate.Location = New System.Drawing.Point(8, 8)
        Me.lvwTranslate.Name = "lvwTranslate"
        Me.lvwTranslate.Size = New System.Drawing.Size(376, 424)
        Me.lvwTranslate.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwTranslate.TabIndex = 0
        Me.lvwTranslate.UseCompatibleStateImageBehavior = False
        Me.lvwTranslate.View = System.Windows.Forms.View.Details
        '
        'colControlLabel
        '
        Me.colControlLabel.Text = "Label"
        Me.colControlLabel.Width = 350
        '
        'colControlName
        '
        Me.colControlName.Text = "Name"
        Me.colControlName.Width = 0
        '
        'colControlType
        '
        Me.colControlType.Text = "Type"
        Me.colControlType.Width = 0
        '
        'colMaxLength
        '
        Me.colMaxLength.Text = "MaxLength"
        Me.colMaxLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMaxLength.Width = 0
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(312, 592)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnChange
        '
        Me.btnChange.Location = New System.Drawing.Point(152, 592)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(72, 23)
        Me.btnChange.TabIndex = 2
        Me.btnChange.Text = "C&hange"
        '
        'txtControlLabel
        '
        Me.txtControlLabel.Location = New System.Drawing.Point(8, 456)
        Me.txtControlLabel.MaxLength = 200
        Me.txtControlLabel.Name = "txtControlLabel"
        Me.txtControlLabel.Size = New System.Drawing.Size(376, 20)
        Me.txtControlLabel.TabIndex = 1
        '
        'lblControlLabel
        '
        Me.lblControlLabel.Location = New System.Drawing.Point(8, 440)
        Me.lblControlLabel.Name = "lblControlLabel"
        Me.lblControlLabel.Size = New System.Drawing.Size(96, 16)
        Me.lblControlLabel.TabIndex = 4
        Me.lblControlLabel.Text = "Label"
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(232, 592)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(72, 23)
        Me.btnDefault.TabIndex = 3
        Me.btnDefault.Text = "Default"
        '
        'infAttentionImproperChangeText
        '
        Me.infAttentionImproperChangeText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.infAttentionImproperChangeText.ForeColor = System.Drawing.Color.Red
        Me.infAttentionImproperChangeText.Location = New System.Drawing.Point(144, 480)
        Me.infAttentionImproperChangeText.Name = "infAttentionImproperChangeText"
        Me.infAttentionImproperChangeText.Size = New System.Drawing.Size(240, 32)
        Me.infAttentionImproperChangeText.TabIndex = 18
        Me.infAttentionImproperChangeText.Text = "Attention: Improper changing of label may confuse user and lead to error. "
        '
        'txtShortForm
        '
        Me.txtShortForm.Location = New System.Drawing.Point(8, 16)
        Me.txtShortForm.MaxLength = 10
        Me.txtShortForm.Name = "txtShortForm"
        Me.txtShortForm.Size = New System.Drawing.Size(112, 20)
        Me.txtShortForm.TabIndex = 0
        '
        'infSystemUseShortForm
        '
        Me.infSystemUseShortForm.Location = New System.Drawing.Point(8, 40)
        Me.infSystemUseShortForm.Name = "infSystemUseShortForm"
        Me.infSystemUseShortForm.Size = New System.Drawing.Size(112, 88)
        Me.infSystemUseShortForm.TabIndex = 21
        Me.infSystemUseShortForm.Text = "System will use Short Form when insufficient space for Label. Original Label will" & _
            " apply when Short Form did not provide."
        '
        'gbxShortForm
        '
        Me.gbxShortForm.Controls.Add(Me.infSystemUseShortForm)
        Me.gbxShortForm.Controls.Add(Me.txtShortForm)
        Me.gbxShortForm.Location = New System.Drawing.Point(8, 480)
        Me.gbxShortForm.Name = "gbxShortForm"
        Me.gbxShortForm.Size = New System.Drawing.Size(128, 136)
        Me.gbxShortForm.TabIndex = 2
        Me.gbxShortForm.TabStop = False
        Me.gbxShortForm.Text = "Short Form"
        '
        'infChangeAfterReOpen
        '
        Me.infChangeAfterReOpen.Location = New System.Drawing.Point(144, 520)
        Me.infChangeAfterReOpen.Name = "infChangeAfterReOpen"
        Me.infChangeAfterReOpen.Size = New System.Drawing.Size(240, 16)
        Me.infChangeAfterReOpen.TabIndex = 23
        Me.infChangeAfterReOpen.Text = "*Some Label will take effect after re-open."
        '
        'infRequirement
        '
        Me.infRequirement.Location = New System.Drawing.Point(144, 536)
        Me.infRequirement.Name = "infRequirement"
        Me.infRequirement.Size = New System.Drawing.Size(240, 16)
        Me.infRequirement.TabIndex = 24
        Me.infRequirement.Text = "**Requirement level: Supervisor or higher."
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(152, 560)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(88, 16)
        Me.lnkTutorial.TabIndex = 5
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmChangeLabel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 622)
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.infRequirement)
        Me.Controls.Add(Me.infChangeAfterReOpen)
        Me.Controls.Add(Me.gbxShortForm)
        Me.Controls.Add(Me.txtControlLabel)
        Me.Controls.Add(Me.infAttentionImproperChangeText)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.lblControlLabel)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lvwTranslate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmChangeLabel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Label"
        Me.gbxShortForm.ResumeLayout(False)
        Me.gbxShortForm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
