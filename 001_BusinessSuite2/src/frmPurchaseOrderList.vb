' Builds and previews a purchase-order listing through Crystal Reports from filters the user
' picks: supplier field, supplier, material category, material, a period or date range, and
' cleared state. Form_Load pushes connection and decimal settings into clsEagle, clsMDI and the
' crvReportViewer control, fills the filter combos, and restores the saved title and note for the
' default listing style before it sets bNotInitialize. Filter events keep dependent combos in step
' and call sbrDataGuard. btnPreview_Click picks a report by sListBy, joins sbrGetSelectString's
' filter pieces into one selection formula, gives it and the header texts to the viewer and the
' report document, then saves the title and note.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Collections

Public Class frmPurchaseOrderList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' clsEagle gets the connection settings and the translation dataset in sbrApplyOption. It
    ''' supplies tooltip and help text, and after 讀組織 in Form_Load it supplies psCompanyName and
    ''' ptLocationContact for the report header.
    ''' </summary>
    Dim clsEagle As New EagleClass
    ''' <summary>
    ''' clsNebula turns the data period into start and end dates, formats dates for the selection
    ''' formula, and stores the parameter hashtable to disk.
    ''' </summary>
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' clsMDI gets the connection and decimal-place settings. It supplies help text, translation of
    ''' controls, report object settings and the restoring of saved control values.
    ''' </summary>
    Dim clsMDI As New clsMDIClass
    '常用變數
    Dim fsSelectByCategoryID As String
    ''' <summary>
    ''' Each fsSelectBy field is either empty or starts with " AND ". That lets btnPreview_Click
    ''' append any of them after its fixed base condition without checking which filters are active.
    ''' </summary>
    Dim fsSelectByFieldID As String
    Dim fsSelectBySupplierID As String
    Dim fsSelectByMaterialID As String
    Dim fsSelectByPeriod As String
    Dim fsSelectByPurchaseClear As String

    ''' <summary>
    ''' Holds the last formula built by btnPreview_Click. The same string goes to the viewer's
    ''' SelectionFormula and to the report document's RecordSelectionFormula.
    ''' </summary>
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Holds the Name of the chosen listing radio button. btnPreview_Click uses it to pick the
    ''' report. It is also the last part of the key under which the title and note are saved and
    ''' restored, so each listing style keeps its own texts.
    ''' </summary>
    Dim sListBy As String
    Dim htReportObjectSetting As New Hashtable

    '傳換資料.
    '控制項目.
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean

    ''' <summary>
    ''' ctlForm and ctlContainer serve as loop variables for the control scan. Each loop pass reads
    ''' the value at once, so nested calls that overwrite ctlContainer do not change which control
    ''' is scanned.
    ''' </summary>
    Dim ctlForm As Control
    Dim ctlContainer As Control
    ''' <summary>
    ''' This document can be replaced by a built-in report class in btnPreview_Click.
    ''' Form_FormClosed closes and disposes whichever instance it holds at that point.
    ''' </summary>
    Dim rptTargetReport As New ReportDocument

    '報告.
    Dim objReportObject As ReportObject
    Dim objTextObject As TextObject
    Dim objFieldObject As FieldObject
    Dim objBlobFieldObject As BlobFieldObject
    Dim objLineObject As LineObject

    Private MDI As New mdiBusinessSuite2
#Region "SubRoutine"

    Private Sub sbrVariable()
    End Sub

    ''' <summary>
    ''' Runs first in Form_Load, while bNotInitialize is still False, so period and date events
    ''' raised here do nothing.
    ''' </summary>
    Private Sub sbrApplyOption()
        ' The file name is the organization ID padded to two digits plus the report name. For
        ' example, organization 3 looks for "03lsPurchaseCustom.rpt" in EAGLE_PROGRAM_DIRECTORY.
        ' The Custom style can be chosen only when that file exists.
        If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseCustom.rpt") Then
            radPurchaseCustom.Visible = True
        End If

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
            .MaterialQuantityDecimal = mdiBusinessSuite2.DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = mdiBusinessSuite2.DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = mdiBusinessSuite2.DECIMAL_UNIT_COST
            .UnitPriceDecimal = mdiBusinessSuite2.DECIMAL_UNIT_PRICE
            .PercentDecimal = mdiBusinessSuite2.DECIMAL_PERCENT
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        ' Setting Text may raise pcbPeriod_SelectedIndexChanged, but its handler is skipped during
        ' load. So the two dates are set directly from DATA_PERIOD below.
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub
    ''' <summary>
    ''' Must run before sbrGetSelectString, which reads SelectedValue from all four combos
    ''' configured here.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        With fcbSupplierWithPurchase
            .DisplayField = FieldComboBox.eField.SupplierWithPurchase
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' The supplier list starts with FindByClear set to No.
            ' aynPurchaseClear_SelectedIndexChanged reloads it with another setting once the form
            ' is initialized.
            .FindByClear = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithPurchase
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbMaterialNameNo
            .DisplayField = FieldComboBox.eField.Material
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Material
            .LoadDataSet()
            .ViewOrMaterialIDZero = True
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' The viewer's date format comes from the organization's stored choice for
            ' rfbReportDateFormat, converted with CInt.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With
    End Sub
    ''' <summary>
    ''' Called from Form_Load only when SHOW_TOOL_TIP is True. It starts the recursive scan from
    ''' each top-level control.
    ''' </summary>
    Private Sub sbrControlSetting()
        '掃瞄目前的視窗中的所有控制項目.
        For Each Me.ctlForm In Me.Controls
            sbrScanControl(Me.ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Sets a tooltip from the help text keyed by form name and control name. It then descends only
    ''' into controls whose exact type is listed in clsMDI.ContainerType. Array.IndexOf compares
    ''' Type objects, so a subclass of a listed type is not descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            '檢查目前的控制項目型態是否可以尚有子項目.
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each Me.ctlContainer In .Controls
                    sbrScanControl(Me.ctlContainer)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Called with the current sListBy at load and on every change of listing style. It mirrors the
    ''' key parts that sbrSaveParameter writes: organization, this form, and sListBy.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub
    ''' <summary>
    ''' Stores the title and note under keys built from organization ID, form name, control name and
    ''' sListBy. It then writes the whole PARAMETER_HASHTABLE to PARAMETER_PATH, so the next preview
    ''' of the same style, even in a later session, starts with these texts.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

#End Region


#Region "Control.Event"

    ''' <summary>
    ''' The order matters. sListBy must be set before sbrApplyParameter. The Yes/No list must be
    ''' loaded before sbrGetSelectString reads its Text. bNotInitialize is set only after controls
    ''' are filled, so their change events have no effect until then.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Set directly rather than through radListBy_CheckedChanged, because that handler ignores
        ' events until bNotInitialize is True.
        sListBy = "radPurchaseBySupplier" ' Form Controls Default radButton Property
        sbrApplyParameter()


        aynPurchaseClear.LoadAllYesNo()
        sbrGetSelectString()
        ' Despite its name, True here means loading has finished. The period, date, clear-state
        ' and listing handlers act only after this point.
        bNotInitialize = True
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
        ' Sets the Preview button from the dates loaded from DATA_PERIOD.
        sbrDataGuard()
        sbrVariable()
    End Sub
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's name off the MDI parent's list of open forms when it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Keeps the form at least 1016 by 656. For example, dragging it to 900 pixels wide snaps
        ' the width back to 1016.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656

    End Sub

    ''' <summary>
    ''' Choosing a field narrows the supplier combo to that field through ViewByFieldID and resets
    ''' it to 0. sbrGetSelectString treats 0 as no supplier filter, so a supplier from the old field
    ''' cannot stay selected. And evaluates both conditions; it does not short-circuit.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then
            With fcbSupplierWithPurchase
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithPurchase.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithPurchase.SelectedValue) And fcbSupplierWithPurchase.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the field handler: choosing a category narrows the material combo and
    ''' resets it to 0, meaning no material filter.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet Then
            With fcbMaterialNameNo
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged
        If IsNumeric(fcbMaterialNameNo.SelectedValue) And fcbMaterialNameNo.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the supplier list to match the clear-state choice. "Yes" and "No" map to the
    ''' matching FindByClear value, and any other text maps to None, meaning no filter.
    ''' </summary>
    Private Sub aynBillDone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynPurchaseClear.SelectedIndexChanged
        If bNotInitialize Then
            With fcbSupplierWithPurchase
                Select Case aynPurchaseClear.Text
                    Case "Yes"
                        .FindByClear = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByClear = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByClear = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.SupplierWithPurchase
                .LoadDataSet()
            End With
        End If
    End Sub


    ''' <summary>
    ''' Copies the chosen period's range into the two pickers. Each assignment can raise
    ''' dteDate_ValueChanged. If the new period starts after the current end date, setting From
    ''' first pushes Till up to From, and then Till is set to the period's end.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize Then
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From on or before Till by moving the other picker, comparing only the date part. For
    ''' example, if Till is the 10th and the user sets From to the 15th, Till also becomes the 15th.
    ''' That change re-enters this handler, but the dates are then equal, so nothing moves again.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateTill.ValueChanged, dteDateFrom.ValueChanged
        If bNotInitialize Then
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If

            sbrDataGuard()
        End If
    End Sub


    ''' <summary>
    ''' Switching styles reloads the saved title and note for the new sListBy. Summary clears and
    ''' disables the category and material combos, because its formula in btnPreview_Click uses
    ''' neither filter.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radPurchaseSummary.CheckedChanged, radPurchaseBySupplier.CheckedChanged, radPurchaseCustom.CheckedChanged, radPurchaseByCategory.CheckedChanged
        If bNotInitialize Then
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()

            With fcbCategoryWithMaterial
                If sListBy = "radPurchaseSummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With

            With fcbMaterialNameNo
                If sListBy = "radPurchaseSummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' The label editor works on this form. Only a non-empty rsNewText is applied.
    ''' clsEagle.Translate is then re-read from the shared TRANSLATE_DATASET. The dialog is disposed
    ''' by hand because a form shown with ShowDialog is hidden, not disposed, when it closes.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmTempChangeLabel As New frmChangeLabel
        With frmTempChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmTempHelp As New frmHelp()
        With frmTempHelp
            ' Loads help for this form, passing its name as both arguments. That fills
            ' psHelpTipTitle and psHelpTipNote, which are read next.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' For the three standard styles, a per-organization .rpt file is loaded when present.
    ''' Otherwise the current document is closed and replaced by the built-in report class, and its
    ''' fonts, decimal places, organization settings and detail-section visibility are gathered into
    ''' one hashtable for the viewer. Only that built-in path sets ReportObjectText and
    ''' ReportObjectSetting.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            Select Case sListBy
                Case "radPurchaseBySupplier"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseOrderBySupplier.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseOrderBySupplier.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsPurchaseOrderBySupplier
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        ' The detail section "secDetail" is shown exactly when chkHideDetail is
                        ' unchecked.
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    ' For example, with organization 1, supplier 12, no field, category or
                    ' material chosen, and clear state "Yes", the result is the base condition
                    ' "…OrganizationID}=1", then " AND {PurchaseOrderInstruction.SupplierID} =12",
                    ' then the period fragment, then " AND {PurchaseOrder.PurchaseClear} = True ".
                    Me.sSelectionFormula = "{PurchaseOrderInstruction.PurchaseInstID}>0 AND {PurchaseOrderInstruction.OrganizationID}=" + mdiBusinessSuite2.ORGANIZATION_ID.ToString _
                                            + fsSelectByFieldID _
                                            + fsSelectBySupplierID _
                                            + fsSelectByCategoryID _
                                            + fsSelectByMaterialID _
                                            + fsSelectByPeriod _
                                            + fsSelectByPurchaseClear

                Case "radPurchaseByCategory"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseOrderByCategory.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseOrderByCategory.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsPurchaseOrderByCategory
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    Me.sSelectionFormula = "{PurchaseOrderInstruction.PurchaseInstID}>0 AND {PurchaseOrderInstruction.OrganizationID}=" + mdiBusinessSuite2.ORGANIZATION_ID.ToString _
                                           + fsSelectByFieldID _
                                           + fsSelectBySupplierID _
                                           + fsSelectByCategoryID _
                                           + fsSelectByMaterialID _
                                           + fsSelectByPeriod _
                                           + fsSelectByPurchaseClear

                Case "radPurchaseSummary"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseOrderSummary.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseOrderSummary.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsPurchaseOrderSummary
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    sbrGetSelectString()
                    ' The Summary formula leaves out the category, material and clear-state
                    ' fragments, matching the combos that radListBy_CheckedChanged disables for
                    ' this style.
                    Me.sSelectionFormula = "{PurchaseOrderInstruction.PurchaseInstID}>0 AND {PurchaseOrderInstruction.OrganizationID}=" + mdiBusinessSuite2.ORGANIZATION_ID.ToString _
                                       + fsSelectByFieldID _
                                       + fsSelectBySupplierID _
                                       + fsSelectByPeriod

                ' Custom has no built-in fallback. Its button is shown only when sbrApplyOption
                ' found the file.
                Case "radPurchaseCustom"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseCustom.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPurchaseCustom.rpt")
                        sbrGetSelectString()
                        Me.sSelectionFormula = "{PurchaseOrderInstruction.PurchaseInstID}>0 AND {PurchaseOrderInstruction.OrganizationID}=" + mdiBusinessSuite2.ORGANIZATION_ID.ToString _
                                               + fsSelectByFieldID _
                                               + fsSelectBySupplierID _
                                               + fsSelectByCategoryID _
                                               + fsSelectByMaterialID _
                                               + fsSelectByPeriod _
                                               + fsSelectByPurchaseClear
                    End If

            End Select

            ' Whichever document was chosen goes to the viewer with the header values. The period
            ' text is both dates formatted with FORMAT_DATE and joined by " ~ ".
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) + " ~ " + Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = Me.sSelectionFormula
            .CrystalReportSetting()
        End With
        ' The same header values are also set as the report parameters pfnCompany, pfnAddress,
        ' pfnPeriod, pfnTitle and pfnRemark, and the same formula as the document's record
        ' selection.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) + " ~ " + Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = Me.sSelectionFormula
        End With
        ' Saved after each preview so the texts are restored for this sListBy next time.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region


