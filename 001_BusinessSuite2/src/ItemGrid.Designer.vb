Partial Class ItemGrid
    Inherits System.Windows.Forms.DataGrid

    'Windows Form Designer support
    Private components As System.ComponentModel.IContainer

    protected Overloads Overrides Sub Dispose(ByVal disposing as Boolean)
        if disposing then
            if not (components is Nothing) then
                components.Dispose()
            end if
        end if
        MyBase.Dispose(disposing)
    end Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(992, 150)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
