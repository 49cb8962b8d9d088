Imports System.IO
Imports System
Imports Microsoft.Win32
Imports System.windows.forms
Imports NebulaClassLibrary
Imports System.Runtime.InteropServices
Imports System.ComponentModel


Public Class frmLicenseAgreement
    Inherits System.Windows.Forms.Form
    'variable are started with a (var) small case or integer = i
    'variables are kept short and every alphabet are started with capital (MyVar)
    'dim (var)(space)as(space)(datatype)(space)=(space)(value)
    'end of constantn at the last

    'constant are all capitals and count as (MyConstant = "Calculate") for all constant on the right hand side
    'shared procedures are started with sbr fx useing (Pascal Convention)
    'public variable are started with (First Letter Capital Rest Small) 
    'binding of object variable are start with (O) i.e. (oNorthWind)
    Dim clsNebula As New NebulaClass
    Dim clsEagle As New EagleClass

    Dim clsMDI As New clsMDIClass

    Dim iIndex, iMaxIndex As Integer
    Dim sLine, sText As String
    Dim mbrOkCancel, mbrYesNo As MsgBoxResult
    Dim ctlForm, ctlContainer As Control
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the tooltip on every control, then recurses only into controls whose exact runtime type
    ''' is listed in clsMDI.ContainerType. Array.IndexOf compares Type objects for equality, so a
    ''' subclass of a listed container is not searched.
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

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tooltips are applied only when SHOW_TOOL_TIP is set. frmSupport applies them always.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        txtAgreement.Text = clsEagle.組協議內容() ' get content and place into textbox
    End Sub

    Private Sub frmFormTemplate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToTextFile.Click
        ' The prompt and CreateText build the same path by joining DOCUMENT_DIRECTORY and the file
        ' name with no separator, so DOCUMENT_DIRECTORY must end in one. Change both together.
        ' File.CreateText replaces an existing file.
        mbrOkCancel = MsgBox("Export to " & mdiBusinessSuite2.DOCUMENT_DIRECTORY & "License Agreement.txt", MsgBoxStyle.OkCancel, "Export to text file")

        If mbrOkCancel = MsgBoxResult.Ok Then
            Dim objStreamWriter As StreamWriter = Nothing

            Try
                objStreamWriter = File.CreateText(mdiBusinessSuite2.DOCUMENT_DIRECTORY & "License Agreement.txt")
                ' With an empty text box, Lines has no elements and the upper bound is -1, so the
                ' loop writes nothing and the file is left empty.
                iMaxIndex = txtAgreement.Lines.GetUpperBound(0)

                For iIndex = 0 To iMaxIndex
                    objStreamWriter.WriteLine(txtAgreement.Lines(iIndex))
                Next

                MsgBox("Export successfully")
                objStreamWriter.Close()
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & "Export Failed")
            Finally
                If objStreamWriter IsNot Nothing Then
                    objStreamWriter.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The Closing handler removes the same name again. ArrayList.Remove of an item that is not
        ' present does nothing.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        Me.Close()
    End Sub
End Class
