Imports System.ComponentModel
Partial Class MaterialReceiveGrid
    Inherits DataGrid

    Private components As IContainer

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Requirede by the Windows Form Designer
    ' Do note modify this using Code Editor
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'MaterialReceiveGrid
        '
        Me.CaptionText = "Material Receive"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(496, 180)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
