Partial Class AccountGrid
    Inherits System.Windows.Forms.DataGrid

    'Overrides dispose so that you can clean up the component list.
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

    'Required by the Windows Form Designer
    'Do not modify the following code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.CaptionText = "Bank Account"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(768, 150)
        Me.TabStop = False

        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
