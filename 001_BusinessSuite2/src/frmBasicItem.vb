' Edits one item either as a material or as a product, depending on reItemType, which must be set
' before the form loads. Load copies connection settings from mdiBusinessSuite2's shared members
' into the helper classes, fills the unit and name/number combo boxes, reads the item-code
' numbering settings and relabels captions for the chosen type. Picking a name or number looks the
' item up, and marks it existing when it already has a material or product record for the current
' organization; typing instead drops the IDs. sbrDataGuard turns those flags into the Add, Correct
' and Delete button states, and each action sets rbChanged when it succeeds.
Imports NebulaClassLibrary
Imports RalleTro

Public Class frmBasicItem

    ''' <summary>
    ''' Many handlers read clsEagle's p-prefixed properties (piItemID, pbExist, pbSuccess and
    ''' others) straight after a call, so those reads must stay directly after the call that fills
    ''' them.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' iItemID is the base item, and iMaterialID and iProductID are its material or product record
    ''' for the organization; zero means none, and Add, Correct and Delete act on whichever IDs are
    ''' set here.
    ''' </summary>
    Private iItemID As Integer
    Private iLastUnitID As Integer
    Private iMaterialID As Integer
    Private iProductID As Integer
    ''' <summary>
    ''' iPrefixLen and iDigitLen come from sbrApplyInitialize; a digit length of zero makes Add pass
    ''' an empty item code instead of generating one.
    ''' </summary>
    Private iPrefixLen As Integer
    Private iDigitLen As Integer
    ''' <summary>
    ''' Counts Add's attempts to create an item with a generated code; the loop stops at 300.
    ''' </summary>
    Private iCountAdd As Integer

    Private sFirstItemCode As String
    Private sMasterName As String

    ''' <summary>
    ''' Stays False until Load has finished, so change events raised while the controls are filled
    ''' neither mark data changed nor touch the buttons.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True only while batReset runs or while the intangible box is unchecked in code, so the
    ''' change events raised then are ignored.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' When set, closing asks for confirmation; successful Add, Correct and Delete clear it.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Means the current item already has a material or product record; it switches the buttons to
    ''' Correct/Delete and stops typing from clearing the IDs.
    ''' </summary>
    Private bMatPrdExist As Boolean

    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Set True after any successful add, correct or delete and never cleared here, so a caller can
    ''' tell whether to refresh after the form closes.
    ''' </summary>
    Friend rbChanged As Boolean
    ''' <summary>
    ''' Defaults to Material, the enum's zero value, when the caller does not set it.
    ''' </summary>
    Friend reItemType As eItemType

    Enum eItemType
        Material
        Product
    End Enum
    '----------------------------------------------------------------------------------------------------

    Private Sub sbrVariable()
    End Sub

    ''' <summary>
    ''' Load calls this first, ahead of every clsEagle and clsMDI call that follows.
    ''' </summary>
    Private Sub sbrApplyOption()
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
    End Sub

    ''' <summary>
    ''' The unit combo gets FindByUnitID -2 before its data set loads; each distinct combo loads its
    ''' values and is then reset.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbUnitSign
            .DisplayField = FieldComboBox.eField.UnitSign
            .FindByUnitID = -2
            .DisplayField = FieldComboBox.eField.UnitSign
            .LoadDataSet()
        End With

        With dcbItemName
            .DisplayField = DistinctComboBox.eField.ItemName
            .LoadDistinctData()
            .ResetBox()
        End With

        With dcbItemNo
            .DisplayField = DistinctComboBox.eField.ItemNo
            .LoadDistinctData()
            .ResetBox()
        End With
    End Sub

    ''' <summary>
    ''' The three values read right after the call later feed 取下號碼 in btnAdd_Click to build item
    ''' codes.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Item Code", 0)
            sFirstItemCode = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
        End With
    End Sub

    ''' <summary>
    ''' Starts the tooltip walk from each top-level control on the form.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Each control gets a tooltip from clsMDI's help text, passed through clsEagle.譯句子; the walk
    ''' recurses only into controls whose type appears in clsMDI.ContainerType, so children of other
    ''' controls get none.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order matters: settings before configuration and numbering, and captions before the flags at
    ''' the end are set.
    ''' </summary>
    Private Sub frmBasicItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()

        ' Tooltips are built only when the SHOW_TOOL_TIP option is on.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        With clsEagle
            ' For Material the barcode label and box are hidden; for Product the translated word
            ' feeds captions such as "Edit Product" and "Product Name".
            Select Case reItemType
                Case eItemType.Material
                    sMasterName = .譯整段句子("Material")
                    infBarcode.Visible = False
                    codItemBarCode.Visible = False
                Case eItemType.Product
                    sMasterName = .譯整段句子("Product")
            End Select

            Me.Text = "Edit " & sMasterName

            infName.Text = sMasterName & " Name"
            infNo.Text = sMasterName & " No"

            infBarcode.Text = sMasterName & " Barcode"

        End With

        ' The flags are set only after setup, so events raised by the steps above leave
        ' bDataChanged False; with both boxes blank, this sbrDataGuard call leaves Add, Correct
        ' and Delete disabled.
        bDataChanged = False
        bNotInitialize = True
        sbrDataGuard()
        sbrVariable()

        dcbItemName.Focus()
    End Sub

    ''' <summary>
    ''' Answering No cancels the close; every close that goes ahead removes Me.Name from
    ''' FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmFormTemplate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Name))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' The lookup uses the name and number texts together. For example, if the pair matches item 12
    ''' but no material exists for this organization, bMatPrdExist stays False, Add is enabled, and
    ''' Add will create only the material record because iItemID is already set.
    ''' </summary>
    Private Sub dcbItemNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbItemNo.SelectedIndexChanged, dcbItemName.SelectedIndexChanged
        infExist.ResetText()
        bMatPrdExist = False
        With clsEagle
            iItemID = .取證(EagleClass.eTable.ITEM, dcbItemName.Text, dcbItemNo.Text, 0, 0, 0, 0, #1/1/2000#)
            If iItemID > 0 Then
                Select Case reItemType
                    Case eItemType.Material
                        iMaterialID = .取證_依證(EagleClass.eTable.MATERIAL, iItemID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.MATERIAL_ID)
                        If iMaterialID > 0 Then
                            bMatPrdExist = True
                            infExist.Text = .譯句子(sMasterName & " exists")
                        End If
                    Case eItemType.Product
                        iProductID = .取證_依證(EagleClass.eTable.PRODUCT, iItemID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.PRODUCT_ID)
                        If iProductID > 0 Then
                            bMatPrdExist = True
                            infExist.Text = .譯句子(sMasterName & " exists")
                        End If
                        ' For a product, iMaterialID is also refreshed from 取產品材料證.
                        iMaterialID = clsEagle.取產品材料證(iProductID, mdiBusinessSuite2.ORGANIZATION_ID)
                End Select

                ' Item details load whenever the item exists, even without a material or product
                ' record, so Add reuses the shown unit, barcode and intangible setting.
                .讀項目(iItemID)
                fcbUnitSign.SelectedValue = .piUnitID
                codItemBarCode.Text = .psItemBarCode
                chkIntangibleItem.Checked = .pbIntangibleItem
            Else
                ' No matching item, so Add will create a new base item.
                iMaterialID = 0
                iProductID = 0
            End If
        End With

        ' Marked changed even when only a selection was made.
        bDataChanged = True
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub dcbItemNameNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbItemName.TextChanged, dcbItemNo.TextChanged
        ' Typing over an item that is no material or product yet drops its IDs, so Add makes a
        ' new item for the typed name. A listed material or product keeps them for Correct and
        ' Delete. Existence is re-checked only when a list entry is selected.
        If Not bMatPrdExist Then
            iItemID = 0
            iMaterialID = 0
            iProductID = 0
        End If
        bDataChanged = True
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub chkIntangibleItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIntangibleItem.CheckedChanged
        ' Acts only for an existing item after Load and outside resets; for a new item the box
        ' changes without marking data changed.
        If bNotInitialize And Not bReset Then
            With clsEagle
                If iItemID > 0 Then
                    If chkIntangibleItem.Checked Then
                        ' Checking intangible is refused when 查已開始 reports inventory for the item;
                        ' bReset is raised around the uncheck so this handler's own re-entry does
                        ' nothing.
                        If .查已開始(EagleClass.eTable.ITEM, iItemID, EagleClass.eStarted.INVENTORY) Then
                            MsgBox("'" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' has physical stock, set to intangible is not allow."), , .譯句子("Set Intangible"))
                            bReset = True
                            chkIntangibleItem.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    Else
                        ' Unchecking intangible is always accepted.
                        bDataChanged = True
                    End If
                End If
            End With

        End If
    End Sub

    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Marks data changed only after Load and outside resets.
        If bNotInitialize And Not bReset Then
            bDataChanged = True
        End If
    End Sub
    '----------------------------------------------------------------------------------------------------

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        ' The label dialog works on this form through rfrmScannedForm.
        Dim infoForm As New frmChangeLabel
        With infoForm
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means nothing was changed, so nothing is retranslated.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' clsEagle.Translate is set again from the shared dataset after the affected
                ' controls are updated.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                ' With rbReverse, the whole form is retranslated rather than only the affected
                ' controls.
                If .rbReverse Then
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim infoForm As New frmHelp
        With infoForm
            ' The form name is passed as both arguments; the title and note are read from clsEagle
            ' right after.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub
    '----------------------------------------------------------------------------------------------------

    Private Sub batReset()
        ' bReset is raised first so the ResetBox and ResetText events do not mark data changed;
        ' the unit combo and intangible box keep their values into the next entry.
        bReset = True
        iItemID = 0
        iMaterialID = 0
        iProductID = 0
        dcbItemName.ResetBox()
        dcbItemNo.ResetBox()
        codItemBarCode.ResetText()
        infExist.ResetText()
        bMatPrdExist = False
        bDataChanged = False
        bReset = False
    End Sub
    '----------------------------------------------------------------------------------------------------

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' sbrDataGuard runs after batReset has lowered bReset, so the buttons do update.
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbItemName.Focus()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' A base item is created only when none is selected; otherwise Add goes straight to
            ' the material or product record.
            If iItemID <= 0 Then
                If iDigitLen > 0 Then
                    iCountAdd = 0
                    ' Each attempt asks 取下號碼 for the next code and tries to add the item; pbExist
                    ' True means the code was taken. For example, if three generated codes already
                    ' exist, the fourth attempt succeeds with iCountAdd = 4.
                    Do
                        iCountAdd = iCountAdd + 1
                        .增項目(EagleClass.eUpdate.Basic, fcbUnitSign.SelectedValue, 0, .取下號碼(EagleClass.eTable.ITEM, 0, iPrefixLen, iDigitLen, sFirstItemCode), dcbItemName.Text, dcbItemNo.Text, chkIntangibleItem.Checked, codItemBarCode.Text, "", "", "", Nothing, False, EagleClass.ePOP.SYSTEM)
                    Loop Until .pbExist = False Or iCountAdd = 300

                    If .pbExist = True Then
                        MsgBox(.譯句子("Error when attempt to create ItemCode"))
                    End If
                Else
                    .增項目(EagleClass.eUpdate.Basic, fcbUnitSign.SelectedValue, 0, "", dcbItemName.Text, dcbItemNo.Text, chkIntangibleItem.Checked, codItemBarCode.Text, "", "", "", Nothing, False, EagleClass.ePOP.SYSTEM)
                End If
                ' The ID is taken from clsEagle whether a code was generated or not.
                iItemID = .piItemID
            End If

            If iItemID > 0 Then

                ' A list is reloaded only when its text is new, so the new name or number appears
                ' for later selection.
                If Not dcbItemName.Items.Contains(dcbItemName.Text) Then dcbItemName.LoadDistinctData()
                If Not dcbItemNo.Items.Contains(dcbItemNo.Text) Then dcbItemNo.LoadDistinctData()

                Select Case reItemType
                    Case eItemType.Material
                        .增材料(iItemID, mdiBusinessSuite2.ORGANIZATION_ID, 0, "", False, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            iMaterialID = .piMaterialID
                            bMatPrdExist = True
                        End If
                    Case eItemType.Product
                        .增產品(iItemID, mdiBusinessSuite2.ORGANIZATION_ID, 0, "", False, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            iProductID = .piProductID
                            bMatPrdExist = True
                        End If
                End Select

                ' pbSuccess here reflects the 增材料 or 增產品 call just made.
                If .pbSuccess Then
                    rbChanged = True
                    MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' successfully Added."), , .譯句子("Add " & sMasterName))
                    bDataChanged = False
                Else
                    MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' fail to Add."), , .譯句子("Add " & sMasterName))
                End If

                sbrDataGuard()
                btnNext.Focus()
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            ' Updates only the base item's unit, name, number, intangible flag and barcode for
            ' iItemID; the material or product record is not changed.
            .改項目(EagleClass.eUpdate.Basic, iItemID, fcbUnitSign.SelectedValue, 0, "", dcbItemName.Text, dcbItemNo.Text, chkIntangibleItem.Checked, codItemBarCode.Text, "", "", "", Nothing, False, EagleClass.ePOP.ALL)

            If .pbSuccess Then

                ' Lists are reloaded only when a corrected name or number is not yet in them.
                If Not dcbItemName.Items.Contains(dcbItemName.Text) Then dcbItemName.LoadDistinctData()
                If Not dcbItemNo.Items.Contains(dcbItemNo.Text) Then dcbItemNo.LoadDistinctData()

                rbChanged = True
                bDataChanged = False

                MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' successfully Corrected."), , .譯句子("Correct " & sMasterName))
                sbrDataGuard()
                sbrVariable()
                btnNext.Focus()
            Else
                MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' fail to Correct."), , .譯句子("Correct " & sMasterName))
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            Dim bInUse As Boolean
            ' Deletion is refused when 查已使用 reports the material or product is used elsewhere.
            Select Case reItemType
                Case eItemType.Material
                    bInUse = .查已使用(EagleClass.eTable.MATERIAL, iMaterialID)
                Case eItemType.Product
                    bInUse = .查已使用(EagleClass.eTable.PRODUCT, iProductID)
            End Select

            If Not bInUse Then
                mbrOkCancel = MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete " & sMasterName))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    Select Case reItemType
                        Case eItemType.Material
                            ' Any product-content rows that reference the ID are removed before
                            ' the record itself.
                            If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", iMaterialID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.MATERIAL_ID) Then
                                .刪去材料成分(iMaterialID, EagleClass.ePOP.SYSTEM)
                            End If
                            .刪材料(iMaterialID, EagleClass.ePOP.ALL)
                        Case eItemType.Product
                            If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", iProductID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.PRODUCT_ID) Then
                                .刪去產品成分(iProductID, EagleClass.ePOP.SYSTEM)
                            End If
                            .刪產品(iProductID, EagleClass.ePOP.ALL)
                    End Select

                    ' On success, batReset clears the form and IDs for the next entry.
                    If .pbSuccess Then
                        MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' successfully Deleted."))

                        If Not dcbItemName.Items.Contains(dcbItemName.Text) Then dcbItemName.LoadDistinctData()
                        If Not dcbItemNo.Items.Contains(dcbItemNo.Text) Then dcbItemNo.LoadDistinctData()

                        rbChanged = True
                        bDataChanged = False
                        batReset()
                    Else
                        MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' fail to Delete."))
                    End If

                    sbrDataGuard()
                    sbrVariable()
                    dcbItemName.Focus()
                End If
            Else
                MsgBox(sMasterName & " '" & dcbItemName.Text & " " & dcbItemNo.Text & .譯句子("' is used in other table. Delete is not allow."), , .譯句子("Delete " & sMasterName))
            End If
        End With
    End Sub

    Private Sub btnEditUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUnit.Click
        ' The current unit is kept before the dialog so it can be selected again after the reload.
        iLastUnitID = fcbUnitSign.SelectedValue
        Dim infoForm As New frmUnit
        infoForm.riUnitID = fcbUnitSign.SelectedValue
        infoForm.ShowDialog()
        ' The unit list is reloaded only when the unit dialog reports a change.
        If infoForm.rbChanged Then
            fcbUnitSign.LoadDataSet()
            fcbUnitSign.SelectedValue = iLastUnitID
        End If
        infoForm.Dispose()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    '----------------------------------------------------------------------------------------------------

    Private Function fxDataError() As Boolean
        ' True when the name or number is blank after trimming; a name of "  " counts as blank.
        If dcbItemName.Text.Trim = "" Or dcbItemNo.Text.Trim = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub sbrDataGuard()
        ' Does nothing during a reset or before Load finishes. An existing record gets Add off,
        ' Delete on, and Correct on only when both texts are filled; otherwise Add is on only with
        ' both texts filled, while Correct and Delete are off.
        If Not bReset And bNotInitialize Then
            If bMatPrdExist Then
                btnAdd.Enabled = False
                If Not fxDataError() Then
                    btnCorrect.Enabled = True
                Else
                    btnCorrect.Enabled = False
                End If

                btnDelete.Enabled = True
            Else
                If Not fxDataError() Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If

                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            End If
        End If
    End Sub

End Class
