''' <summary>
''' Maintains the current organization's materials in a Windows form: a MaterialGrid lists them,
''' choosing a row copies it into the edit controls, and Add, Correct and Delete write item,
''' material, product and product-content records through clsEagle. Load applies connection
''' settings, fills the combo boxes, grid and item-code numbering, and then shows the grid's current
''' row. Three flags coordinate the event handlers. bNotInitialize turns them on once load finishes,
''' while bReset and bToTextSub silence them during code-driven clears and row transfers, so only
''' user edits set bDataChanged. iMaterialID, iItemID and iProductID identify the record being
''' edited, and after each change sbrDataGuard sets the enabled buttons from iMaterialID and
''' fxDataError.
''' </summary>
Public Class frmMaterial

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' IDs of the record shown in the edit controls; an iMaterialID of zero or less marks a new
    ''' entry, which sbrDataGuard and the change handlers test.
    ''' </summary>
    Private iMaterialID As Integer
    Private iItemID As Integer
    Private iProductID As Integer
    Private iLastCategoryID As Integer
    Private iLastUnitID As Integer
    ''' <summary>
    ''' Item-code numbering read once at load (prefix and digit lengths), plus the attempt counter
    ''' used by the Add retry loop.
    ''' </summary>
    Private iPrefixLen, iDigitLen, iCountAdd As Integer
    ''' <summary>
    ''' sSupportName labels the support record batSupportAdd is creating so its error message can
    ''' name it; sFirstItemCode is the numbering's first number passed to each next-number request.
    ''' </summary>
    Private sSupportName, sFirstItemCode As String
    ''' <summary>
    ''' The item's own note, kept apart from txtMaterialNote so updating an existing item writes its
    ''' note back unchanged rather than overwriting it with the material note.
    ''' </summary>
    Private tItemNote As String
    ''' <summary>
    ''' Picture box contents captured at load, shown or saved in place of a missing or empty photo.
    ''' </summary>
    Private gBlankImage As Byte()
    Private dsMaterial As DataSet
    Private rwMat As DataRow
    ''' <summary>
    ''' bNotInitialize is set at the end of load; bReset and bToTextSub are true only while code
    ''' fills controls; bCellChange records that a grid cell change already loaded the row before
    ''' the following MouseUp.
    ''' </summary>
    Private bNotInitialize, bCellChange, bReset, bToTextSub As Boolean
    ''' <summary>
    ''' bDataChanged triggers the unsaved-changes prompt on close; bErrorCaught reports a
    ''' batSupportAdd failure to its callers; bDisconItem holds the loaded item's discontinued
    ''' state, which blocks Add.
    ''' </summary>
    Private bImport, bDataChanged, bErrorCaught, bDisconItem As Boolean
    Private mbrOkCancel, mbrYesNo, mbrYesNoCancel As MsgBoxResult
    Private ctlForm As Control, ctlContainer As Control
    Private MDI As New mdiBusinessSuite2
#Region "Variables"
    ''' <summary>
    ''' Only when the MDI DESIGN switch is on, writes the current material, category and unit IDs
    ''' into the title bar so state can be watched while testing.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "MatID: " & iMaterialID & "  CatID: " & fcbCategoryName.SelectedValue & "   UntID: " & fcbUnitSign.SelectedValue
        End If
    End Sub
#End Region
#Region "sbrApply*"
    ''' <summary>
    ''' Copies the MDI's server, database and login settings into both helper objects; clsEagle
    ''' needs them before sbrApplyInitialize and the first grid read call into it.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' Import stays enabled only when both conditions hold, the Professional edition and
            ' the global right; every other combination disables it.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL = True Then
                    btnImport.Enabled = True
                Else
                    btnImport.Enabled = False
                End If
            Else
                btnImport.Enabled = False
            End If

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
    ''' Loads the category and unit combo data, the distinct name and number lists, and the grid's
    ''' column style filtered to the current organization, ready for grdMaterial.LoadMaterial in the
    ''' load handler.
    ''' </summary>
    Private Sub sbrApplyConfig()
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

        With dcbMaterialName
            .DisplayField = DistinctComboBox.eField.ItemName
            .LoadDistinctData()
        End With

        With dcbMaterialNo
            .DisplayField = DistinctComboBox.eField.ItemNo
            .LoadDistinctData()
        End With

        With grdMaterial
            .ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
        End With
    End Sub

    ''' <summary>
    ''' Reads the numbering set up for "Item Code"; btnAdd later uses the first number, prefix
    ''' length and digit length to generate codes.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Item Code", 0)
            sFirstItemCode = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            ' A positive digit length means codes are generated on Add, so the code box becomes
            ' read-only and leaves the tab order; with zero the user types the code.
            If iDigitLen > 0 Then
                txtItemCode.ReadOnly = True
                txtItemCode.TabStop = False
            End If

        End With

    End Sub
#End Region
#Region "Change Label"
    ''' <summary>
    ''' Walks every top-level control and gives it a translated tooltip from clsMDI's help text for
    ''' this form and that control name.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Recurses only into controls whose type is listed in clsMDI.ContainerType, so
            ' children of those containers get tooltips too while other controls' children are not
            ' visited.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub


