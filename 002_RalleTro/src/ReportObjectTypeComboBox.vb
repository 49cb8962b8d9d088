Option Explicit On

Public Class ReportObjectTypeComboBox

    ''' <summary>
    ''' Text of the last selected item, written back on key release while editing is off.
    ''' </summary>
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

    Public Sub LoadReportObjectType()
        sbrFillObjectType()
    End Sub

    ''' <summary>
    ''' Clears before adding, so repeated loads do not duplicate items. Index 0 selects
    ''' "&lt;All&gt;" by default and records it as the text to restore.
    ''' </summary>
    Private Sub sbrFillObjectType()

        Dim cbItems As System.Windows.Forms.ComboBox.ObjectCollection

        cbItems = Me.Items
        cbItems.Clear()

        cbItems.Add("<All>")
        cbItems.Add("TextObject")
        cbItems.Add("FieldObject")
        cbItems.Add("BlobFieldObject")
        cbItems.Add("Section")
        cbItems.Add("LineObject")

        cbItems = Nothing
        Me.SelectedIndex = 0
        Me.sLastText = Me.Text

    End Sub


#Region "Change Back To Last Value"
    ''' <summary>
    ''' Unless AllowEdit is True, any typed text is replaced with the last selected item's text, so
    ''' the value can change only by picking from the list. The blue ForeColor set in AllowEdit
    ''' marks this state.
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
#End Region

End Class
