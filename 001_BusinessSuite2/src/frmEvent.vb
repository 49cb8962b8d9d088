''' <summary>
''' Non-modal log window for long-running work that lets the caller report progress without leaving
''' its own loop. Each message overload appends to lstEvent, selects the newest line and shows the
''' form. It then pumps Application.DoEvents so the window repaints while the caller keeps the UI
''' thread busy. Overloads differ in whether they also set the title, the OK button or the progress
''' bar, and the message-only ones hide the bar. Clear empties the log between runs.
''' </summary>
Public Class frmEvent

#Region "Private Procite"

    Public Sub Clear()
        With lstEvent
            .Items.Clear()
        End With
    End Sub

    Public Sub Display(ByVal sTitle As String, ByVal sMessage As String, ByVal bEnableButton As Boolean)
        ' VB treats Nothing and "" as equal here, so an empty message is ignored too, and the
        ' title and button stay unchanged.
        If sMessage = Nothing Then
            Exit Sub
        Else
            Me.Text = sTitle
            With lstEvent
                .Items.Add(sMessage)
                ' Selecting the last item keeps the newest message scrolled into view.
                .SelectedIndex = .Items.Count - 1
            End With
            ' Passing False stops the window from being closed with OK until a later call passes
            ' True.
            btnOK.Enabled = bEnableButton
            prgProgress.Visible = False
            Me.Show()
            ' DoEvents lets the form paint and handle OK clicks while the caller still holds the
            ' UI thread.
            Application.DoEvents()
        End If
    End Sub

    Public Sub Display(ByVal sMessage As String)
        If sMessage = Nothing Then
            Exit Sub
        Else
            With lstEvent
                .Items.Add(sMessage)
                .SelectedIndex = .Items.Count - 1
            End With
            prgProgress.Visible = False
            Me.Show()
            Application.DoEvents()
        End If
    End Sub

    Public Sub Display(ByVal sMessage As String, ByVal iTotal As Integer, ByVal iLine As Integer)
        If sMessage = Nothing Then
            Exit Sub
        Else
            With lstEvent
                .Items.Add(sMessage)
                .SelectedIndex = .Items.Count - 1
            End With
            ' Maximum goes first since Value outside Minimum..Maximum throws. The bar is made
            ' visible again in case a message-only overload hid it.
            prgProgress.Maximum = iTotal
            prgProgress.Value = iLine
            prgProgress.Visible = True
            Me.Show()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Progress-only update with no message check; for example, iTotal 200 and iLine 50 shows a
    ''' quarter-filled bar.
    ''' </summary>
    Public Sub Display(ByVal iTotal As Integer, ByVal iLine As Integer)
        prgProgress.Maximum = iTotal
        prgProgress.Value = iLine
        prgProgress.Visible = True
        Me.Show()
        Application.DoEvents()
    End Sub

    Public Sub Display(ByVal sMessage As String, ByVal bEnableButton As Boolean)
        If sMessage = Nothing Then
            Exit Sub
        Else
            With lstEvent
                .Items.Add(sMessage)
                .SelectedIndex = .Items.Count - 1
            End With
            btnOK.Enabled = bEnableButton
            prgProgress.Visible = False
            Me.Show()
            Application.DoEvents()
        End If
    End Sub

#End Region

#Region "Button Event"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

#End Region

End Class
