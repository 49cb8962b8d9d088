Imports System.Text
Imports System.ComponentModel


''' <summary>
''' Window that asks a registration server for this machine's user-device list and applies each
''' returned entry through the Eagle class; the secure server address it needs is resolved once on
''' load.
''' </summary>
Public Class frmUpdateUserLicense

    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsEagle As New EagleClass
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' Holds the latest pipe-split server reply. It is shared by the secure-domain lookup and the
    ''' license download, and each one overwrites it.
    ''' </summary>
    Private aRegMsg() As String
    Private iurlSecure As String
    ''' <summary>
    ''' Base address for the register request. It is set by sbrUpdateSecureDomain during Load, so
    ''' the update button depends on Load having run first.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private htSI As New Hashtable
    Private mbrOkCancel As MsgBoxResult
    Private ctlForm, ctlContainer As Control
    Private StatusForm As frmStatus
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Copies the connection and help-tip settings from the MDI instance into the helper classes
    ''' before any server work starts.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
        End With
        With clsMDI
            .Database = MDI.DATABASE
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With
        sbrDataGuard()

    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Sets a tooltip on each control and recurses only into controls whose type appears in
    ''' clsMDI.ContainerType, so nested children are reached too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        sbrApplyConfig()
        sbrUpdateSecureDomain()
        bNotInitialize = True
    End Sub
    Private Sub Me_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Removes this form's name from the shared open-forms list so the form can be opened
        ' again.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    Private Sub btnUpdateLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateLicense.Click
        Dim iIndex As Integer
        Dim iCount As Integer
        StatusForm = New frmStatus
        StatusForm.Show("Connecting to server...", "Status", 0)
        aRegMsg = clsNebula.下載資料(fxCreateRegisterURL, True).Split("|"c)
        ' A usable reply has at least six fields: a count in field 0, followed by groups of four
        ' fields per device. A reply of exactly three fields carries an error title and message.
        If UBound(aRegMsg) >= 5 Then
            If CInt(aRegMsg(0)) > 0 Then
                StatusForm.Show("Total " & CInt(aRegMsg(0)) & " User License", "Status", 1)
                ' Caps the loop at the number of complete four-field groups. With nine fields
                ' (UBound 8) and a count of 3, the result is Min(3, 8\4) = 2.
                iCount = Math.Min(CInt(aRegMsg(0)), UBound(aRegMsg) \ 4)
                For iIndex = 0 To iCount - 1
                    ' On one specific computer name, each record is only displayed instead of
                    ' being applied.
                    If SystemInformation.ComputerName <> "LORDATRA-13R-W7P" Then
                        StatusForm.Show("Update User License for Device " & aRegMsg(iIndex * 4 + 3), "Update License", 1)
                        ' For each group, fields 1 and 2 are passed as-is, field 4 must parse as a
                        ' Boolean, and field 3 is only shown in the status text.
                        clsEagle.維設備_終止(aRegMsg(iIndex * 4 + 1), aRegMsg(iIndex * 4 + 2), CBool(aRegMsg(iIndex * 4 + 4)), EagleClass.ePOP.ALL)
                    Else
                        StatusForm.Show("Update License for " & aRegMsg(iIndex * 4 + 1) & " " & aRegMsg(iIndex * 4 + 2) & " " & aRegMsg(iIndex * 4 + 3) & " " & aRegMsg(iIndex * 4 + 4), "Check Update License at LORDATRA-13R-W7P", 3)
                    End If
                Next
            Else
                MessageBox.Show(aRegMsg(1) & vbNewLine & aRegMsg(2), "Update User License", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf UBound(aRegMsg) = 2 Then
            MessageBox.Show(aRegMsg(1) & vbNewLine & aRegMsg(2), "Update User License", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("User License Reading failed, please try it again later.", "Update User License", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
        StatusForm.Close()
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Function fxCreateRegisterURL() As String
        Dim strVariable As New StringBuilder

        With clsNebula
            htSI = .讀系統資料(True)
            StatusForm.Show("Reading System Information...", "Status", 0)
            ' If the system read fails, the URL carries only the product ID and version, with no
            ' hardware fields and no Task.
            If CBool(htSI.Item("SystemRead")) Then
                strVariable.Append("&ProcessorID=" & .解字串為URL(CStr(htSI.Item("ProcessorID"))))
                strVariable.Append("&UUID=" & .解字串為URL(CStr(htSI.Item("UUID"))))
                strVariable.Append("&SystemName=" & .解字串為URL(CStr(htSI.Item("SysName"))))
                strVariable.Append("&MoBoSerialNo=" & .解字串為URL(CStr(htSI.Item("MoBoSerialNumber"))))
                strVariable.Append("&Task=UserDeviceList")
            End If
        End With
        Return iurlSecure & "/Register.aspx?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & strVariable.ToString
    End Function
    Private Sub sbrUpdateSecureDomain()

        ' Addresses on the local-network prefix use NET_DOMAIN directly and skip the lookup.
        If mdiBusinessSuite2.DOMAIN.StartsWith("http://192.168.1.") Then
            iurlSecure = mdiBusinessSuite2.NET_DOMAIN

        Else
            StatusForm = New frmStatus
            StatusForm.Show("Contacting server...", "Status", 0)
            Try
                aRegMsg = clsNebula.下載資料(mdiBusinessSuite2.NET_DOMAIN & "/Data.aspx?Get=SecureDomain", False).Split("|"c)
                ' Accepts only a four-field reply whose first field is True; otherwise iurlSecure
                ' keeps its previous value. The Finally block closes the status window even when
                ' the download throws.
                If UBound(aRegMsg) = 3 AndAlso CBool(aRegMsg(0)) Then iurlSecure = aRegMsg(1)
            Catch ex As Exception
            Finally
                StatusForm.Close()
            End Try
        End If

    End Sub
    Private Sub sbrDataGuard()

    End Sub


End Class
