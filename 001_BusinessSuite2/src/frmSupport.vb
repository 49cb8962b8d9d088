' Shows a support web page inside the form. The page address uses a secure domain fetched from the
' server and carries a query string of product, configuration and machine details. On load the
' tooltips are applied first, then sbrUpdateSecureDomain fills iurlSecure and fxReadSystemSetting
' builds the query tail. webSupport then navigates to the combined address. StatusForm is shared
' by these steps to report progress and is closed once navigation has been requested. Closing the
' form removes its name from the open-form list held on mdiBusinessSuite2.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text
Imports System.Net.Mail
Imports NebulaClassLibrary
Public Class frmSupport
    Inherits System.Windows.Forms.Form

    'constant are all capitals and count as (MyConstant = "Calculate") for all constant on the right hand side
    'shared procedures are started with sbr fx useing (Pascal Convention)
    'public variable are started with (First Letter Capital Rest Small) 
    'binding of object variable are start with (O) i.e. (oNorthWind)
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClass
    Dim clsMDI As New clsMDIClass

    Dim iCount As Integer
    Dim sQueryString As String
    Dim aRegMsg() As String
    Dim iurlSecure As String

    Dim mbrOkCancel, mbrYesNo As MsgBoxResult
    Dim ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Holds the system details returned by 讀系統資料. It stays an empty table unless the OS check in
    ''' fxReadSystemSetting passes.
    ''' </summary>
    Dim htSI As New Hashtable
    ''' <summary>
    ''' One status window reused by the load steps and by fxCheckPageComplete to show progress text.
    ''' </summary>
    Dim StatusForm As New frmStatus
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
    End Sub

    Private Sub sbrApplyConfig()
    End Sub


    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from the help text for this form name and control name, passed
    ''' through 譯句子. It recurses into any control whose type is listed in clsMDI.ContainerType, so
    ''' controls nested in panels or groups also get tooltips.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        sbrControlSetting()
        '-----------------------------------------------------

        StatusForm = New frmStatus
        ' Must run before the Navigate call, because Navigate reads iurlSecure to build the
        ' address.
        sbrUpdateSecureDomain()

        ' The tail from fxReadSystemSetting starts each parameter with "&", so it joins straight
        ' after the Version parameter.
        webSupport.Navigate(iurlSecure & "/support.aspx?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & fxReadSystemSetting())

        StatusForm.Close()

        '-----------------------------------------------------
        sbrDataGuard()

        sbrVariable()
    End Sub

    Private Sub frmSupport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' ArrayList.Remove does nothing when the name is absent, so this second removal after
        ' btnExit_Click has no effect.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Close raises the Closing event, which removes the name again.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        Me.Close()
    End Sub

    Private Sub sbrUpdateSecureDomain()
        ' Domains with this prefix skip the server lookup and use NET_DOMAIN directly as the
        ' secure address.
        If mdiBusinessSuite2.DOMAIN.StartsWith("http://192.168.1.") Then
            iurlSecure = mdiBusinessSuite2.NET_DOMAIN
        Else
            StatusForm.Show("Contacting server...", "Status", 0)
            Try
                ' The server reply is a pipe-separated record.
                aRegMsg = clsNebula.下載資料(mdiBusinessSuite2.NET_DOMAIN & "/Data.aspx?Get=SecureDomain", False).Split("|"c)
                ' Only a four-field reply is used, and only when its first field reads as True.
                ' For example, "True|S|x|y" sets iurlSecure to S. Any other reply leaves
                ' iurlSecure unchanged, as does an exception such as a first field CBool cannot
                ' parse.
                If UBound(aRegMsg) = 3 Then
                    If CBool(aRegMsg(0)) Then
                        iurlSecure = aRegMsg(1)
                    End If
                End If
            Catch ex As Exception
            Finally
            End Try
        End If
    End Sub

    Private Function fxReadSystemSetting() As String
        Dim sbRegister As New System.Text.StringBuilder

        With clsNebula

            ' On systems failing this check htSI is never filled. The SystemRead lookup below then
            ' yields Nothing, which CBool turns into False, so only the else branch's OS name is
            ' sent.
            If .查作業系統大或等於(NebulaClass.eOS.vista) Then
                htSI = .讀系統資料(True)
                StatusForm.Show("Reading System Information...", "Status", 0)
            End If

            If CBool(htSI.Item("SystemRead")) Then

                'Processor
                sbRegister.Append("&CPUName=" & .解字串為URL(CStr(htSI.Item("CPUName"))))
                sbRegister.Append("&MaximumClock=" & .解字串為URL(CStr(htSI.Item("MaxClockSpeedMHz")) & "Mhz"))
                sbRegister.Append("&ProcessorID=" & .解字串為URL(CStr(htSI.Item("ProcessorID"))))

                'System
                sbRegister.Append("&UUID=" & .解字串為URL(CStr(htSI.Item("UUID"))))
                sbRegister.Append("&SystemName=" & .解字串為URL(CStr(htSI.Item("SysName"))))
                sbRegister.Append("&MoBoSerialNo=" & .解字串為URL(CStr(htSI.Item("MoBoSerialNumber"))))

                'Memory
                If IsNumeric(CStr(htSI.Item("TotalPhysicalMemoryMB"))) Then
                    ' Numeric totals get thousands separators, so 8192 becomes "8,192MB".
                    ' Non-numeric values are sent as read with MB appended.
                    sbRegister.Append("&TotalPhysicalMemory=" & .解字串為URL(Format(CInt(htSI.Item("TotalPhysicalMemoryMB")), "n0") & "MB"))
                Else
                    sbRegister.Append("&TotalPhysicalMemory=" & .解字串為URL(CStr(htSI.Item("TotalPhysicalMemoryMB")) & "MB"))
                End If

                'OS
                sbRegister.Append("&OSName=" & .解字串為URL(CStr(htSI.Item("OSName"))))
                sbRegister.Append("&ServicePack=" & CStr(htSI.Item("ServicePackMajorVersion")))

                'User
                sbRegister.Append("&DeviceOrg=" & .解字串為URL(CStr(htSI.Item("Organization"))))
            Else
                sbRegister.Append("&OSName=" & .解字串為URL(.取作業系統名稱))
            End If

            ' From here on, fields are appended whether or not detailed system information was
            ' read.
            sbRegister.Append("&OSVersion=" & .解字串為URL(.取作業系統版本))
            sbRegister.Append("&DeviceName=" & .解字串為URL(SystemInformation.ComputerName))
            sbRegister.Append("&UserName=" & .解字串為URL(SystemInformation.UserName))

            'User
            sbRegister.Append("&DBEInstalled=" & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Database Engine Installed")))
            sbRegister.Append("&LoginSetup=" & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Login Setup")))
            sbRegister.Append("&DatabaseAttached=" & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Database Attached")))
            sbRegister.Append("&UserSetup=" & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("User Setup")))
            sbRegister.Append("&InitialSetup=" & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Initial Setup")))
            sbRegister.Append("&Client=" & CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Client")))

            sbRegister.Append("&IsLocalAdministrator=" & CStr(.查是作業系統行政官))
            sbRegister.Append("&IsGuest=" & CStr(.查是作業系統客人))

            'Application
            sbRegister.Append("&ProductName=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Name"))))
            sbRegister.Append("&Edition=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition"))))
            sbRegister.Append("&VersionNo=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Version"))))
            sbRegister.Append("&License=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("License"))))
            sbRegister.Append("&LicenseType=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("License Type"))))
            sbRegister.Append("&InstallDate=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Install Date"))))
            sbRegister.Append("&TrialExpiry=" & .解字串為URL(CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Trial Expiry"))))
        End With
        Return sbRegister.ToString
    End Function
    ''' <summary>
    ''' Polls webSupport once a second until it reports Complete or iSecond ticks have passed.
    ''' DoEvents pumps messages in between so the browser can progress.
    ''' </summary>
    Private Function fxCheckPageComplete(ByVal iSecond As Integer) As Boolean
        Try
            iCount = 0
            Do
                iCount += 1
                Threading.Thread.Sleep(1000)
                StatusForm.Show("Page opening... " & iCount.ToString & " sec", "Status", 0)
                Application.DoEvents()
            Loop Until webSupport.ReadyState = WebBrowserReadyState.Complete Or iCount = iSecond

            ' Reaching the limit counts as failure even if the page completed on that final tick.
            ' For example, iSecond 10 with completion after 3 ticks returns True, and completion
            ' on tick 10 returns False.
            If iCount >= iSecond Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub sbrDataGuard()

    End Sub
End Class
