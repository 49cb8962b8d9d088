' A help dialog form: clicking its link opens a tutorial page on the suite's web domain in the
' default browser, and its OK button closes the form.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Public Class frmHelp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private clsNebula As NebulaClassLibrary.NebulaClass = New NebulaClassLibrary.NebulaClass
    Private clsMDIClass As New clsMDIClass
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' The URL joins mdiBusinessSuite2's DOMAIN and PRODUCT_ID with a fixed topic, and
            ' Process.Start hands it to the shell to open.
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & CStr(mdiBusinessSuite2.PRODUCT_ID) & "&TopicID=54")
        Catch ex As System.Exception
            ' If the launch throws, the message shows the same URL so the user can open it in
            ' another browser.
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & CStr(mdiBusinessSuite2.PRODUCT_ID) & "&TopicID=54' with other browser")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()

    End Sub
End Class
