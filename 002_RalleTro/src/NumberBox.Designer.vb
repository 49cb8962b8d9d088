Partial Class NumberBox
    Inherits TextBox

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'NumberBox
        '
        Me.MaxLength = 21
        Me.Text = "0"
        Me.TextAlign = HorizontalAlignment.Right

    End Sub

End Class
