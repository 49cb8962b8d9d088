''' <summary>
''' On load, navigates the embedded browser to a news page and waits for the page to finish loading.
''' The query string carries the product ID, version, OS version, install month and a status built
''' from configuration entries. When the page completes, it makes sure FirstRunProgram.txt exists in
''' the application data directory and sets that file's last-access time to today.
''' </summary>
Public Class frmWebInfo
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private rwC As DataRow
    Private iCount As Integer
    Friend rbForceOpen As Boolean   ' True = Force show and check page always,0  False = Show if it have any News
    Private MDI As New mdiBusinessSuite2


    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With mdiBusinessSuite2.CONFIG_HASHTABLE
            webMain.Navigate(mdiBusinessSuite2.DOMAIN & "/News.aspx?ProductID=" & mdiBusinessSuite2.PRODUCT_ID.ToString _
                  & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION _
                  & "&OSVersion=" & Environment.OSVersion.Version.ToString _
                  & "&InstallMonth=" & CType(.Item("Install Date"), Date).ToString("yyy-MM") _
                  & "&Status=" & .Item("Database Engine Installed") & .Item("Login Setup") _
                  & .Item("Database Attached") & .Item("User Setup") & .Item("Initial Setup") _
                  & .Item("Demo"))
            ' Each check sleeps 1 second, up to 5 in all. If the page completes on the 5th check,
            ' this still returns True.
            If fxCheckPageComplete(5) Then
                ' The file is written only once, holding the date of first success;
                ' SetLastAccessTime below runs on every successful load.
                If Not System.IO.File.Exists(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "FirstRunProgram.txt") Then
                    clsNebula.存字串至文件檔(Today.ToString("yyy-MM-dd"), mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "FirstRunProgram.txt", True)
                End If
                System.IO.File.SetLastAccessTime(mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY & "FirstRunProgram.txt", Today)
            End If
        End With
    End Sub

    Private Function fxCheckPageComplete(ByVal iSecond As Integer) As Boolean
        Try
            iCount = 0
            Do
                iCount += 1
                ' The sleep comes before the first check, so the wait is at least one second even
                ' if the page is already complete.
                Threading.Thread.Sleep(1000)
                ' The browser runs on this UI thread, so DoEvents is what lets it progress while
                ' the loop waits.
                Application.DoEvents()
            Loop Until (webMain.ReadyState = WebBrowserReadyState.Complete Or iCount = iSecond)
            ' The state is checked again so that a timeout is told apart from a page that
            ' finished; any exception also counts as not complete.
            If webMain.ReadyState = WebBrowserReadyState.Complete Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