#Region "Report"


    ''' <summary>
    ''' Turns each combo's value into a formula fragment: 0 gives an empty string, and any other
    ''' value gives " AND {table.field} =" plus the value. For example, category 7 gives " AND
    ''' {Item.CategoryID} =7". The period fragment is always added, and the clear-state fragment
    ''' depends on the text "Yes", "No" or anything else.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbFieldWithSupplier.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" + CType(fcbFieldWithSupplier.SelectedValue, String)
        End If

        If CInt(fcbSupplierWithPurchase.SelectedValue) = 0 Then
            fsSelectBySupplierID = ""
        Else
            fsSelectBySupplierID = " AND {PurchaseOrderInstruction.SupplierID} =" + CType(fcbSupplierWithPurchase.SelectedValue, String)
        End If

        If CInt(fcbCategoryWithMaterial.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" + CType(fcbCategoryWithMaterial.SelectedValue, String)
        End If

        If CInt(fcbMaterialNameNo.SelectedValue) = 0 Then
            fsSelectByMaterialID = ""
        Else
            fsSelectByMaterialID = " AND {Material.MaterialID} =" + CType(fcbMaterialNameNo.SelectedValue, String)
        End If
        fsSelectByPeriod = " AND {PurchaseOrderInstruction.PurchaseDate} IN DATETIME " + clsNebula.翻為報告日期(dteDateFrom.Value.Date) + " TO DATETIME " + clsNebula.翻為報告日期(dteDateTill.Value.Date)
        Select Case aynPurchaseClear.Text
            Case "Yes"
                fsSelectByPurchaseClear = " AND {PurchaseOrder.PurchaseClear} = True "
            Case "No"
                fsSelectByPurchaseClear = " AND {PurchaseOrder.PurchaseClear} = False "
            Case Else
                fsSelectByPurchaseClear = ""
        End Select
    End Sub

#End Region


#Region "Security_Guard"

    ''' <summary>
    ''' Preview is enabled only when From is not after Till, comparing dates only. Equal dates, a
    ''' one-day range, keep it enabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If

    End Sub

#End Region
End Class
