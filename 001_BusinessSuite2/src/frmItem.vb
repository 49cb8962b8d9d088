' Edits item records in a Windows form: a grid lists every item, the selected row is copied into
' the edit controls, and the user can add, correct or delete an item, including its category,
' unit, photo and two status checkboxes. Load runs a fixed sequence: connection options, combo and
' grid setup, auto-number settings, tooltips, translation, blank-image capture, grid load,
' first-row display. The flags bNotInitialize, bReset and bToTextSub gate every change handler, so
' changes the code makes itself do not count as user edits. iItemID picks the mode: 0 or less
' means a new entry, above 0 means an existing record. sbrDataGuard turns that mode and the two
' required fields into button states.
Option Explicit On
Option Strict On

Imports NebulaClassLibrary
Imports System.IO

''' <summary>
''' The form's state lives entirely in its private fields. Results of clsEagle calls come back
''' through its properties (pbSuccess, pbExist, piCategoryID and others), so each result is read
''' before the next call replaces it.
''' </summary>
Public Class frmItem
    Inherits System.Windows.Forms.Form

    Private clsEagle As New EagleClass             'EagleClass is a class handling Database and Language Processing
    Private clsNebula As New NebulaClass           'NebulaClass is a class handling general computing
    Private clsMDI As New clsMDIClass              'To handle the other object from Mother Form.
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Set by sbrToText_ItemGrid from the grid row, by the name/number lookup in
    ''' dcbItemNameNo_SelectedIndexChanged, and set to 0 by batReset; sbrDataGuard, the checkbox
    ''' handlers and the help dialog all branch on whether it is above 0.
    ''' </summary>
    Private iItemID As Integer                     'The ID to be retrieved and update
    ''' <summary>
    ''' Holds the selection from before the editor dialog opens, because reloading the combo list
    ''' drops the selection.
    ''' </summary>
    Private iLastCategoryID As Integer             'To remember which Category just added
    Private iLastUnitID As Integer                 'To remember which Unit just added
    ''' <summary>
    ''' iPrefixLen, iDigitLen and sFirstItemCode come from 讀自動號碼 in sbrApplyInitialize and are
    ''' passed unchanged to 取下號碼 in btnAdd_Click; iDigitLen above 0 switches on generated codes.
    ''' </summary>
    Private iPrefixLen As Integer                  'For ItemCode incremental only
    Private iDigitLen As Integer                   'For ItemCode incremental only
    ''' <summary>
    ''' Attempt counter for the generated-code insert loop in btnAdd_Click, which stops at 300.
    ''' </summary>
    Private iCountAdd As Integer                   'For ItemCode incremental only
    Private sSupportName As String                 'For record name under process
    Private sFirstItemCode As String               'For ItemCode incremental only
    ''' <summary>
    ''' Captured once at load from the picture box's design-time image; used when an item has no
    ''' photo, when the photo is cleared, and when the picture box holds no image.
    ''' </summary>
    Private gBlankImage() As Byte                  'To keep a blank image in byte()

    ''' <summary>
    ''' Set only after grdItem.LoadItem, so grid and combo events raised during loading skip their
    ''' handlers; the handlers and sbrDataGuard do nothing while it is False.
    ''' </summary>
    Private bNotInitialize As Boolean              'To remember this Form had complete loading.
    Private bFieldSelect As Boolean                'This Form's entering state
    Private bKeyUpEvent As Boolean                 'This Form's entering state
    ''' <summary>
    ''' Lets grdItem_MouseUp skip a second reload of a row that CurrentCellChanged has already
    ''' shown; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean                 'To remember the CurrentCellChanged event just activated.
    ''' <summary>
    ''' Also wraps the checkbox reverts in the checkbox handlers, so unchecking a box in code does
    ''' not re-run those handlers.
    ''' </summary>
    Private bReset As Boolean                      'To prevent unwanted behavior during reset. True=One dataelement change will cause entire form changed.
    ''' <summary>
    ''' True only while sbrToText_ItemGrid fills the controls, so every change handler ignores those
    ''' changes and sbrDataGuard does nothing.
    ''' </summary>
    Private bToTextSub As Boolean                  'To remember the current text from ToText rountine or User input.
    ''' <summary>
    ''' Read by frmItem_Closing to decide whether to ask before closing.
    ''' </summary>
    Private bDataChanged As Boolean                'To ensure anything had changed before Exit
    ''' <summary>
    ''' Set by batSupportAdd; btnAdd_Click and btnCorrect_Click skip the save when it is True.
    ''' </summary>
    Private bErrorCaught As Boolean                'To inform the program some error just happen
    Private mbrOkCancel As MsgBoxResult            'To remember the user's action during OK Cancel MsgBox
    Private mbrYesNo As MsgBoxResult               'To remember the user's action during Yes No MsgBox

    Private ctlForm As Control                 'To control the Form Tool Tip, use in subrutine sbrControlSetting() and fxScanControl()
    Private ctlContainer As Control            'To control the Form Tool Tip, use in subrutine sbrControlSetting() and fxScanControl()

