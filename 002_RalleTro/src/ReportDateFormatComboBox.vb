Option Explicit On 

Public Class ReportDateFormatComboBox

    ''' <summary>
    ''' Pattern string for the selected item, or empty when nothing is selected.
    ''' </summary>
    Public psDateFormat As String
    Public psDescription As String

    Private sLastText As String
    Private _AllowEdit As Boolean

    Public Property AllowEdit() As Boolean
        Get
            AllowEdit = _AllowEdit
        End Get
        Set(ByVal Value As Boolean)
            _AllowEdit = Value
            If _AllowEdit Then
                Me.ForeColor = System.Drawing.SystemColors.WindowText
            Else
                Me.ForeColor = System.Drawing.Color.Blue
            End If
        End Set
    End Property

    Public Sub LoadDate()
        sbrFillDated()
    End Sub

    ''' <summary>
    ''' Each item shows today's date in one pattern, so the user picks by example. The item order
    ''' must match the indexes in ReportDateFormatComboBox_SelectedIndexChanged, which map back to
    ''' the pattern strings.
    ''' </summary>
    Private Sub sbrFillDated()

        Dim cbItems As System.Windows.Forms.ComboBox.ObjectCollection

        cbItems = Me.Items
        cbItems.Clear()

        cbItems.Add(DateAndTime.Today.ToString("d-MMM-yy"))
        cbItems.Add(DateAndTime.Today.ToString("d-M-yy"))
        cbItems.Add(DateAndTime.Today.ToString("dd-MM-yy"))
        cbItems.Add(DateAndTime.Today.ToString("dd-MMM-yy"))

        cbItems = Nothing
        ' Selecting index 0 raises SelectedIndexChanged, which sets psDateFormat to "d-MMM-yy".
        Me.SelectedIndex = 0
        Me.sLastText = Me.Text

    End Sub

    Private Sub ReportDateFormatComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Select Case SelectedIndex
            Case 0
                psDateFormat = "d-MMM-yy"
            Case 1
                psDateFormat = "d-M-yy"
            Case 2
                psDateFormat = "dd-MM-yy"
            Case 3
                psDateFormat = "dd-MMM-yy"
            ' Index -1, as when the list has been cleared, empties the format.
            Case Else
                psDateFormat = ""
        End Select
    End Sub

    ''' <summary>
    ''' Reverts any typed text on key release unless AllowEdit is True.
    ''' </summary>
    Private Sub Me_KeyUp(ByVal sender As Object,
              ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If Not _AllowEdit Then
            Me.Text = Me.sLastText
        End If
    End Sub

    Private Sub Me_SelectedIndexChanged(ByVal sender As Object,
              ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        Me.sLastText = Me.Text
    End Sub


End Class
