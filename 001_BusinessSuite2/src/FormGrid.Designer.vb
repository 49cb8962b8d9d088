Partial Class FormGrid
    Inherits System.Windows.Forms.DataGrid
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'FormGrid
        '
        Me.CaptionText = "Form"
        Me.Size = New System.Drawing.Size(768, 150)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
