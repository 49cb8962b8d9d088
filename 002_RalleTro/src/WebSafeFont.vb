Option Explicit On

''' <summary>
''' Pick-only combo of web-safe font families. Each item is a CSS font-family list, ending in
''' its generic family, so the site builder writes Text straight into its style sheet.
''' </summary>
Public Class WebSafeFont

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

    Public Sub LoadWebSafeFont()
        sbrFillWebSafeFont()
    End Sub

    Private Sub sbrFillWebSafeFont()

        Dim cbItems As System.Windows.Forms.ComboBox.ObjectCollection

        cbItems = Me.Items
        cbItems.Clear()

        ' The site builder saves and restores the index, so new fonts go at the end.
        cbItems.Add("Arial, Helvetica, sans-serif")
        cbItems.Add("'Arial Black', Gadget, sans-serif")
        cbItems.Add("'Comic Sans MS', cursive, sans-serif")
        cbItems.Add("Impact, Charcoal, sans-serif")
        cbItems.Add("'Lucida Sans Unicode', 'Lucida Grande', sans-serif")
        cbItems.Add("Tahoma, Geneva, sans-serif")
        cbItems.Add("'Trebuchet MS', Helvetica, sans-serif")
        cbItems.Add("Verdana, Geneva, sans-serif")
        cbItems.Add("Georgia, serif")
        cbItems.Add("'Palatino Linotype', 'Book Antiqua', Palatino, serif")
        cbItems.Add("'Times New Roman', Times, serif")
        cbItems.Add("'Courier New', Courier, monospace")
        cbItems.Add("'Lucida Console', Monaco, monospace")

        cbItems = Nothing
        Me.SelectedIndex = 0
        Me.sLastText = Me.Text

    End Sub

#Region "Change Back To Last Value"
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
