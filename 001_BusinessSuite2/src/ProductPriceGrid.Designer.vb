Partial Class ProductPriceGrid
    Inherits System.Windows.Forms.DataGrid

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CaptionText = "Product Price"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(368, 120)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
