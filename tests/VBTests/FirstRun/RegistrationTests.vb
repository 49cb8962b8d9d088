Imports System.Net
Imports BusinessSuite2

Namespace FirstRun

    ''' <summary>
    ''' Sharing the FirstRun collection keeps this test from running alongside the other FirstRun
    ''' tests, because it swaps the shared DOMAIN and CONFIG_HASHTABLE for its own values.
    ''' </summary>
    <Collection("FirstRun")>
    Public Class RegistrationTests

        ''' <summary>
        ''' Registration sends the key to DOMAIN/Register.aspx; the licence server refuses (here a
        ''' loopback listener standing in for it, as DOMAIN points at this machine): the refusal is
        ''' shown and the licence stays a trial.
        ''' </summary>
        <Fact>
        Public Sub Register_RefusedByLicenceServer_ShowsRefusalAndKeepsTrial()
            ' The port is drawn from 18000 to 18999 to make a clash with a still-bound listener
            ' less likely; for example, Next(1000) returning 437 gives port 18437.
            Dim iPort As Integer = 18000 + New Random().Next(1000)
            Dim sRequest As String = ""
            ' The old values are saved so that the Finally block can restore them for later tests,
            ' whether the asserts pass or fail.
            Dim sOldDomain As String = mdiBusinessSuite2.DOMAIN
            Dim htOldConfig As Hashtable = mdiBusinessSuite2.CONFIG_HASHTABLE
            Using lsnLicence As New HttpListener
                lsnLicence.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
                lsnLicence.Start()
                ' Only one context is awaited, so the listener answers just the first request. It
                ' records that request's path and query for the asserts below, then replies with
                ' pipe-separated fields.
                lsnLicence.BeginGetContext(Sub(ar)
                                               Dim ctx As HttpListenerContext = lsnLicence.EndGetContext(ar)
                                               sRequest = ctx.Request.Url.PathAndQuery
                                               Dim aReply() As Byte = Text.Encoding.ASCII.GetBytes("False|Registration refused|This licence key is not valid.")
                                               ctx.Response.OutputStream.Write(aReply, 0, aReply.Length)
                                               ctx.Response.Close()
                                           End Sub, Nothing)
                Try
                    ' The scheme and port are included, so the program's Register.aspx request
                    ' reaches the loopback listener.
                    mdiBusinessSuite2.DOMAIN = "http://127.0.0.1:" & iPort
                    ' A known trial configuration means the asserts can only pass if the refusal
                    ' leaves the Edition and License values as they are.
                    mdiBusinessSuite2.CONFIG_HASHTABLE = New Hashtable From {{"Edition", "Basic"}, {"License", "Trial"}, {"Trial Expiry", Today.AddDays(30).ToString("yyy-MM-dd")}, {"UUID", "3d1219c7"}, {"ProcessorID", ""}}
                    Using drv As New DialogDriver
                        ' The driver runs this handler on the form's thread. It closes the refusal
                        ' box during Register's click, and Exit then ends ShowDialog.
                        drv.Handlers("frmRegistration") = Sub(frm)
                                                              DialogDriver.Find(Of TextBox)(frm, "txtLicenseKey").Text = "ABCD-EFGH-IJKL"
                                                              DialogDriver.Click(frm, "btnRegister")
                                                              DialogDriver.Click(frm, "btnExit")
                                                          End Sub
                        Using frm As New frmRegistration
                            frm.ShowDialog()
                        End Using
                        ' Exactly one message is expected: the reply's second and third fields,
                        ' joined by a newline, under the dialog's title.
                        Assert.Equal(New String() {"Registration: Registration refused" & vbNewLine & "This licence key is not valid."}, drv.Messages.ToArray)
                    End Using
                    ' Only the start and the key/task part are checked; the fields between them
                    ' are not pinned.
                    Assert.StartsWith("/Register.aspx?ProductID=9&Version=202&", sRequest)
                    Assert.Contains("&LicenseKey=ABCD-EFGH-IJKL&Task=Register", sRequest)
                    Assert.Equal("Trial", CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("License")))
                    Assert.Equal("Basic", CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")))
                Finally
                    mdiBusinessSuite2.DOMAIN = sOldDomain
                    mdiBusinessSuite2.CONFIG_HASHTABLE = htOldConfig
                End Try
            End Using
        End Sub

    End Class

End Namespace
