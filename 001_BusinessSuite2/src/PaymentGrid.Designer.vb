Partial Class PaymentGrid

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' PaymentGrid
        ' 
        Me.CaptionText = "Payment"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(368, 288)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
