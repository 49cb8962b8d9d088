' About dialog that, on load, optionally attaches a help tooltip to every control and then fills
' its labels from the main window's shared configuration and version, the assembly metadata,
' system information and operating-system helper calls. The logo and the link labels open browser
' pages whose addresses are built from the main window's shared domain, product ID and version.
' Closing the form takes its name out of the main window's shared list of open forms, and the OK
' button does the same before it closes the form.
Option Explicit On 
Option Strict On

Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsEagle As New EagleClass
    Private clsMDI As New clsMDIClass
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    '------------------------------
    ' MDI & Globel Varible
    '------------------------------
    Private MDI As New mdiBusinessSuite2

    Private sLine, sUpgradeInformation As String
    Private urlIndexPage As String

    '----------------------
    'Control Setting
    '----------------------
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Starts the tooltip walk from the form's top-level controls, and sbrScanControl recurses into
    ''' nested containers from there.
    ''' </summary>
    Private Sub sbrControlSetting()
        '---------------
        'Form
        '---------------
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Each control's tooltip text comes from clsMDI.載幫助, keyed by this form's name and the
    ''' control's name, and is then passed through clsEagle.譯句子.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        '------------------------
        ' ToolTip
        '------------------------
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            '--------------------
            ' Container in Form
            '--------------------
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                ' ctlContainer is a class field, so the nested call overwrites it, but each For
                ' Each keeps its own enumerator and the outer loop still visits every sibling.
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub


    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '------------------------------
        ' 設定幫助
        '------------------------------
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        '---------------------------------------------------------
        'Loads Assembly info values into the About dialog.
        '---------------------------------------------------------
        Try
            Dim info As New AssemblyInfo()

            'Versioning
            infTitle.Text = CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Name")) & " " & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition"))
            infLicense.Text = CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("License")) & " " & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("License Type"))
            infVersion.Text = mdiBusinessSuite2.VERSION_NO

            'Others infos
            infCopyright.Text = info.Copyright
            infSoftwareDescription.Text = info.Description

            'System infos
            infUserName.Text = SystemInformation.UserName
            infComputerName.Text = SystemInformation.ComputerName

            infOSName.Text = clsNebula.取作業系統名稱()
            infOSVersion.Text = clsNebula.取作業系統版本()


        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try


        '------------------
        ' DataGuard
        '------------------
        sbrDataGuard()

    End Sub

    Private Sub frmFormTemplate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '------------------------------------
        ' 關閉Form
        '------------------------------------
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Handles both the logo click and the link click; if the browser cannot be started, the
    ''' message shows the same address for the user to open by hand.
    ''' </summary>
    Private Sub picLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.Click, lnkVisitNebula.LinkClicked
        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION)
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "' with other browser")
        End Try

    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' Builds the same address as the logo link, with a ChapterID parameter added to pick
            ' the page.
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&ChapterID=21")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&ChapterID=21" & "' with other browser")
        End Try

    End Sub

    Private Sub lnkBuy_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuy.LinkClicked
        Try
            ' Differs from the tutorial link only in its ChapterID value.
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&ChapterID=22")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&ChapterID=22" & "' with other browser")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '------------------------------------
        ' 關閉Form
        '------------------------------------
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        ' Close raises the Closing event, whose handler removes this form's name from the
        ' open-forms list a second time.
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
        '-------------------------------
        ' 建立: 2005/10/07
        ' 更新: 2005/10/07
        ' 用途: DataGuard
        '-------------------------------
    End Sub

End Class
