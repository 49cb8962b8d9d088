Imports System.ComponentModel

Partial Class BankGrid
    Inherits DataGrid

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso (components IsNot Nothing) Then

            components.Dispose()

        End If

        MyBase.Dispose(disposing)

    End Sub

    'Required by the Component Designer.
    Private components As IContainer

    'NOTE: the following procedure is required by the Component Designer.
    'It must be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'BankGrid
        '
        Me.CaptionText = "Bank"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(768, 180)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
