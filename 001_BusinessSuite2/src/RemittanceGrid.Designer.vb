Partial Class RemittanceGrid
    Inherits System.Windows.Forms.DataGrid

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'RemittanceGrid
        '
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(992, 150)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
