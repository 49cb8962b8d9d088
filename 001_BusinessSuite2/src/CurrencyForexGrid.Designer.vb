Partial Class CurrencyForexGrid
    Inherits System.Windows.Forms.DataGrid

    Private components As System.ComponentModel.IContainer

    'The control overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'CurrencyForexGrid
        '
        Me.CaptionText = "Currency Forex"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(512, 240)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