#Region "Initialization"
    ''' <summary>
    ''' Options run first because sbrApplyInitialize already calls clsEagle, which needs the server
    ''' settings. bNotInitialize is set after LoadItem but before sbrToText_ItemGrid; that routine
    ''' sets bToTextSub itself, so showing the first row still counts as no change, and sbrDataGuard
    ''' then sees a fully loaded form.
    ''' </summary>
    Private Sub frmItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()                           'Give this Form option
        sbrApplyConfig()                           'Give this Form datasets
        sbrApplyInitialize()                       'Give this Form initial setting
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Runs before any item photo is shown, so the bytes are the picture box's designer image.
        gBlankImage = fxReadPictureBoxToImage(picItemPhoto)        'To keep a blank image

        grdItem.LoadItem()                                             'Load all Item
        bNotInitialize = True                        'Form start to load
        sbrToText_ItemGrid()                  'Find the Top Item and display
        bDataChanged = False                       'Nothing changed in form, yet
        sbrDataGuard()
        sbrVariable()                 'Set Track Variable

        dcbItemName.Focus()
    End Sub

    ''' <summary>
    ''' Empty. Every path that loads, resets or saves a record calls it, so tracking logic added
    ''' here runs at each of those points.
    ''' </summary>
    Private Sub sbrVariable()
    End Sub

    ''' <summary>
    ''' Copies the shared connection and translation settings from mdiBusinessSuite2 into this
    ''' form's own helper instances; any database call on them must come after this.
    ''' </summary>
    Private Sub sbrApplyOption()
        'If Form need specific Eagle option, Option put here. Default Eagle configuration will be override.
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        'If Form need specific clsMDI option, Option put here. Default clsMDI configuration will be override.
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub

    ''' <summary>
    ''' Each combo box gets its display field before its data is loaded, and the grid is given its
    ''' column style; reloads later in the form reuse these settings.
    ''' </summary>
    Private Sub sbrApplyConfig()
        'Conditional Configure value handle here, if the config changed, DataSet have to reload here.
        'One situation is the DataSet hold the Configuration value also.

        'FieldComboBox Config
        With fcbCategoryName
            .DisplayField = FieldComboBox.eField.Category
            .LoadDataSet()
        End With
        With fcbUnitSign
            .DisplayField = FieldComboBox.eField.UnitSign
            .FindByUnitID = -2
            .DisplayField = FieldComboBox.eField.UnitSign
            .LoadDataSet()
        End With

        'DistinctComboBox Config
        With dcbItemName
            .DisplayField = DistinctComboBox.eField.ItemName
            .LoadDistinctData()
        End With
        With dcbItemNo
            .DisplayField = DistinctComboBox.eField.ItemNo
            .LoadDistinctData()
        End With

        'ItemGrid Config
        With grdItem
            .ShowColumn = ItemGrid.eGridStyle.FullList_Auto
        End With
    End Sub

    ''' <summary>
    ''' Reads the auto-number settings stored under "Item Code". When the digit length is above 0,
    ''' codes are generated at Add time, so the code box is made read-only and dropped from the tab
    ''' order.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Item Code", 0)
            sFirstItemCode = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            If iDigitLen > 0 Then
                txtItemCode.ReadOnly = True
                txtItemCode.TabStop = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs only when SHOW_TOOL_TIP is on; hands each top-level control to sbrScanControl, which
    ''' walks down into nested containers.
    ''' </summary>
    Private Sub sbrControlSetting()
        'To Set ToolTip and HelpTip from database
        For Each ctlForm In Me.Controls               'Extract the control in form 
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Looks up the help text by form name and control name through 載幫助, passes it through 譯句子, and
    ''' sets it as the tooltip. The loop goes into child controls only when the control's exact
    ''' runtime type is listed in clsMDI.ContainerType: Array.IndexOf compares Type objects, so a
    ''' subclass of a listed type is not matched.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        '確定控件有嘛控件
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then 'If this control container other control

                For Each ctlContainer In ctlAllControl.Controls  '逐一查每一個控件
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region "Cloing Event"
    ''' <summary>
    ''' Asks only when bDataChanged is True. Answering No cancels the close. Every path that lets
    ''' the form close removes its name from FORM_OPEN_ARRAYLIST, including a close with no changes.
    ''' </summary>
    Private Sub frmItem_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub
#End Region

#Region "Grid Event"
    ''' <summary>
    ''' Acts only when the grid is not reloading its data and the form has finished loading; it
    ''' marks bCellChange so the MouseUp from the same click does not reload the row again.
    ''' </summary>
    Private Sub grdItem_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdItem.CurrentCellChanged
        If grdItem.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()            'To add more track variable as needed
        End If
    End Sub

    ''' <summary>
    ''' Handles a click that did not move the current cell, such as clicking the row already
    ''' selected; it reloads that row into the controls, which drops any unsaved edits. When
    ''' CurrentCellChanged has already handled this click, the reload is skipped and the flag is
    ''' cleared.
    ''' </summary>
    Private Sub grdItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdItem.MouseUp
        If bCellChange = False Then
            sbrToText_ItemGrid()
            sbrDataGuard()
            sbrVariable()            'To add more track variable as needed
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the flag when focus leaves the grid, so a cell change made there that no MouseUp
    ''' followed cannot suppress the reload on a later click.
    ''' </summary>
    Private Sub grdItem_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdItem.Leave
        bCellChange = False
    End Sub
#End Region

#Region "Text Event"
    ''' <summary>
    ''' Shared by both the name and number combos. It acts only on a user selection, which requires
    ''' both combos to report NotSystemChange, and only when no record is loaded.
    ''' </summary>
    Private Sub dcbItemNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbItemNo.SelectedIndexChanged, dcbItemName.SelectedIndexChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False And dcbItemName.NotSystemChange = True And dcbItemNo.NotSystemChange = True Then
            With clsEagle
                ' With a record already loaded, choosing another name or number does not switch
                ' records; it counts as an edit to the loaded item.
                If iItemID <= 0 Then
                    '用Code取方法查還有沒有這位Item
                    iItemID = .取證(EagleClass.eTable.ITEM, dcbItemName.Text, dcbItemNo.Text, 0, 0, 0, 0, #1/1/2000#)
                    If iItemID > 0 Then '這位Item已經存在
                        .讀項目(iItemID)
                        fcbCategoryName.SelectedValue = .piCategoryID
                        fcbUnitSign.SelectedValue = .piUnitID
                        txtItemCode.Text = .psItemCode
                        txtItemBarCode.Text = .psItemBarCode
                        txtItemFeature.Text = .ptItemFeature
                        txtItemSpecification.Text = .ptItemSpecification
                        txtItemNote.Text = .ptItemNote
                        chkIntangibleItem.Checked = .pbIntangibleItem
                        chkDisconItem.Checked = .pbDisconItem
                        sbrPutImageToPictureBox(picItemPhoto, .pgItemPhoto)
                    End If
                End If
            End With

            ' Set even when an existing record was just loaded by the lookup, because the controls
            ' now differ from what the grid shows.
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' fcbUnitSign.TextChanged also reaches GeneralComboBox_Changed; both handlers only set the
    ''' same flag.
    ''' </summary>
    Private Sub fcbUnitSign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbUnitSign.SelectedIndexChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Guards only a saved item (iItemID above 0); for a new entry the same CheckedChanged event
    ''' still marks the change through GeneralText_Changed. Checking the box is refused when 查已開始
    ''' reports inventory for the item, and the revert runs inside bReset so both handlers ignore
    ''' it.
    ''' </summary>
    Private Sub chkIntangibleItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIntangibleItem.CheckedChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            With clsEagle
                If iItemID > 0 Then
                    If chkIntangibleItem.Checked Then
                        If .查已開始(EagleClass.eTable.ITEM, iItemID, EagleClass.eStarted.INVENTORY) Then
                            MsgBox("'" & grdItem.psItemNameNo & .譯句子("' has physical stock, set to intangible is not allow."), MsgBoxStyle.OkOnly, .譯句子("Set Intangible"))
                            bReset = True
                            chkIntangibleItem.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Checking Discontinued on a saved item is allowed only when 查全部材料產品已中止 returns True;
    ''' unchecking is always accepted and marks the change. A refusal is undone inside bReset, as in
    ''' the intangible handler.
    ''' </summary>
    Private Sub chkDisconItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconItem.CheckedChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            With clsEagle
                If iItemID > 0 Then
                    If chkDisconItem.Checked Then
                        If .查全部材料產品已中止(iItemID) = False Then
                            MsgBox("'" & grdItem.psItemNameNo & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Item"))
                            bReset = True
                            chkDisconItem.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Builds the tutorial address from the shared DOMAIN, PRODUCT_ID and PRODUCT_VERSION and opens
    ''' it with the default handler. If that fails, the same address is shown in a message so the
    ''' user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=153#Item_Editor")
        Catch ex As System.Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=153#Item_Editor' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Besides setting the flag, it re-runs sbrDataGuard, so Add or Correct enables as soon as both
    ''' name and number are filled.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbItemNo.TextChanged, dcbItemName.TextChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbUnitSign.TextChanged, fcbCategoryName.TextChanged, fcbCategoryName.SelectedIndexChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
        End If
    End Sub

    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged, txtItemBarCode.TextChanged, txtItemFeature.TextChanged, txtItemSpecification.TextChanged, txtItemNote.TextChanged, chkIntangibleItem.CheckedChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Context Menu"
    ''' <summary>
    ''' Opens the label-change dialog modally for this form. An empty rsNewText means nothing is
    ''' applied; otherwise the new text goes to the affected controls, clsEagle's translation set is
    ''' reassigned from the shared dataset, and with rbReverse the whole form is translated again.
    ''' Dispose is explicit because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNewChange As New frmChangeLabel
        With frmNewChange
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog from 讀幫助 keyed by this form's name. For a loaded item, the three
    ''' status panels report the same checks the form enforces: use blocks delete, inventory blocks
    ''' intangible, and discontinue needs everything discontinued.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNewHelp As New frmHelp
        With frmNewHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            If iItemID > 0 Then
                With .pnlName
                    .Text = grdItem.psItemNameNo
                End With
                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.ITEM, iItemID) Then
                        .Text = clsEagle.譯句子("Item used")
                    Else
                        .Text = clsEagle.譯句子("Item never use")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if used")
                End With
                With .pnlStatus2
                    If clsEagle.查已開始(EagleClass.eTable.ITEM, iItemID, EagleClass.eStarted.INVENTORY) Then
                        .Text = clsEagle.譯句子("Has inventory record")
                    Else
                        .Text = clsEagle.譯句子("No inventory record")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't change to Intangible if has inventory record")
                End With
                With .pnlStatus3
                    If clsEagle.查全部材料產品已中止(iItemID) Then
                        .Text = clsEagle.譯句子("All Discontinued")
                    Else
                        .Text = clsEagle.譯句子("Still active")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't mark Discontinue if any Material or Product still active.")
                End With
            End If

            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region "Button Event"
    ''' <summary>
    ''' Runs before every Add and Correct. It passes the category combo's current text to 增種類; on
    ''' pbSuccess the list is reloaded, and the selection is then set to clsEagle.piCategoryID.
    ''' sSupportName is set before the call so the error message names the failing step, and any
    ''' exception sets bErrorCaught for the caller.
    ''' </summary>
    Private Sub batSupportAdd()
        '用來增加與材料或產品的配套
        bErrorCaught = False
        Try
            With fcbCategoryName
                sSupportName = "Category"
                clsEagle.增種類(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess = True Then .LoadDataSet()
                .SelectedValue = clsEagle.piCategoryID
            End With
        Catch errMsg As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & errMsg.Message)
            bErrorCaught = True
        End Try
    End Sub

    ''' <summary>
    ''' The whole reset runs with bReset True, so no change handler marks data or re-runs the guard
    ''' part-way through. iItemID = 0 returns the form to new-entry mode.
    ''' </summary>
    Private Sub batReset()
        '清除所有在Form的Minor資料，因為用在多種button event，所以獨立Sub
        bReset = True
        iItemID = 0
        txtItemCode.ResetText()
        txtItemBarCode.ResetText()
        txtItemFeature.ResetText()
        txtItemSpecification.ResetText()
        txtItemNote.ResetText()
        fcbCategoryName.ResetBox()
        dcbItemName.ResetBox()
        dcbItemNo.ResetBox()
        fcbUnitSign.SelectedValue = 0
        bDataChanged = False
        sbrPutImageToPictureBox(picItemPhoto, gBlankImage)
        bReset = False
    End Sub

    ''' <summary>
    ''' After the reset, name and number are blank with iItemID at 0, so sbrDataGuard leaves only
    ''' Add possible, and disabled until both fields are filled.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbItemName.Focus()
    End Sub

    ''' <summary>
    ''' Adds the item after batSupportAdd has settled the category ID. When codes are auto-numbered,
    ''' each attempt asks 取下號碼 for a code and inserts with ePOP.NONE, retrying while pbExist reports
    ''' a clash; otherwise one insert uses the typed code with ePOP.ALL.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        batSupportAdd()
        If bErrorCaught = False Then
            With clsEagle
                If iDigitLen > 0 Then
                    iCountAdd = 0
                    ' Trace: try 1 takes a code and inserts; if pbExist is False the loop ends
                    ' after that one try. Each clash takes a fresh code, up to 300 tries.
                    Do
                        iCountAdd = iCountAdd + 1
                        txtItemCode.Text = .取下號碼(EagleClass.eTable.ITEM, 0, iPrefixLen, iDigitLen, sFirstItemCode)
                        .增項目(EagleClass.eUpdate.All, CInt(fcbUnitSign.SelectedValue), CInt(fcbCategoryName.SelectedValue), txtItemCode.Text, dcbItemName.Text, dcbItemNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, txtItemNote.Text, fxReadPictureBoxToImage(picItemPhoto), chkDisconItem.Checked, EagleClass.ePOP.NONE)
                    Loop Until Not .pbExist Or iCountAdd = 300
                    ' When all 300 attempts clash the message is shown, but the .pbSuccess check
                    ' below still decides whether the form is refreshed.
                    If .pbExist Then MsgBox(.譯句子("Error when attempt to create ItemCode"))
                Else
                    .增項目(EagleClass.eUpdate.All, CInt(fcbUnitSign.SelectedValue), CInt(fcbCategoryName.SelectedValue), txtItemCode.Text, dcbItemName.Text, dcbItemNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, txtItemNote.Text, fxReadPictureBoxToImage(picItemPhoto), chkDisconItem.Checked, EagleClass.ePOP.ALL)
                End If
                ' On success, the distinct lists reload only when the new name or number is
                ' missing from them. The grid reloads and moves to its last row, and batReset then
                ' clears the controls for the next entry.
                If .pbSuccess Then
                    If dcbItemName.Items.Contains(dcbItemName.Text) = False Then dcbItemName.LoadDistinctData()
                    If dcbItemNo.Items.Contains(dcbItemNo.Text) = False Then dcbItemNo.LoadDistinctData()
                    With grdItem
                        .LoadItem()                                      'When item is add, Load again to re-display the newest data set
                        ' Guarded by the row count so an empty grid is never given an index; with
                        ' 5 rows the index is 4.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1   'Show the last row
                    End With
                    bCellChange = False
                    batReset()
                    sbrDataGuard()
                    sbrVariable()
                    dcbItemName.Focus()
                End If
            End With
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, new Item adding aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' Saves the loaded record (iItemID) through 改項目 after batSupportAdd. On success the grid
    ''' reloads and the row index is passed through clsNebula.修超出為正整數 with the last index as the
    ''' limit; sbrToText_ItemGrid then refills the controls from the stored row, so the form shows
    ''' what was saved.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If bErrorCaught = False Then
            With clsEagle
                .改項目(EagleClass.eUpdate.All, iItemID, CInt(fcbUnitSign.SelectedValue), CInt(fcbCategoryName.SelectedValue), txtItemCode.Text, dcbItemName.Text, dcbItemNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, txtItemNote.Text, fxReadPictureBoxToImage(picItemPhoto), chkDisconItem.Checked, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    If dcbItemName.Items.Contains(dcbItemName.Text) = False Then dcbItemName.LoadDistinctData()
                    If dcbItemNo.Items.Contains(dcbItemNo.Text) = False Then dcbItemNo.LoadDistinctData()
                    With grdItem
                        .LoadItem()                                   'When item is update, Load again to re-display the newest data set
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)  'Set back selected row or the next row
                    End With
                    sbrToText_ItemGrid()
                    bDataChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    grdItem.Focus()
                End If
            End With
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, new Item correction aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' Deletion is offered only when 查已使用 reports the item unused, and only after an OK
    ''' confirmation. Once it succeeds, the reloaded grid decides which row is shown; if no rows
    ''' remain, sbrToText_ItemGrid takes its reset branch and iItemID becomes 0 or less.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If .查已使用(EagleClass.eTable.ITEM, iItemID) = False Then
                mbrOkCancel = MsgBox("'" & grdItem.psItemName & " " & grdItem.psItemNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Item"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪項目(iItemID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        grdItem.LoadItem()                                  'When item is delete, Load again to re-display the latest data set
                        sbrToText_ItemGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdItem.Focus()
                    End If
                End If
            Else
                MsgBox("'" & grdItem.psItemName & " " & grdItem.psItemNo & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Item"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing goes through frmItem_Closing, so unsaved changes still prompt.
        Me.Close()
    End Sub

    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
        ' sbrOpenImageToPictureBox sets bDataChanged itself; the guard is re-run afterwards.
        sbrOpenImageToPictureBox(picItemPhoto)
        sbrDataGuard()
    End Sub

    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearImage.Click
        ' Asks first; on OK the blank image bytes replace the photo and the form counts as
        ' changed.
        mbrOkCancel = MsgBox(clsEagle.譯句子("Item Photo for '") & dcbItemName.Text & " " & dcbItemNo.Text & clsEagle.譯句子("' will be Cleared!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Clear Image"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            sbrPutImageToPictureBox(picItemPhoto, gBlankImage)
            bDataChanged = True
        End If
    End Sub

    Private Sub btnEditCategoryName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCategoryName.Click
        ' The category ID is remembered before the editor opens because LoadDataSet rebuilds the
        ' list; it is restored only when the editor reports rbChanged.
        iLastCategoryID = CInt(fcbCategoryName.SelectedValue)
        Dim NewEditor As New frmCommonEditor
        With NewEditor
            .Icon = Me.Icon
            .riIdentity = CInt(fcbCategoryName.SelectedValue)
            .rsFormText = clsEagle.譯句子("Category Editor ")
            .rsColumnName = clsEagle.譯句子("Category")
            .EditColumn = frmCommonEditor.eColumnName.CategoryName
            .ShowDialog()
        End With

        If NewEditor.rbChanged Then                          'If user create any new type
            fcbCategoryName.LoadDataSet()                    'Reload the Combo Box to get the actual ID
            fcbCategoryName.SelectedValue = iLastCategoryID  'Identity Raise Start from 1
        End If
        NewEditor.Dispose()
    End Sub

    Private Sub btnEditUnit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditUnit.Click
        ' Same pattern as the category editor, applied to units through frmUnit and riUnitID.
        iLastUnitID = CInt(fcbUnitSign.SelectedValue)
        Dim NewEditor As New frmUnit
        With NewEditor
            .Icon = Me.Icon
            .riUnitID = CInt(fcbUnitSign.SelectedValue)
            .ShowDialog()
        End With

        If NewEditor.rbChanged Then                          'If user create any new type
            fcbUnitSign.LoadDataSet()                        'Reload the Combo Box to get the actual ID
            fcbUnitSign.SelectedValue = iLastUnitID          'Identity Raise Start from 1
        End If
        NewEditor.Dispose()
    End Sub
#End Region

#Region "Custom Function"
    ''' <summary>
    ''' TransferToVariable copies the grid's current row into the grid's properties, which are then
    ''' written to the controls while bToTextSub suppresses every change handler. With no row
    ''' (iItemID 0 or less), the combos are reset instead of given values, and the text fields,
    ''' checkboxes and photo still take whatever the grid properties hold.
    ''' </summary>
    Public Sub sbrToText_ItemGrid()
        '從資料庫讀取Item ID並存入所有控件
        bToTextSub = True

        With grdItem
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Item: ") & .psItemName & " " & .psItemNo

            iItemID = .piItemID
            txtItemCode.Text = .psItemCode
            If iItemID > 0 Then
                fcbCategoryName.SelectedValue = .piCategoryID '因為有可能根本沒table，放入這個if值。
                dcbItemName.Text = .psItemName
                dcbItemNo.Text = .psItemNo
                fcbUnitSign.SelectedValue = .piUnitID
            Else
                fcbCategoryName.ResetBox()        '若所有Item都已清除則重設
                dcbItemName.ResetBox()            '若所有Item都已清除則重設
                dcbItemNo.ResetBox()              '若所有Item都已清除則重設
                fcbUnitSign.SelectedValue = 0
            End If
            txtItemBarCode.Text = .psItemBarCode
            txtItemFeature.Text = .ptItemFeature
            txtItemSpecification.Text = .ptItemSpecification
            txtItemNote.Text = .ptItemNote
            chkIntangibleItem.Checked = .pbIntangibleItem
            chkDisconItem.Checked = .pbDisconItem
            sbrPutImageToPictureBox(picItemPhoto, .pgItemPhoto)
        End With

        bDataChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' The file is read fully into memory and decoded from a MemoryStream, so the file is not kept
    ''' open by the image. The old image is disposed only after the new one is in place, and only
    ''' when there was one.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As PictureBox)
        With OpenFileDialog1
            .Title = clsEagle.譯句子("Load Item Photo for ") & dcbItemName.Text & " " & dcbItemNo.Text
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Load the image from the file into the PictureBox.
            Dim OldImage As Image = _PictureBox.Image
            _PictureBox.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(OpenFileDialog1.FileName)))
            If OldImage IsNot Nothing Then OldImage.Dispose()

            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Saves with the image's RawFormat, so a loaded JPEG is stored as JPEG bytes, not re-encoded
    ''' into another format. An empty picture box returns gBlankImage.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()
        If _PictureBox.Image Is Nothing = True Then Return gBlankImage

        Dim MStream As New MemoryStream
        _PictureBox.Image.Save(MStream, _PictureBox.Image.RawFormat)

        Return MStream.ToArray
    End Function

    ''' <summary>
    ''' Null and zero-length input both fall back to gBlankImage. The MemoryStream is left open
    ''' because an image made with Image.FromStream needs its stream for as long as the image is in
    ''' use.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, ByVal _Image() As Byte)
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If
        Dim MStream As New MemoryStream(_Image)
        _PictureBox.Image = Image.FromStream(MStream)
    End Sub

    ''' <summary>
    ''' Name and number are both required; True when either is blank.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If dcbItemName.IsBlank Or dcbItemNo.IsBlank Then
            Return True
        End If
        Return False
    End Function

    Private Sub sbrDataGuard()
        ' Does nothing during sbrToText_ItemGrid, batReset or loading, so callers run it after
        ' those finish. Example: a loaded item with ID 12 and both fields filled gives Add off,
        ' Correct on, Delete on; a new entry with a blank number gives all three off.
        If bToTextSub = False And bReset = False And bNotInitialize = True Then
            If iItemID <= 0 Then
                If fxDataError() = True Then
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                btnAdd.Enabled = False
                If fxDataError() = True Then
                    btnCorrect.Enabled = False
                Else
                    btnCorrect.Enabled = True
                End If
                btnDelete.Enabled = True
            End If
        End If
    End Sub
#End Region

End Class
