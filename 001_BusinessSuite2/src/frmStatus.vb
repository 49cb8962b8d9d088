''' <summary>
''' Status window whose Show overload sets the caption and message, displays the form, and calls
''' DoEvents so the text paints. It can then block the calling thread for the given seconds.
''' </summary>
Public Class frmStatus

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ' 不要用 infStatus.Show方式 很容易造成程式暫停在 Show 函數那行
    Public Overloads Sub Show(ByVal Message As String, Optional ByVal sCaption As String = "Status", Optional ByVal iDelaySecond As Integer = 0)
        Me.Text = sCaption
        Me.infStatus.Text = Message
        Me.Show()
        Application.DoEvents()
        If iDelaySecond > 0 Then
            System.Threading.Thread.Sleep(1000 * iDelaySecond)
        End If
    End Sub
#End Region

End Class
