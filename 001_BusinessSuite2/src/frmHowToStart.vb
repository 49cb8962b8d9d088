Imports System.IO
Imports System.Text
Public Class frmHowToStart

    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsEagle As New EagleClass
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' iIndex and iMaxIndex hold the export loop's counter and last line index; they are form
    ''' fields, so their values remain after the export finishes.
    ''' </summary>
    Dim iIndex, iMaxIndex As Integer
    Dim sLine As String
    Dim sText As String
    Dim mbrOkCancel As MsgBoxResult
    Dim mbrYesNo As MsgBoxResult
    ''' <summary>
    ''' ctlForm and ctlContainer are used as For Each variables in the tooltip scan. Each recursive
    ''' call overwrites ctlContainer, but every loop takes its next control from its own enumerator,
    ''' so the walk is unaffected.
    ''' </summary>
    Dim ctlForm As Control, ctlContainer As Control
    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Starts the tooltip walk from the form's top-level controls only; controls nested deeper are
    ''' reached through the recursion in sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Gives the control a tooltip whose text comes from 載幫助, looked up by this form's name and the
    ''' control's name, then passed through 譯句子. The method then descends into the control's
    ''' children.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Array.IndexOf compares the exact runtime type, so a derived container type is only
            ' scanned if it is listed itself. For example, if a GroupBox holds a TextBox, the
            ' GroupBox always gets a tooltip, but the TextBox gets one only when GroupBox's type
            ' appears in ContainerType.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub frmHowToStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tooltips are attached only when the shared SHOW_TOOL_TIP flag is on; otherwise the scan
        ' is skipped entirely.
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If
        Me.WindowState = FormWindowState.Normal

        ' AppendLine ends each entry with Environment.NewLine, so the TextBox's Lines property
        ' later splits the text back into these same entries. The empty entries become blank lines
        ' that the export keeps.
        Dim sbHowToStart As New System.Text.StringBuilder

        sbHowToStart.AppendLine("How to start Business Suite")
        sbHowToStart.AppendLine("")
        sbHowToStart.AppendLine("* Before you can start, you must perform Database Setup first, for more detail, please click 'Tutorial - Setup database' link.'")
        sbHowToStart.AppendLine("")
        sbHowToStart.AppendLine("1. Login as Local Administrator: ")
        sbHowToStart.AppendLine("   a. Login to server or computer as Administrator")
        sbHowToStart.AppendLine("   b. Open the program from server or computer where the database installed.")
        sbHowToStart.AppendLine("   c. Open File -> Login -> check ""Local Administrator Login"" -> OK ")
        sbHowToStart.AppendLine("")
        sbHowToStart.AppendLine("2. Update Organization Information:")
        sbHowToStart.AppendLine("   a. Open Administration -> Organization Information")
        sbHowToStart.AppendLine("   b. Add organization particular and contact information; this information will be use as report letterhead in coming process.")
        sbHowToStart.AppendLine("")
        sbHowToStart.AppendLine("3. Initial setup:")
        sbHowToStart.AppendLine("   a. Open Administration -> Initialize")
        sbHowToStart.AppendLine("   b. Specify standard unit, payment mode, ship method, local currency")
        sbHowToStart.AppendLine("   c. Specify first reference no / trace no and format")
        sbHowToStart.AppendLine("")
        sbHowToStart.AppendLine("4. Login as normal user:")
        sbHowToStart.AppendLine("   a. Logout from Local Administrator and Login as user")
        sbHowToStart.AppendLine("   b. Start adding or editing data. Please beware, when a column show in light yellow, mean it is mandatory.")
        sbHowToStart.AppendLine("")
        sbHowToStart.AppendLine("5. Add data, query or print:")
        sbHowToStart.AppendLine("   a. Master Data is share information for all users, such as Material, Product, Supplier, Customer and etc., user NEEDS to provide before can start entering Process Record. Master data can avoid repeating enter the same information every time user add a process.")
        sbHowToStart.AppendLine("   b. Process Record such as Quotation, Purchase Order, Invoice, Transaction, Warehouse and etc, use to manage the business operation, to get further description & assistance, right click on the form and select Help from the pop up menu.")
        sbHowToStart.AppendLine("   c. Use Query to view the data and use List if user wishes to print out the data.")

        txtHowToStart.Text = sbHowToStart.ToString

    End Sub

    Private Sub lnkTutorialSetup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorialSetup.LinkClicked

        ' The URL is built from the shared domain, product ID and version plus a topic number. If
        ' the browser cannot be launched, the same URL is shown in the message so the user can
        ' open it by hand.
        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=56") 'Tutorial - Setup database
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=56' with other browser")
        End Try

    End Sub

    Private Sub lnkTutorialStart_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorialStart.LinkClicked

        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=64") 'Tutorial - Initialize
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=64' with other browser")
        End Try

    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToTextFile.Click

        ' DOCUMENT_DIRECTORY is joined directly to the file name, so it must already end with a
        ' path separator for the file to land inside that folder.
        mbrOkCancel = MsgBox("Export to " & mdiBusinessSuite2.DOCUMENT_DIRECTORY & "How To Start.txt", MsgBoxStyle.OkCancel, "Export to text file")

        If mbrOkCancel = MsgBoxResult.Ok Then
            Dim SW As StreamWriter
            Try
                ' File.CreateText replaces any existing file of that name without asking, beyond
                ' the OK/Cancel prompt above.
                SW = File.CreateText(mdiBusinessSuite2.DOCUMENT_DIRECTORY & "How To Start.txt")
                Using SW
                    ' GetUpperBound(0) gives the last index, so 25 lines yield 24 and the loop
                    ' runs 0 to 24. Empty text gives -1, the loop does not run, and an empty file
                    ' is written.
                    iMaxIndex = txtHowToStart.Lines.GetUpperBound(0)
                    For iIndex = 0 To iMaxIndex
                        SW.WriteLine(txtHowToStart.Lines(iIndex))
                    Next iIndex
                    SW.Close()
                End Using
                MsgBox("Export successfully")
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & "Export Failed")
            End Try
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form's name is removed from the shared open-forms list before closing, so that list
        ' no longer records this form as open.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        Me.Close()
    End Sub

End Class
