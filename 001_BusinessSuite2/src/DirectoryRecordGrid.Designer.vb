Partial Class DirectoryRecordGrid
  Inherits System.Windows.Forms.DataGrid

    'Overrides dispose so that the component List is cleaned up.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Name = "DirectoryRecordGrid"
        Me.Size = New System.Drawing.Size(768, 150)
    End Sub

End Class
