Partial Class frmMenu
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdForm As BusinessSuite2.FormGrid
    Friend WithEvents btnUpdateAll As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button

    Friend WithEvents btnReverseAll As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdForm = New BusinessSuite2.FormGrid()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUpdateAll = New System.Windows.Forms.Button()
        Me.btnReverseAll = New System.Windows.Forms.Button()
        CType(Me.grdForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(248, 416)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
        '
        'grdForm
        '
        Me.grdForm.CaptionText = "Form"
        Me.grdForm.DataMember = ""
        Me.grdForm.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdForm.Location = New System.Drawing.Point(8, 8)
        Me.grdForm.Name = "grdForm"
        Me.grdForm.ShowColumn = BusinessSuite2.FormGrid.eGridStyle.MenuList_Auto
        Me.grdForm.Size = New System.Drawing.Size(312, 400)
        Me.grdForm.SortBy = BusinessSuite2.FormGrid.eSortOrder.MenuText
        Me.grdForm.TabIndex = 0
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
        'btnUpdateAll
        '
        Me.btnUpdateAll.Location = New System.Drawing.Point(168, 416)
        Me.btnUpdateAll.Name = "btnUpdateAll"
        Me.btnUpdateAll.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdateAll.TabIndex = 2
        Me.btnUpdateAll.Text = "Update All"
        '
        'btnReverseAll
        '
        Me.btnReverseAll.Location = New System.Drawing.Point(88, 416)
        Me.btnReverseAll.Name = "btnReverseAll"
        Me.btnReverseAll.Size = New System.Drawing.Size(72, 24)
        Me.btnReverseAll.TabIndex = 1
        Me.btnReverseAll.Text = "Reverse All"
        '
        'frmMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 446)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.btnReverseAll)
        Me.Controls.Add(Me.btnUpdateAll)
        Me.Controls.Add(Me.grdForm)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menu Editor"
        CType(Me.grdForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