#End Region
    ''' <summary>
    ''' Order matters here: settings first so clsEagle can connect, then combo and grid setup,
    ''' numbering, translation, the blank-image capture, the grid load, and only then
    ''' bNotInitialize, which opens the change handlers and sbrDataGuard.
    ''' </summary>
    Private Sub frmMaterial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()
        Call sbrApplyInitialize()

        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            Call sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Taken before any row's photo is placed in the box, so the blank image is whatever the
        ' picture box holds at design time.
        gBlankImage = fxReadPictureBoxToImage(picItemPhoto)
        grdMaterial.LoadMaterial()

        ' Set before the first row transfer so sbrDataGuard, which does nothing while
        ' bNotInitialize is false, can set the buttons right after it.
        bNotInitialize = True
        Call sbrToText_MaterialGrid()
        bDataChanged = False
        Call sbrDataGuard()
        Call sbrVariable()

        dcbMaterialName.Focus()

    End Sub

    ''' <summary>
    ''' When edits are unsaved the user must confirm; answering No cancels the close and leaves the
    ''' form open. Otherwise the form's name comes off the MDI's open-form list, so btnExit also
    ''' goes through this check.
    ''' </summary>
    Private Sub frmMaterial_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged = True Then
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

    ''' <summary>
    ''' Runs only after initialization and while the grid's NotLoadDataSet is true; it sets
    ''' bCellChange so the MouseUp that ends the same click does not load the row a second time.
    ''' </summary>
    Private Sub grdMaterial_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.CurrentCellChanged
        If grdMaterial.NotLoadDataSet And bNotInitialize Then
            bCellChange = True  'Mouse - Cell OR Keyboard - Cell
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Example: clicking a different row fires CurrentCellChanged first, which loads the row and
    ''' sets bCellChange, so this handler skips and clears it; clicking the cell already current
    ''' fires no cell change, so the row is re-read here and unsaved edits are dropped.
    ''' </summary>
    Private Sub grdMaterial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterial.MouseUp
        If bCellChange = False Then
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the flag so a cell change by keyboard that has no MouseUp after it does not make the
    ''' next click skip its reload.
    ''' </summary>
    Private Sub grdMaterial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Runs only for user picks: both distinct combos must report NotSystemChange and neither reset
    ''' nor row transfer may be in progress.
    ''' </summary>
    Private Sub dcbMaterialNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbMaterialName.SelectedIndexChanged, dcbMaterialNo.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bToTextSub And dcbMaterialName.NotSystemChange And dcbMaterialNo.NotSystemChange Then
            With clsEagle
                ' On a new entry, the name and number pair is looked up as an item; when one
                ' exists, its material ID in this organization and its item fields are loaded so
                ' Add extends the existing item instead of creating a duplicate.
                If iMaterialID <= 0 Then
                    iItemID = .取證(EagleClass.eTable.ITEM, dcbMaterialName.Text, dcbMaterialNo.Text, 0, 0, 0, 0, #1/1/2000#)
                    If iItemID > 0 Then
                        iMaterialID = .取證_依證(EagleClass.eTable.MATERIAL, iItemID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.MATERIAL_ID)
                        .讀項目(iItemID)
                        fcbCategoryName.SelectedValue = .piCategoryID
                        fcbUnitSign.SelectedValue = .piUnitID
                        txtItemCode.Text = .psItemCode
                        txtItemBarCode.Text = .psItemBarCode
                        txtItemFeature.Text = .ptItemFeature
                        txtItemSpecification.Text = .ptItemSpecification
                        txtMaterialNote.Text = .ptItemNote
                        tItemNote = .ptItemNote
                        chkIntangibleItem.Checked = .pbIntangibleItem
                        bDisconItem = .pbDisconItem
                        chkDisconMaterial.Checked = bDisconItem
                        Call sbrPutImageToPictureBox(picItemPhoto, .pgItemPhoto)
                    End If
                End If
            End With
            ' Marks dirty whether or not an item matched, and sbrDataGuard then offers Correct and
            ' Delete if the lookup produced a positive material ID.
            bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbUnitSign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbUnitSign.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Any lead time change by the user marks the record dirty and rechecks nudLeadTime.IsError
    ''' through sbrDataGuard.
    ''' </summary>
    Private Sub nudLeadTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLeadTime.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Opens the item-editor tutorial page, built from the MDI's domain, product ID and version, in
    ''' the default browser; if launching fails, the same address is shown so the user can open it
    ''' by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/" & "?" & "ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&" & "Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&" & "TopicID=153" & "#Item_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/" & "?" & "ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&" & "Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&" & "TopicID=153" & "#Item_Editor' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Applies only to saved materials: turning on intangible is refused while 查材料倉庫有紀錄 reports
    ''' warehouse records for the material, and turning it off is always accepted.
    ''' </summary>
    Private Sub chkIntangibleItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntangibleItem.CheckedChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            With clsEagle
                If iMaterialID > 0 Then
                    If chkIntangibleItem.Checked = True Then
                        If .查材料倉庫有紀錄(iMaterialID) = True Then
                            MsgBox("'" & grdMaterial.psItemNameNo & .譯句子("' has physical stock, set to intangible is not allow."), MsgBoxStyle.OkOnly, .譯句子("Set Intangible"))
                            ' bReset is raised around the revert so the unchecking does not
                            ' re-enter this handler or mark the record dirty.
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

    Private Sub chkIsProduct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsProduct.CheckedChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the intangible box: discontinuing a saved material is refused while 查仍活躍
    ''' reports it active, and the box is reverted under bReset.
    ''' </summary>
    Private Sub chkDisconMaterial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconMaterial.CheckedChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            With clsEagle
                If iMaterialID > 0 Then
                    If chkDisconMaterial.Checked = True Then
                        If .查仍活躍(EagleClass.eTable.MATERIAL, iMaterialID) = True Then
                            MsgBox("'" & grdMaterial.psItemNameNo & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Material"))
                            bReset = True
                            chkDisconMaterial.Checked = False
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
    ''' Typing in the name or number combos marks dirty and rechecks blank fields, so Add or Correct
    ''' switches on and off as the text is filled or cleared.
    ''' </summary>
    Private Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbMaterialName.TextChanged, dcbMaterialNo.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryName.TextChanged, fcbCategoryName.SelectedIndexChanged, fcbUnitSign.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' chkDisconMaterial's CheckedChanged is also wired here, so a user toggle runs both this
    ''' handler and chkDisconMaterial_CheckedChanged.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged, chkDisconMaterial.CheckedChanged, txtMaterialNote.TextChanged, txtItemFeature.TextChanged, txtItemBarCode.TextChanged, txtItemSpecification.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

#Region "Function Menu"
    ''' <summary>
    ''' Opens the label editor on this form; when it returns new text, the affected controls are
    ''' retranslated and clsEagle is given the MDI translation dataset again so later messages use
    ''' the updated wording.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                ' A reverse change re-applies the grid columns and retranslates the whole form
                ' instead of only the affected controls.
                If .rbReverse = True Then
                    grdMaterial.ShowColumn = MaterialGrid.eGridStyle.FullList_Auto
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With

    End Sub
    ''' <summary>
    ''' Shows the form's help text; the four status panels are filled only when a saved material is
    ''' loaded, each stating one condition that Delete, discontinue or intangible checks depend on.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            If iMaterialID > 0 Then
                With .pnlName
                    .Text = grdMaterial.psItemNameNo
                End With
                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.MATERIAL, iMaterialID) = True Then
                        .Text = clsEagle.譯句子("Material used")
                    Else
                        .Text = clsEagle.譯句子("Material never use")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if used")
                End With
                With .pnlStatus2
                    If clsEagle.查仍活躍(EagleClass.eTable.MATERIAL, iMaterialID) = True Then
                        .Text = clsEagle.譯句子("Material active")
                    Else
                        .Text = clsEagle.譯句子("Material inactive")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Discontinued if active")
                End With
                With .pnlStatus3
                    If clsEagle.查材料倉庫有紀錄(iMaterialID) = True Then
                        .Text = clsEagle.譯句子("Has Warehouse record")
                    Else
                        .Text = clsEagle.譯句子("No Warehouse record")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't change to Intangible if has Warehouse record")
                End With
                With .pnlStatus4
                    If clsEagle.查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", iMaterialID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.MATERIAL_ID) = True Then
                        .Text = clsEagle.譯句子("Material in BOM")
                    Else
                        .Text = clsEagle.譯句子("Material NOT BOM")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if Material is part of Product")
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region
#Region "Button & Others & Function"
    ''' <summary>
    ''' Adds the category typed in the category combo through clsEagle, reloads the combo when that
    ''' reports success, and selects the category ID clsEagle returns. An exception is shown with
    ''' the support record's name and sets bErrorCaught, which Add and Correct test before writing
    ''' anything else.
    ''' </summary>
    Private Sub batSupportAdd()

        bErrorCaught = False
        Try
            With fcbCategoryName
                sSupportName = "Category"
                clsEagle.增種類(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess = True Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piCategoryID
            End With


        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
            bErrorCaught = True
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the form for a new entry under bReset so no change handler fires; zero IDs make
    ''' sbrDataGuard offer only Add. chkIntangibleItem and chkIsProduct are not touched and keep
    ''' their state.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iMaterialID = 0
        iItemID = 0
        iProductID = 0

        txtItemCode.ResetText()
        txtItemBarCode.ResetText()
        txtItemFeature.ResetText()
        txtItemSpecification.ResetText()
        txtMaterialNote.ResetText()
        nudLeadTime.Value = 0

        fcbCategoryName.ResetBox()
        dcbMaterialName.ResetBox()
        dcbMaterialNo.ResetBox()
        fcbUnitSign.SelectedValue = 0

        With chkDisconMaterial
            .Enabled = True
            .Checked = False
        End With
        tItemNote = ""
        bDisconItem = False
        bDataChanged = False
        Call sbrPutImageToPictureBox(picItemPhoto, gBlankImage)
        bReset = False
    End Sub

    ''' <summary>
    ''' Starts a new entry: clears the form, sets buttons for a blank record and puts focus on the
    ''' name combo.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Call batReset()
        Call sbrDataGuard()
        Call sbrVariable()
        dcbMaterialName.Focus()
    End Sub

    ''' <summary>
    ''' Writes the item (new or existing), then the material for this organization, then optionally
    ''' a product with the material as its content at quantity 1; each step runs only if the
    ''' previous one set pbSuccess.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim iPriorItemID As Integer = iItemID ' put back if the Add is refused: 增項目 hands back an existing item's ID
        With clsEagle
            ' A discontinued item, as loaded by the name and number lookup or a grid row, cannot
            ' receive a new material.
            If Not bDisconItem Then
                ' The category must be written first because the item records the selected
                ' category ID that batSupportAdd sets.
                Call batSupportAdd()
                If Not bErrorCaught Then
                    If iItemID <= 0 Then
                        ' Generated codes: each pass asks for the next number and tries the
                        ' insert, repeating while pbExist reports the code taken. Example: if the
                        ' first two numbers are taken, the third pass succeeds with iCountAdd = 3;
                        ' after 300 taken numbers the loop stops and the error message is shown.
                        If iDigitLen > 0 Then
                            iCountAdd = 0
                            Do
                                iCountAdd += 1
                                txtItemCode.Text = .取下號碼(EagleClass.eTable.ITEM, 0, iPrefixLen, iDigitLen, sFirstItemCode)
                                .增項目(EagleClass.eUpdate.All, fcbUnitSign.SelectedValue, fcbCategoryName.SelectedValue, txtItemCode.Text, dcbMaterialName.Text, dcbMaterialNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, txtMaterialNote.Text, fxReadPictureBoxToImage(picItemPhoto), chkDisconMaterial.Checked, EagleClass.ePOP.NONE)
                            Loop Until (.pbExist = False Or iCountAdd = 300)
                            If .pbExist = True Then MsgBox(.譯句子("Error when attempt to create ItemCode"))
                        Else
                            ' With numbering off, the user's typed code is used as it stands, in a
                            ' single attempt.
                            .增項目(EagleClass.eUpdate.All, fcbUnitSign.SelectedValue, fcbCategoryName.SelectedValue, txtItemCode.Text, dcbMaterialName.Text, dcbMaterialNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, txtMaterialNote.Text, fxReadPictureBoxToImage(picItemPhoto), chkDisconMaterial.Checked, EagleClass.ePOP.SYSTEM)
                        End If
                        iItemID = clsEagle.piItemID
                    Else
                        ' The item already exists, so only its main fields are updated, writing
                        ' back tItemNote so the material note box does not replace the item's
                        ' note.
                        .改項目(EagleClass.eUpdate.Main, iItemID, fcbUnitSign.SelectedValue, fcbCategoryName.SelectedValue, txtItemCode.Text, dcbMaterialName.Text, dcbMaterialNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, tItemNote, fxReadPictureBoxToImage(picItemPhoto), chkDisconMaterial.Checked, EagleClass.ePOP.SYSTEM)
                    End If

                    If .pbSuccess = True Then
                        .增材料(iItemID, mdiBusinessSuite2.ORGANIZATION_ID, nudLeadTime.Value, txtMaterialNote.Text, chkDisconMaterial.Checked, EagleClass.ePOP.ALL)
                        iMaterialID = .piMaterialID
                        If .pbSuccess = True Then
                            ' The new product is linked to this material as a content line with
                            ' quantity 1 only when the product insert succeeded.
                            If chkIsProduct.Checked = True Then
                                .增產品(iItemID, mdiBusinessSuite2.ORGANIZATION_ID, nudLeadTime.Value, txtMaterialNote.Text, chkDisconMaterial.Checked, EagleClass.ePOP.SYSTEM)
                                iProductID = .piProductID
                                If .pbSuccess = True Then
                                    .增產品成分(iProductID, iMaterialID, 1, EagleClass.ePOP.SYSTEM)
                                End If
                            End If
                            ' The distinct lists are reloaded only when the saved name or number
                            ' is not already in them, avoiding a reload for repeated values.
                            If Not dcbMaterialName.Items.Contains(dcbMaterialName.Text) Then
                                dcbMaterialName.LoadDistinctData()
                            End If
                            If Not dcbMaterialNo.Items.Contains(dcbMaterialNo.Text) Then
                                dcbMaterialNo.LoadDistinctData()
                            End If
                            ' Reloads the grid and moves to its last row, then resets the form, so
                            ' the user stays on a blank entry ready for the next Add.
                            With grdMaterial
                                .LoadMaterial()
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = .RowCount - 1
                                End If
                            End With
                            Call batReset()
                            Call sbrDataGuard()
                            Call sbrVariable()
                            dcbMaterialName.Focus()
                        End If
                    Else : iItemID = iPriorItemID
                    End If
                Else
                    MsgBox(.譯句子("Error during writing to database, new Material adding aborted!"))
                End If
            Else
                MsgBox("'" & dcbMaterialName.Text & " - " & dcbMaterialNo.Text & .譯句子("' is discontinued. Add is not allow."), MsgBoxStyle.OkOnly, .譯句子("Add Material"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Updates the item's main fields, then the material, then creates or updates the linked
    ''' product and its content line, each step only after pbSuccess from the previous one.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        Call batSupportAdd()

        With clsEagle
            If Not bErrorCaught Then
                .改項目(EagleClass.eUpdate.Main, iItemID, fcbUnitSign.SelectedValue, fcbCategoryName.SelectedValue, txtItemCode.Text, dcbMaterialName.Text, dcbMaterialNo.Text, chkIntangibleItem.Checked, txtItemBarCode.Text, txtItemFeature.Text, txtItemSpecification.Text, tItemNote, fxReadPictureBoxToImage(picItemPhoto), chkDisconMaterial.Checked, EagleClass.ePOP.ALL)
                If .pbSuccess = True Then
                    .改材料(iMaterialID, iItemID, mdiBusinessSuite2.ORGANIZATION_ID, nudLeadTime.Value, txtMaterialNote.Text, chkDisconMaterial.Checked, EagleClass.ePOP.ALL)
                    If clsEagle.pbSuccess = True Then
                        If chkIsProduct.Checked = True Then
                            ' A non-positive iProductID means the material had no product yet, so
                            ' ticking chkIsProduct here creates one; otherwise the existing
                            ' product is updated.
                            If iProductID <= 0 Then
                                .增產品(iItemID, mdiBusinessSuite2.ORGANIZATION_ID, nudLeadTime.Value, txtMaterialNote.Text, chkDisconMaterial.Checked, EagleClass.ePOP.SYSTEM)
                                iProductID = .piProductID
                            Else
                                .改產品(iProductID, iItemID, mdiBusinessSuite2.ORGANIZATION_ID, nudLeadTime.Value, txtMaterialNote.Text, chkDisconMaterial.Checked, EagleClass.ePOP.SYSTEM)
                            End If
                            If .pbSuccess = True Then
                                .增產品成分(iProductID, iMaterialID, 1, EagleClass.ePOP.SYSTEM)
                            End If
                        End If
                        If Not dcbMaterialName.Items.Contains(dcbMaterialName.Text) Then
                            dcbMaterialName.LoadDistinctData()
                        End If
                        If Not dcbMaterialNo.Items.Contains(dcbMaterialNo.Text) Then
                            dcbMaterialNo.LoadDistinctData()
                        End If

                        ' After the reload the grid keeps its row position, passed through
                        ' clsNebula's 修超出為正整數 with RowCount - 1 as the limit, and that row is read
                        ' back into the form and marked clean.
                        With grdMaterial
                            .LoadMaterial()
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                            End If
                        End With
                        Call sbrToText_MaterialGrid()
                        bDataChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                        grdMaterial.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Error during writing to database, Material correction aborted!"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletion is offered only for a material 查已使用 reports unused. The dialogs leave mbrOkCancel
    ''' at Ok to proceed, and mbrYesNoCancel at Yes only when the product should go as well.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If .查已使用(EagleClass.eTable.MATERIAL, iMaterialID) = False Then
                mbrYesNoCancel = MsgBoxResult.Cancel
                mbrOkCancel = MsgBoxResult.Cancel
                ' With an unused linked product the user chooses Yes for both, No for the material
                ' only, or Cancel; a used product (or none) gives a plain OK/Cancel for the
                ' material alone, leaving mbrYesNoCancel at Cancel so the product is kept.
                If iProductID > 0 Then
                    If Not .查已使用(EagleClass.eTable.PRODUCT, iProductID) Then
                        mbrYesNoCancel = MsgBox("'" & grdMaterial.psItemNameNo & .譯句子("' will be Deleted from Material and Product permanently!" & vbNewLine & "Yes - Material and Product" & vbNewLine & "No - delete Material Only."), MsgBoxStyle.YesNoCancel, .譯句子("Delete Material and Product"))
                        If Not mbrYesNoCancel = MsgBoxResult.Cancel Then
                            mbrOkCancel = MsgBoxResult.Ok
                        End If
                    Else
                        mbrOkCancel = MsgBox("'" & grdMaterial.psItemNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Material"))
                    End If
                Else
                    mbrOkCancel = MsgBox("'" & grdMaterial.psItemNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Material"))
                End If
                If mbrOkCancel = MsgBoxResult.Ok Then
                    ' Content rows found by 查存在 for the product are deleted before the product,
                    ' and those for the material before the material.
                    If iProductID > 0 AndAlso mbrYesNoCancel = MsgBoxResult.Yes Then
                        If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", iProductID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.PRODUCT_ID) = True Then
                            .刪去產品成分(iProductID, EagleClass.ePOP.SYSTEM)
                        End If
                        .刪產品(iProductID, EagleClass.ePOP.SYSTEM)
                    End If
                    If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", iMaterialID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.MATERIAL_ID) = True Then
                        .刪去材料成分(iMaterialID, EagleClass.ePOP.SYSTEM)
                    End If
                    .刪材料(iMaterialID, EagleClass.ePOP.ALL)

                    ' On success the grid is reloaded and whichever row becomes current is shown,
                    ' clean, with buttons reset.
                    If .pbSuccess = True Then
                        grdMaterial.LoadMaterial()
                        Call sbrToText_MaterialGrid()
                        bDataChanged = False
                        Call sbrDataGuard()
                        Call sbrVariable()
                        grdMaterial.Focus()
                    End If
                End If
            Else
                MsgBox("'" & grdMaterial.psItemNameNo & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Material"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads a file into the photo box; sbrOpenImageToPictureBox marks the record dirty only when a
    ''' file was chosen.
    ''' </summary>
    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
        Call sbrOpenImageToPictureBox(picItemPhoto)
        Call sbrDataGuard()
    End Sub

    ''' <summary>
    ''' Replacing the photo with the blank image after confirmation marks the record dirty so Add or
    ''' Correct saves the blank image.
    ''' </summary>
    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearImage.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Material Photo for '") & dcbMaterialName.Text & " " & dcbMaterialNo.Text & clsEagle.譯句子("' will be Cleared!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Clear Image"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            Call sbrPutImageToPictureBox(picItemPhoto, gBlankImage)
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' The selected category ID is remembered before the editor opens and restored after the
    ''' reload, because reloading the data source would lose the selection.
    ''' </summary>
    Private Sub btnEditCategoryName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCategoryName.Click

        iLastCategoryID = fcbCategoryName.SelectedValue
        Dim frmEditor As New frmCommonEditor
        With frmEditor
            .Icon = Me.Icon
            .riIdentity = fcbCategoryName.SelectedValue
            .rsFormText = clsEagle.譯句子("Category Editor ")
            .rsColumnName = clsEagle.譯句子("Category")
            .EditColumn = frmCommonEditor.eColumnName.CategoryName
            .ShowDialog()
        End With
        If frmEditor.rbChanged = True Then
            fcbCategoryName.LoadDataSet()
            fcbCategoryName.SelectedValue = iLastCategoryID
        End If
        frmEditor.Dispose()
    End Sub

    ''' <summary>
    ''' Same restore pattern for the unit; when the editor changed anything, a non-empty grid is
    ''' also reloaded at its current position and its row is re-read into the form.
    ''' </summary>
    Private Sub btnEditUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUnit.Click
        iLastUnitID = fcbUnitSign.SelectedValue
        Dim frmUnitEditor As New frmUnit
        With frmUnitEditor
            .Icon = Me.Icon
            .riUnitID = fcbUnitSign.SelectedValue
            .ShowDialog()
        End With
        If frmUnitEditor.rbChanged = True Then
            fcbUnitSign.LoadDataSet()
            fcbUnitSign.SelectedValue = iLastUnitID
            With grdMaterial
                If .VisibleRowCount > 0 Then
                    .LoadMaterial()
                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    Call sbrToText_MaterialGrid()
                End If
            End With
        End If
        frmUnitEditor.Dispose()
    End Sub

    ''' <summary>
    ''' The organization picker returns -1 when nothing was chosen; after a confirmed import the
    ''' distinct lists and grid are reloaded and the last row is shown.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        bImport = True
        Dim frm As New frmOrganizationSelecter
        With frm
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Import all Material from Organization")
            .ShowDialog()
            If .riImportFromOrgID <> -1 Then
                mbrYesNo = MsgBox(clsEagle.譯句子("Import all Material from " & .rsOrganizationNameBranch & "?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Import Material"))
                If mbrYesNo = MsgBoxResult.Yes Then
                    Call sbrImportMaterial(.riImportFromOrgID)
                    dcbMaterialName.LoadDistinctData()
                    dcbMaterialNo.LoadDistinctData()
                    With grdMaterial
                        .LoadMaterial()
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = .RowCount - 1
                        End If
                    End With
                    Call sbrToText_MaterialGrid()
                End If
            End If
            .Dispose()
        End With
        bImport = False
        Call sbrDataGuard()
        Call sbrVariable()
        btnAdd.Focus()
    End Sub
#End Region
#Region "Read Write Table or Image subroutine"
    ''' <summary>
    ''' Copies the grid's current row into the form. bToTextSub is held for the whole transfer so
    ''' change handlers and sbrDataGuard ignore these assignments, and bDataChanged is cleared at
    ''' the end; callers run sbrDataGuard afterwards.
    ''' </summary>
    Public Sub sbrToText_MaterialGrid()
        bToTextSub = True
        With grdMaterial  '（由 Grid 傳送至 Text）
            .TransferToVariable()

            .CaptionText = clsEagle.譯句子("Material: ") & .psItemNameNo
            iMaterialID = .piMaterialID
            iItemID = .piItemID
            txtItemCode.Text = .psItemCode
            ' With no saved material in the row, the selection boxes are cleared rather than
            ' filled from the grid's values.
            If iMaterialID > 0 Then
                fcbCategoryName.SelectedValue = .piCategoryID
                dcbMaterialName.Text = .psItemName
                dcbMaterialNo.Text = .psItemNo
                fcbUnitSign.SelectedValue = .piUnitID
            Else
                fcbCategoryName.ResetBox()
                dcbMaterialName.ResetBox()
                dcbMaterialNo.ResetBox()
                fcbUnitSign.SelectedValue = 0
            End If

            txtItemBarCode.Text = .psItemBarCode
            With nudLeadTime    ' * Reset Text
                .Text = 0
                .Value = grdMaterial.piLeadTime
            End With
            txtItemFeature.Text = .ptItemFeature
            txtItemSpecification.Text = .ptItemSpecification
            txtMaterialNote.Text = .ptMaterialNote
            chkIntangibleItem.Checked = .pbIntangibleItem

            ' The product check box is not a grid column; it is derived from whether the material
            ' has a product in this organization, and iProductID is kept for Correct and Delete.
            iProductID = clsEagle.取材料產品證(iMaterialID, mdiBusinessSuite2.ORGANIZATION_ID)
            If iProductID > 0 Then
                chkIsProduct.Checked = True
            Else
                chkIsProduct.Checked = False
            End If

            tItemNote = .ptItemNote
            bDisconItem = .pbDisconItem
            chkDisconMaterial.Checked = .pbDisconMaterial
            Call sbrPutImageToPictureBox(picItemPhoto, .pgItemPhoto)
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Shows a file dialog limited to bitmap, TIFF, PNG and JPEG files; the chosen file's bytes are
    ''' read whole and displayed.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As PictureBox)
        With OpenFileDialog1
            .Reset()
            .Title = "Load Material Photo for " & dcbMaterialName.Text & " " & dcbMaterialNo.Text
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Call sbrPutImageToPictureBox(_PictureBox, System.IO.File.ReadAllBytes(OpenFileDialog1.FileName))
            bDataChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the photo as bytes for saving; an empty picture box yields gBlankImage, so a missing
    ''' photo is stored as the blank image.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As PictureBox) As Byte()
        If _PictureBox.Image Is Nothing Then
            Return gBlankImage
        End If
        Dim MemoryStream As New System.IO.MemoryStream
        ' Saving in the image's RawFormat keeps the file format it was loaded in, such as JPEG,
        ' instead of converting it.
        _PictureBox.Image.Save(MemoryStream, _PictureBox.Image.RawFormat)
        Return MemoryStream.ToArray
    End Function

    ''' <summary>
    ''' Displays image bytes, treating Nothing or a zero-length array as the blank image so a record
    ''' with no photo clears the box.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As PictureBox, ByVal _Image As Byte())
        If _Image Is Nothing Then
            _Image = gBlankImage
        ElseIf _Image.Length = 0 Then
            _Image = gBlankImage
        End If
        ' The stream stays open because Image.FromStream needs its stream for as long as the image
        ' is in use.
        Dim MemoryStream As New System.IO.MemoryStream(_Image)
        Dim OldImage As Image = _PictureBox.Image
        _PictureBox.Image = Image.FromStream(MemoryStream)
        ' The previous image is disposed only after the new one is assigned, so the picture box
        ' never shows a disposed image.
        If OldImage IsNot Nothing Then OldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Adds this organization's material for each material row of the source organization, reusing
    ''' its item ID, lead time and note and never marking it discontinued. Where the item already
    ''' has a product here, a content line of quantity 1 links the new material to it.
    ''' </summary>
    Private Sub sbrImportMaterial(ByVal iImportFromOrgID As Integer)
        With clsEagle
            dsMaterial = .選材料(iImportFromOrgID)
            For Each rwMat In dsMaterial.Tables("dtMaterial").Rows
                .增材料(rwMat.Item("ItemID"), mdiBusinessSuite2.ORGANIZATION_ID, rwMat.Item("LeadTime"), rwMat.Item("MaterialNote"), False, EagleClass.ePOP.SYSTEM)
                iMaterialID = .piMaterialID
                If clsEagle.pbSuccess = True Then
                    iProductID = .取材料產品證(iMaterialID, mdiBusinessSuite2.ORGANIZATION_ID)
                    If iProductID > 0 Then
                        .增產品成分(iProductID, iMaterialID, 1, EagleClass.ePOP.SYSTEM)
                    End If
                End If
            Next
        End With
    End Sub
#End Region
    ''' <summary>
    ''' A record is invalid while the name or number is blank or the lead time box reports an error;
    ''' this is the only rule gating Add and Correct.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If dcbMaterialName.IsBlank Or dcbMaterialNo.IsBlank Or nudLeadTime.IsError Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Ignored during row transfers, resets and before load finishes. A new entry (iMaterialID zero
    ''' or less) can only be added, and only when valid; a saved material can be corrected when
    ''' valid and deleted at any time. Example: a blank name on a new entry leaves Add, Correct and
    ''' Delete all disabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If iMaterialID <= 0 Then
                If fxDataError() Then
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                btnAdd.Enabled = False
                If fxDataError() Then
                    btnCorrect.Enabled = False
                Else
                    btnCorrect.Enabled = True
                End If
                btnDelete.Enabled = True
            End If
        End If
    End Sub
End Class
