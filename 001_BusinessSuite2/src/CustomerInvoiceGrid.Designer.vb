Partial Class CustomerInvoiceGrid
	Inherits System.Windows.Forms.DataGrid

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		CaptionText = "Customer Invoice"
		Me.ReadOnly = True
		Size = New System.Drawing.Size(496, 150)
		Me.TabStop = False
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub

End Class
