' Lets the user copy .rpt report files into the program directory, move them into a Removed\
' subfolder, and move them back. Every stored file is named by the organization id padded to two
' digits, followed by the report file name. The report combo box drives each action: its
' SelectedValue names the expected file, and an empty selection turns each action into a free file
' dialog. On load the form configures its helper objects from shared settings on
' mdiBusinessSuite2, loads the combo, applies tool tips and translation, then calls sbrDataGuard.
' Every action and user combo change calls sbrDataGuard again, so Remove and Restore are enabled
' only when their source file exists.
Option Strict On
Imports NebulaClassLibrary
Public Class frmReportImporter
    ''' <summary>
    ''' The helper objects below start unconfigured; sbrApplyConfig must run before any of their
    ''' lookups or translations are used.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Name and path pairs for each action, kept as fields between steps of a click handler; each
    ''' handler assigns the ones it uses before reading them.
    ''' </summary>
    Dim fileSourceFile As String, pathSourceFile As String
    Dim fileDestinationFile As String, pathDestinationFile As String
    Dim fileRemoveFile As String, pathRemoveFile As String
    Dim fileRestoreFile As String, pathRestoreFile As String
    ''' <summary>
    ''' Text used in status and message strings: the picked file name when no report is selected in
    ''' the combo, otherwise the combo's display text.
    ''' </summary>
    Dim sReportFileOrName As String

    ''' <summary>
    ''' True only while the Load handler runs its setup steps.
    ''' </summary>
    Dim bFormLoad As Boolean
    ''' <summary>
    ''' Unifies the two confirm paths in Remove and Restore: a dialog OK or a MsgBox OK both become
    ''' MsgBoxResult.Ok.
    ''' </summary>
    Dim mbrOkCancel As MsgBoxResult
    ''' <summary>
    ''' Shared loop variables for the tool-tip scan; nested calls overwrite ctlContainer, which is
    ''' harmless because each For Each keeps its own enumerator.
    ''' </summary>
    Dim ctlForm As System.Windows.Forms.Control 'Form ControLs
    Dim ctlContainer As System.Windows.Forms.Control 'Controls


    '###############################################################################################################################
    '
    ' System Subroutine and Function
    '
    '###############################################################################################################################
    Dim MDI As New BusinessSuite2.mdiBusinessSuite2()

    Private Sub sbrVariable()
    End Sub

    ''' <summary>
    ''' Copies connection, directory and translation settings from mdiBusinessSuite2 into both
    ''' helpers, then loads the report combo showing the ReportName field.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        With fcbReportName
            .DisplayField = FieldComboBox.eField.ReportName
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()
        'Apply Help Tips to the form controls
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ' The tip text is whatever clsMDI.載幫助 returns for this form and control name, passed
            ' through clsEagle.譯句子.
            ToolTip1.SetToolTip(ctlAllControl, (clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name))))

            'Apply Help Tips to the controls inside a container
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    '###############################################################################################################################
    '
    ' Form Subroutine and Function
    '
    '###############################################################################################################################

    '------------------------------------------------------------
    'Form Loading
    '------------------------------------------------------------
    Private Sub frmReportImporterLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sbrApplyConfig comes first because the tool-tip scan and translation below rely on the
        ' configured helpers.
        bFormLoad = True
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then Call sbrControlSetting()

        'Form Translation by Table
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Shows which organization the imports apply to, using the string clsEagle.取字串_依證 returns
        ' for the ORGANIZATION row of ORGANIZATION_ID.
        pnlImportStatus.Text = "For " & clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetString.COMPANY_NAME_BRANCH)
        bFormLoad = False

        ' Runs after the combo has its data, so the first button state reflects the initial
        ' selection.
        Call sbrDataGuard()
    End Sub

    '------------------------------------------------------------
    'Form Unloading
    '------------------------------------------------------------
    Private Sub frmReportImporter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Keeps the shared open-form list in step with the forms actually open.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    '###############################################################################################################################
    '
    ' Control Subroutine and Function
    '
    '###############################################################################################################################

    '------------------------------------------------------------
    'Change
    '------------------------------------------------------------
    Private Sub fcbReportName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbReportName.SelectedIndexChanged
        ' Only changes for which NotSystemChange is true re-evaluate the buttons; other changes
        ' leave them as they are.
        If fcbReportName.NotSystemChange Then
            Call sbrDataGuard()
        End If
    End Sub

    '------------------------------------------------------------
    'Click
    '------------------------------------------------------------

    Private Sub lnkBuy_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuy.LinkClicked
        Try
            ' Opens the default browser on a help page whose query carries the product id, version
            ' and topic 146; if no handler starts, the catch shows the same address for manual
            ' use.
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=146")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=146' with other browser")
        End Try
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=158")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=158' with other browser")
        End Try
    End Sub


    '------------------------------------------------------------
    'MenuItem Click
    '------------------------------------------------------------
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabelx As New frmChangeLabel
        With frmChangeLabelx
            .rfrmScannedForm = Me 'Scan This form to change label
            .ShowDialog()
            ' An empty rsNewText means the dialog made no change, so nothing is re-translated.
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Reassigned after the label change so clsEagle uses the current translation
                ' dataset again.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            ' ShowDialog does not dispose the form, so it is disposed here explicitly.
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpx As New frmHelp
        With frmHelpx
            ' Must run before the next two lines, because it fills psHelpTipTitle and
            ' psHelpTipNote.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        With clsEagle

            ' The selected value is the expected file name without extension; empty means no
            ' report is chosen.
            fileSourceFile = CStr(fcbReportName.SelectedValue)
            Try
                With OpenFileDialog1
                    .Reset()
                    .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    If fileSourceFile = "" Then
                        ' With nothing selected, any file ending in Custom.rpt may be imported;
                        ' otherwise the filter allows only the exact expected name, e.g. value
                        ' Sales gives Sales.rpt.
                        .Filter = "Custom Report|*Custom.rpt"
                    Else
                        .Filter = fileSourceFile & "|" & fileSourceFile & ".rpt"
                    End If
                End With

                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    pathSourceFile = OpenFileDialog1.FileName
                    ' The file name follows the last "\" or, as Mono's file dialog writes paths, the last "/".
                    fileDestinationFile = clsNebula.取最後資料(pathSourceFile, "\"c, "/"c)
                    If CStr(fcbReportName.SelectedValue) = "" Then sReportFileOrName = fileDestinationFile Else sReportFileOrName = fcbReportName.Text
                    ' Rejects a picked file whose name differs from the selected report's expected
                    ' name, since the user can type another name past the filter. Or evaluates
                    ' both sides, which is harmless here.
                    If fileSourceFile & ".rpt" = fileDestinationFile Or CStr(fcbReportName.SelectedValue) = "" Then
                        ' The stored name prefixes the organization id padded to two digits: id 3
                        ' and file SalesCustom.rpt give 03SalesCustom.rpt. Ids of three or more
                        ' digits are not cut.
                        pathDestinationFile = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & fileDestinationFile
                        ' Overwrite is allowed, so re-importing replaces the existing copy for
                        ' this organization.
                        System.IO.File.Copy(pathSourceFile, pathDestinationFile, True)
                        pnlImportStatus.Text = "'" & sReportFileOrName & .譯句子("' successfully Imported!")
                        MsgBox(.譯句子("'" & sReportFileOrName & .譯句子("' successfully Imported!")), , .譯句子("Import Report"))
                    Else
                        pnlImportStatus.Text = .譯句子("Fail to Import '") & sReportFileOrName & "'!"
                        MsgBox(.譯句子("Wrong Report was selected"), MsgBoxStyle.Critical, .譯句子("Import Report"))
                    End If
                End If
            Catch ex As Exception
                ' The raw exception text is shown first, then a translated message suggesting the
                ' cause.
                MsgBox(ex.Message)
                pnlImportStatus.Text = .譯句子("Fail to import '") & sReportFileOrName & "'!"
                MsgBox(.譯句子("Unable to import '") & sReportFileOrName & .譯句子("', this may due to you do not have enough privilege, log on as Administrator and try again."), MsgBoxStyle.Critical, .譯句子("Import Custom Report"))
            End Try
            ' Runs on success, rejection and failure alike, since the live file may now exist.
            Call sbrDataGuard()
        End With
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            ' With no report selected, the user picks among this organization's custom reports in
            ' the program directory.
            If CStr(fcbReportName.SelectedValue) = "" Then
                'Select all file
                With OpenFileDialog1
                    .Reset()
                    .InitialDirectory = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY
                    ' The padded id in the pattern restricts the list to the current organization,
                    ' e.g. 03*Custom.rpt.
                    .Filter = "Custom Report|" & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "*Custom.rpt"
                    If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                        mbrOkCancel = MsgBoxResult.Ok
                        ' Only the file name is used afterwards; the removal works on that name
                        ' inside EAGLE_PROGRAM_DIRECTORY.
                        pathRemoveFile = OpenFileDialog1.FileName
                        fileRemoveFile = clsNebula.取最後資料(pathRemoveFile, "\"c, "/"c)
                        sReportFileOrName = fileRemoveFile
                    Else
                        mbrOkCancel = MsgBoxResult.Cancel
                    End If
                End With
            Else
                'Listed file
                fileRemoveFile = mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & CStr(fcbReportName.SelectedValue).Trim & ".rpt"
                sReportFileOrName = fcbReportName.Text
                mbrOkCancel = MsgBox(.譯句子("Remove custom Report '") & sReportFileOrName & .譯句子("' from this program?"), MsgBoxStyle.OkCancel, .譯句子("Remove Custom Report"))
            End If

            If mbrOkCancel = MsgBoxResult.Ok Then
                'Copy the file to Remove
                clsNebula.檢增文件夾(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & "Removed\", True)
                Try
                    ' Copy before delete: if the copy throws, the delete is never reached and the
                    ' live file is kept. Overwrite replaces any earlier removed copy of the same
                    ' name.
                    System.IO.File.Copy(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & fileRemoveFile, mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & "Removed\" & fileRemoveFile, True)
                    System.IO.File.Delete(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & fileRemoveFile)
                    pnlImportStatus.Text = "'" & sReportFileOrName & .譯句子("' successfully Removed.")
                    MsgBox(.譯句子("'" & sReportFileOrName & .譯句子("' successfully Removed!")), , .譯句子("Remove Report"))
                Catch ex As Exception
                    pnlImportStatus.Text = .譯句子("Custom Report fail to Remove.")
                    MsgBox(.譯句子("Unable to Remove '") & sReportFileOrName & .譯句子("', this may due to you do not have enough privilege, log on as Administrator and try again."), MsgBoxStyle.Critical, .譯句子("Remove Report"))
                End Try
                ' Called only after a confirmed attempt, since a cancel changes no files.
                Call sbrDataGuard()
            End If
        End With
    End Sub

    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        With clsEagle

            ' Same selection rule as Remove, but the dialog browses the Removed\ folder instead.
            If CStr(fcbReportName.SelectedValue) = "" Then
                'Select all file
                With OpenFileDialog1
                    .Reset()
                    .InitialDirectory = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & "Removed\"
                    .Filter = "Custom Report|" & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "*Custom.rpt"
                    If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                        mbrOkCancel = MsgBoxResult.Ok
                        pathRestoreFile = OpenFileDialog1.FileName
                        fileRestoreFile = clsNebula.取最後資料(pathRestoreFile, "\"c, "/"c)
                        sReportFileOrName = fileRestoreFile
                    Else
                        mbrOkCancel = MsgBoxResult.Cancel
                    End If
                End With
            Else
                'Listed file
                fileRestoreFile = mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & CStr(fcbReportName.SelectedValue).Trim & ".rpt"
                sReportFileOrName = fcbReportName.Text
                mbrOkCancel = MsgBox(.譯句子("Restore Removed custom Report '") & sReportFileOrName & "'?", MsgBoxStyle.OkCancel, .譯句子("Restore Custom Report"))
            End If

            'Get back the file from removed folder
            If mbrOkCancel = MsgBoxResult.Ok Then
                Try
                    ' Mirror of the remove step: copy back with overwrite, then delete the removed
                    ' copy only if the copy succeeded.
                    System.IO.File.Copy(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & "Removed\" & fileRestoreFile, mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & fileRestoreFile, True)
                    System.IO.File.Delete(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & "Removed\" & fileRestoreFile)
                    pnlImportStatus.Text = "'" & sReportFileOrName & .譯句子("' successfully Restored.")
                    MsgBox(.譯句子("'" & sReportFileOrName & .譯句子("' successfully Restored!")), , .譯句子("Restore Report"))
                Catch ex As Exception
                    pnlImportStatus.Text = .譯句子("Custom Report fail to Restore.")
                    MsgBox(.譯句子("Unable to Restore '") & sReportFileOrName & .譯句子("', this may due to you do not have enough privilege, log on as Administrator and try again."), MsgBoxStyle.Critical, .譯句子("Remove Custom Report"))
                End Try
                Call sbrDataGuard()
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    '------------------------------------------------------------------------------------
    ' Button Guard
    '------------------------------------------------------------------------------------
    Private Sub sbrDataGuard()
        ' With no report named, both buttons stay enabled because each then lets the user pick any
        ' file through the dialog.
        If fcbReportName.Text.Trim = "" Then
            btnRemove.Enabled = True
            btnRestore.Enabled = True
        Else
            ' Remove is allowed only if the live file exists, e.g. 03Sales.rpt in the program
            ' directory for id 3 and value Sales.
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & CStr(fcbReportName.SelectedValue).Trim & ".rpt") Then
                btnRemove.Enabled = True
            Else
                btnRemove.Enabled = False
            End If

            ' Builds the Removed\ path from the same parts as the live file, so Restore is enabled
            ' only when a removed copy exists.
            Dim asArray(4) As String
            asArray(0) = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY
            asArray(1) = "Removed\"
            asArray(2) = mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c)
            asArray(3) = CStr(fcbReportName.SelectedValue).Trim
            asArray(4) = ".rpt"
            If System.IO.File.Exists(String.Concat(asArray)) Then
                btnRestore.Enabled = True
            Else
                btnRestore.Enabled = False
            End If
        End If
    End Sub

End Class
