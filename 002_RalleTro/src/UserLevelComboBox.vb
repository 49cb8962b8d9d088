Option Explicit On

''' <summary>
''' Pick-only combo of the user access levels 0 (no access) to 5 (the top level a local admin
''' gets), in the program's RIGHT_* scale. The items are the Integer levels.
''' </summary>
Public Class UserLevelComboBox

    Private sLastText As String

    ''' <summary>
    ''' Nothing in the program loads the list, so it is filled here, ready on creation.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        sbrFillUserLevel()
    End Sub

    Private Sub sbrFillUserLevel()

        Dim cbItems As System.Windows.Forms.ComboBox.ObjectCollection
        Dim iLevel As Integer

        cbItems = Me.Items
        cbItems.Clear()

        For iLevel = 0 To 5
            cbItems.Add(iLevel)
        Next

        cbItems = Nothing
        Me.SelectedIndex = 0
        Me.sLastText = Me.Text

    End Sub

#Region "Change Back To Last Value"
    Private Sub Me_KeyUp(ByVal sender As Object,
              ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Me.Text = Me.sLastText
    End Sub

    Private Sub Me_SelectedIndexChanged(ByVal sender As Object,
              ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        Me.sLastText = Me.Text
    End Sub
#End Region

End Class
