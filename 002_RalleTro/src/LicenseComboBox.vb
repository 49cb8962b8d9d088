Option Explicit On

''' <summary>
''' Pick-only combo of the licence states the program keeps under CONFIG_HASHTABLE("License").
''' It only shows a state; it reads and sets no licence itself.
''' </summary>
Public Class LicenseComboBox

    Private sLastText As String

    ''' <summary>
    ''' Nothing in the program loads the list, so it is filled here, ready on creation.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        sbrFillLicense()
    End Sub

    Private Sub sbrFillLicense()

        Dim cbItems As System.Windows.Forms.ComboBox.ObjectCollection

        cbItems = Me.Items
        cbItems.Clear()

        cbItems.Add("Trial")
        cbItems.Add("Paid")
        cbItems.Add("Expired")
        cbItems.Add("Suspended")
        cbItems.Add("Cancelled")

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
