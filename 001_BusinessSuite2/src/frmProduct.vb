' Edits the products of the current organization: a product grid feeds the edit controls, and the
' Add, Correct, Delete and Import buttons write through clsEagle and then reload the grid and the
' name and number lists. Many change handlers share the flags bNotInitialize, bReset, bToTextSub
' and bCellChange, so values the code sets itself are not taken as user edits; bDataChanged
' records unsaved edits for the close prompt. sbrDataGuard chooses the enabled buttons from
' iProductID and from fxDataError. Load has to apply the connection options, then the combo
' configuration, then the numbering settings, and only after that load the grid and set
' bNotInitialize. A product can be tied to a material and to product content rows, which Add,
' Correct, Delete and Import keep in step.
Imports System.IO

Public Class frmProduct
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Carries out every database read and write on this form, and passes each message and caption
    ''' through 譯句子; sbrApplyOption must give it its connection settings before the first call.
    ''' </summary>
    Private clsEagle As New EagleClass                                                          'Code_Only
    Private clsNebula As New NebulaClassLibrary.NebulaClass                                     'Code_Only
    ''' <summary>
    ''' Gives the tooltip help text, the container types that sbrScanControl walks into, and the
    ''' form-wide relabelling.
    ''' </summary>
    Private clsMDI As New clsMDIClass                                                           'Code_Only
    ''' <summary>
    ''' A value of zero or less means no product of this organization is selected: sbrDataGuard then
    ''' offers Add only, and the checkbox guards do nothing.
    ''' </summary>
    Private iProductID As Integer                                                               'Selected ProductID
    ''' <summary>
    ''' Can be above zero while iProductID is not, when the typed name and number match an item with
    ''' no product here; btnAdd then updates that item through 改項目 rather than creating a new one.
    ''' </summary>
    Private iItemID As Integer                                                                  'Selected ItemID
    ''' <summary>
    ''' Zero or less means the product has no linked material; Delete and Correct use it to decide
    ''' whether a material row is deleted, added or updated.
    ''' </summary>
    Private iMaterialID As Integer                                                              'Linked MaterialID of selected rwPrd
    ''' <summary>
    ''' Kept before the category editor opens so the same entry can be selected again once its list
    ''' reloads.
    ''' </summary>
    Private iLastCategoryID As Integer                                                          'Last selected CategoryID
    Private iLastUnitID As Integer                                                              'Last selected UnitID
    ''' <summary>
    ''' Set from the numbering settings in sbrApplyInitialize and passed to 取下號碼 with iDigitLen and
    ''' sFirstItemCode.
    ''' </summary>
    Private iPrefixLen As Integer                                                               'ItemCode Prefix {for automatic ItemCode}
    Private iDigitLen As Integer                                                                'ItemCode Digit {for automatic ItemCode}
    ''' <summary>
    ''' Counts the tries of the ItemCode loop in btnAdd, which stops at 300.
    ''' </summary>
    Private iCountAdd As Integer                                                                'Counter attempt to insert ItemCode
    Private sSupportName As String                                                              'Name of Support
    Private sFirstItemCode As String                                                            'First ItemCode
    ''' <summary>
    ''' The item's own note, held apart from txtProductNote, which shows the product note; 改項目 gets
    ''' this value back so the item note stays as it was.
    ''' </summary>
    Private tItemNote As String                                                                 'ItemNote of selected Item
    ''' <summary>
    ''' Read from picItemPhoto during Load, before any product image is shown; it fills in wherever
    ''' image bytes are missing or empty, and Clear Image puts it back.
    ''' </summary>
    Private gBlankImage As Byte()                                                               'Gif Byte() of blank image
    Private dsProduct As DataSet                                                                'Temporary DataSet for Import Product
    Private dsProductContent As DataSet                                                         'Temporary DataSet for Import Product Content
    Private rwPrd As DataRow                                                                    'Temporary DataRow for Import Product
    Private rwBOM As DataRow                                                                    'Temporary DataRow for Import Product Content
    ''' <summary>
    ''' Stays False until Load is done, so every change event fired while the designer and the
    ''' combos load is ignored.
    ''' </summary>
    Private bNotInitialize As Boolean                                                           'Ensure flow is correct even user do nothing on ComboBox on leave
    ''' <summary>
    ''' Set by CurrentCellChanged so the MouseUp that follows the same click does not reload the row
    ''' again; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean                                                              'Ensure flow is correct even user do nothing while sort and MouseUp
    ''' <summary>
    ''' While True, sbrDataGuard and every change handler do nothing; batReset and the checkbox
    ''' reverts raise it around their own control changes.
    ''' </summary>
    Private bReset As Boolean                                                                   'Avoid TextChanged event while resetting controls and update Record
    ''' <summary>
    ''' True only while sbrToText_ProductGrid copies a grid row into the controls, so the writes it
    ''' makes do not mark the record as changed.
    ''' </summary>
    Private bToTextSub As Boolean                                                               'Avoid TextChanged event while resetting controls
    Private bImport As Boolean                                                                  'Executing Import Product
    ''' <summary>
    ''' Set by user edits and cleared after a load, reset, correct or delete; the Closing handler
    ''' asks for confirmation only while it is True.
    ''' </summary>
    Private bDataChanged As Boolean                                                             'Pop up message if any change and press Exit
    ''' <summary>
    ''' Set by batSupportAdd when adding the category throws; Add and Correct then skip all database
    ''' writes.
    ''' </summary>
    Private bErrorCaught As Boolean                                                             'Error detected while automated Add Category and Unit
    ''' <summary>
    ''' Comes from the item, not the product; while True, btnAdd refuses to add.
    ''' </summary>
    Private bDisconItem As Boolean                                                              'DisconItem status
    Private mbrOkCancel As MsgBoxResult                                                         'Ok|Cancel result
    Private mbrYesNo As MsgBoxResult                                                            'Yes|No result
    Private mbrYesNoCancel As MsgBoxResult                                                      'Yes|No|Cancel result
    ''' <summary>
    ''' Loop variable of sbrControlSetting, kept as a field.
    ''' </summary>
    Private ctlForm As Control
    ''' <summary>
    ''' For Each variable of the recursive sbrScanControl; a nested call overwrites it, but the loop
    ''' reads it only when it passes it down, so the outer enumeration goes on as before.
    ''' </summary>
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Form Subroutine"
    ''' <summary>
    ''' Shows the selected product, category and unit IDs in the title bar only when
    ''' mdiBusinessSuite2.DESIGN is set; most state changes call it last.
    ''' </summary>
    Private Sub sbrVariable()                                                                   'Code_Only
        If mdiBusinessSuite2.DESIGN Then                                                        'Code_Only
            Me.Text = "PrdID: " & iProductID & "  CatID: " & fcbCategoryName.SelectedValue & _  'Code_Only
                      "   UntID: " & fcbUnitSign.SelectedValue  'Code_Only
        End If                                                                                  'Code_Only
    End Sub 'sbrVariable                                                                        'Code_Only
#Region "sbr - Form Initialization"
    ''' <summary>
    ''' Copies the shared server, database, login and translation settings into clsEagle and clsMDI,
    ''' so it has to run before any of their calls in Load.
    ''' </summary>
    Private Sub sbrApplyOption()                                                                    'Code_Required
        With clsEagle                                                                               'Code_Required
            .ServerName = mdiBusinessSuite2.SERVER_NAME                                             'Code_Required
            .Database = mdiBusinessSuite2.DATABASE                                                  'Code_Required
            .UserID = mdiBusinessSuite2.USER_ID                                                     'Code_Required
            .Password = mdiBusinessSuite2.PASSWORD                                                  'Code_Required
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY              'Code_Required
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET                                        'Code_Required
            ' Import stays off unless the configured edition is "Professional" and RIGHT_GLOBAL is
            ' set as well; any other combination leaves the button disabled.
            If mdiBusinessSuite2.CONFIG_HASHTABLE("Edition") = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL Then
                    btnImport.Enabled = True
                Else
                    btnImport.Enabled = False
                End If
            Else
                btnImport.Enabled = False
            End If
        End With                                                                                    'Code_Required
        With clsMDI                                                                                 'Code_Only
            .ServerName = mdiBusinessSuite2.SERVER_NAME                                             'Code_Only
            .Database = mdiBusinessSuite2.DATABASE                                                  'Code_Only
            .UserID = mdiBusinessSuite2.USER_ID                                                     'Code_Only
            .Password = mdiBusinessSuite2.PASSWORD                                                  'Code_Only
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET                                     'Code_Only
        End With                                                                                    'Code_Only
    End Sub                                                                                         'Code_Required
    ''' <summary>
    ''' Each combo gets its DisplayField (and the unit combo its FindByUnitID) before its data
    ''' loads, because the load comes after these settings; the grid gets the current organization
    ''' ID ahead of the LoadProduct call in Load.
    ''' </summary>
    Private Sub sbrApplyConfig()                                                                'Code_Required
        With fcbCategoryName                                                                        'Code_Required
            .DisplayField = FieldComboBox.eField.Category                                           'Code_Required
            .LoadDataSet()                                                                          'Code_Required
        End With                                                                                    'Code_Required
        With fcbUnitSign                                                                            'Code_Required
            .DisplayField = FieldComboBox.eField.UnitSign                                           'Code_Required
            .FindByUnitID = -2                                                                      'Code_Required
            .DisplayField = FieldComboBox.eField.UnitSign                                           'Code_Required
            .LoadDataSet()                                                                          'Code_Required
        End With                                                                                    'Code_Required
        With dcbProductName                                                                         'Code_Required
            .DisplayField = DistinctComboBox.eField.ItemName                                        'Code_Required
            .LoadDistinctData()                                                                     'Code_Required
        End With                                                                                    'Code_Required
        With dcbProductNo                                                                           'Code_Required
            .DisplayField = DistinctComboBox.eField.ItemNo                                          'Code_Required
            .LoadDistinctData()                                                                     'Code_Required
        End With                                                                                    'Code_Required
        With grdProduct                                                                          'Code_Required
            .ShowColumn = ProductGrid.eGridStyle.FullList_Auto                                   'Code_Required
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID                              'Code_Required
            .ShowColumn = ProductGrid.eGridStyle.FullList_Auto                                   'Code_Required
        End With                                                                                    'Code_Required
    End Sub                                                                                     'Code_Required
    ''' <summary>
    ''' Reads the "Item Code" numbering settings through 讀自動號碼; a digit length above zero means
    ''' btnAdd generates each code, so the code box is made read-only and left out of the tab order.
    ''' </summary>
    Private Sub sbrApplyInitialize()                                                      'Code_Required
        With clsEagle                                                                               'Code_Required
            .讀自動號碼("Item Code", 0)                                                          'Code_Required
            sFirstItemCode = .psFirstNo                                                             'Code_Required
            iPrefixLen = .piPrefixLength                                                            'Code_Required
            iDigitLen = .piDigitLength                                                              'Code_Required
            If iDigitLen > 0 Then                                                                   'Code_Required
                txtItemCode.ReadOnly = True                                                         'Code_Required
                txtItemCode.TabStop = False                                                         'Code_Required
            End If                                                                                  'Code_Required
        End With                                                                                    'Code_Required
    End Sub                                                                                     'Code_Required
    ''' <summary>
    ''' Starts the tooltip walk at each top-level control of the form.
    ''' </summary>
    Private Sub sbrControlSetting()                                                             'Code_Only
        For Each ctlForm In Me.Controls                                                         'Code_Only
            sbrScanControl(ctlForm)                                                             'Code_Only
        Next                                                                                    'Code_Only
    End Sub                                                                                     'Code_Only
    ''' <summary>
    ''' Gives the control a tooltip built from the help text clsMDI.載幫助 returns for this form and
    ''' control name, then recurses into the child controls only when the control's type appears in
    ''' clsMDI.ContainerType; controls inside any other kind of parent get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)                                  'Code_Only
        With ctlAllControl                                                                      'Code_Only
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name))) 'Code_Only
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then                          'Code_Only
                For Each ctlContainer In .Controls                                              'Code_Only
                    sbrScanControl(ctlContainer)                                                'Code_Only
                Next                                                                            'Code_Only
            End If                                                                              'Code_Only
        End With                                                                                'Code_Only
    End Sub                                                                                     'Code_Only
#End Region

    ''' <summary>
    ''' The order matters: connection options, then combo data, then numbering settings, then
    ''' labels; gBlankImage is captured before any product image is shown, and bNotInitialize turns
    ''' True only after the grid has loaded, so sbrToText_ProductGrid and sbrDataGuard are the first
    ''' steps that actually run.
    ''' </summary>
    Private Sub frmProductEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()                                                                        'Code_Required
        sbrApplyConfig()                                                                        'Code_Required
        sbrApplyInitialize()                                                                    'Code_Required
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()                             'Code_Only
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)                'Code_Required
        gBlankImage = fxReadPictureBoxToImage(picItemPhoto)                                     'Code_Required
        grdProduct.LoadProduct()
        ' From here on the change handlers and sbrDataGuard act on events.
        bNotInitialize = True
        sbrToText_ProductGrid()
        ' Loading the first row is not an edit, so the close prompt starts out disarmed.
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        dcbProductName.Focus()
    End Sub 'frmProductEditor_Load
    ''' <summary>
    ''' With unsaved edits, No keeps the form open by cancelling the close; Yes, or no pending
    ''' edits, removes the form's name from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmProductEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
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
    End Sub 'frmProductEditor_Closing

    ''' <summary>
    ''' Acts only once the grid reports its data loaded and the form is initialized; it copies the
    ''' new current row into the controls and sets bCellChange so the MouseUp of the same click does
    ''' not repeat the work.
    ''' </summary>
    Private Sub grdProduct_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdProduct.CurrentCellChanged
        If Me.grdProduct.NotLoadDataSet And Me.bNotInitialize Then
            Me.bCellChange = True
            Me.sbrToText_ProductGrid()
            Me.sbrDataGuard()
            Me.sbrVariable()                                                                    'Code_Only
        End If
    End Sub 'grdProduct_CurrentCellChanged

    ''' <summary>
    ''' Covers clicks that leave the current cell where it was, such as sorting, by loading the
    ''' grid's current row into the controls; when CurrentCellChanged has just done that, it only
    ''' clears bCellChange.
    ''' </summary>
    Private Sub grdProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProduct.MouseUp
        If Not Me.bCellChange Then
            Me.sbrToText_ProductGrid()
            Me.sbrDataGuard()
            Me.sbrVariable()                                                                    'Code_Only
        End If
        Me.bCellChange = False
    End Sub 'grdProduct_MouseUp
    Private Sub grdProduct_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.Leave
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Ignores changes the combos make themselves (NotSystemChange) and changes the code makes.
    ''' When no product is selected and the chosen name and number match an existing item, it loads
    ''' that item's stored values into the controls and looks up this organization's product for it.
    ''' Example: the match gives item 12 and product 5, so iProductID becomes 5 and sbrDataGuard
    ''' turns Add off and Correct and Delete on.
    ''' </summary>
    Private Sub dcbProductNameNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbProductNo.SelectedIndexChanged, dcbProductName.SelectedIndexChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub And dcbProductName.NotSystemChange And dcbProductNo.NotSystemChange Then
            With Me.clsEagle
                ' Lookups run only while nothing is selected, so picking another name while a
                ' product is shown just marks the record as changed.
                If Me.iProductID <= 0 Then
                    Me.iItemID = .取證(EagleClass.eTable.ITEM, Me.dcbProductName.Text, Me.dcbProductNo.Text, 0, 0, 0, 0, #1/1/2000#)
                    If Me.iItemID > 0 Then
                        ' If this organization has no product for the item, iProductID stays at
                        ' zero or below and Add stays available, while btnAdd goes on to update
                        ' the item it found.
                        Me.iProductID = .取證_依證(EagleClass.eTable.PRODUCT, Me.iItemID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.PRODUCT_ID)
                        ' 讀項目 fills clsEagle's item properties that the lines below read.
                        .讀項目(Me.iItemID)
                        Me.fcbCategoryName.SelectedValue = .piCategoryID
                        Me.fcbUnitSign.SelectedValue = .piUnitID
                        Me.txtItemCode.Text = .psItemCode
                        Me.codItemBarCode.Text = .psItemBarCode
                        Me.txtItemFeature.Text = .ptItemFeature
                        Me.txtItemSpecification.Text = .ptItemSpecification
                        Me.txtProductNote.Text = .ptItemNote
                        Me.tItemNote = .ptItemNote
                        Me.chkIntangibleItem.Checked = .pbIntangibleItem
                        Me.bDisconItem = .pbDisconItem
                        Me.chkDisconProduct.Checked = Me.bDisconItem
                        Me.sbrPutImageToPictureBox(Me.picItemPhoto, .pgItemPhoto)
                    End If
                End If
            End With
            ' Marks the record changed even when nothing matched, since the user picked a new
            ' value.
            Me.bDataChanged = True
            Me.sbrDataGuard()
            Me.sbrVariable()                                                                    'Code_Only
        End If
    End Sub 'dcbProductNameNo_SelectedIndexChanged
    ''' <summary>
    ''' Marks the record changed but leaves the buttons alone; the unit text handler in
    ''' GeneralComboBox_Changed also calls sbrDataGuard.
    ''' </summary>
    Private Sub fcbUnitSign_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbUnitSign.SelectedIndexChanged

        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            Me.bDataChanged = True
        End If
    End Sub 'fcbUnitSign_SelectedIndexChanged
    ''' <summary>
    ''' Re-runs sbrDataGuard because an invalid produce time counts as a data error in fxDataError.
    ''' </summary>
    Private Sub nudProduceTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudProduceTime.ValueChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            Me.bDataChanged = True
            Me.sbrDataGuard()
        End If
    End Sub 'nudProduceTime_TextChanged

    ''' <summary>
    ''' Opens the tutorial page for this product and version in the default browser; if the shell
    ''' cannot start it, the message shows the full address so the user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?" & _
                                             "ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&" & _
                                             "Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&" & _
                                             "TopicID=153" & "#Item_Editor")
        Catch Ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?" & _
                   "ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&" & _
                   "Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&" & _
                   "TopicID=153" & "#Item_Editor" _
                   & "' with other browser")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Works only for an existing product. Turning intangible on is refused while 查產品貨倉有紀錄 reports
    ''' store records, the same rule the help dialog states; turning it off always counts as an
    ''' edit.
    ''' </summary>
    Private Sub chkIntangibleItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIntangibleItem.CheckedChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            With Me.clsEagle
                If Me.iProductID > 0 Then
                    If Me.chkIntangibleItem.Checked Then
                        If .查產品貨倉有紀錄(Me.iProductID) Then
                            MsgBox("'" & Me.grdProduct.psItemNameNo & .譯句子("' has physical stock, set to intangible is not allow."), , .譯句子("Set Intangible"))
                            ' bReset is raised around the revert so this handler, called again by
                            ' that revert, ignores it.
                            Me.bReset = True
                            Me.chkIntangibleItem.Checked = False
                            Me.bReset = False
                        Else
                            Me.bDataChanged = True
                        End If
                    Else
                        Me.bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub 'chkIntangibleItem_CheckedChanged
    Private Sub chkIsMaterial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsMaterial.CheckedChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            Me.bDataChanged = True
            Me.sbrDataGuard()
        End If
    End Sub 'chkIsMaterial_CheckedChanged
    ''' <summary>
    ''' Discontinuing is refused while 查仍活躍 reports the product active, and the box is unchecked
    ''' again under bReset; re-enabling is accepted as an edit.
    ''' </summary>
    Private Sub chkDisconProduct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconProduct.CheckedChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            With Me.clsEagle
                If Me.iProductID > 0 Then
                    If Me.chkDisconProduct.Checked Then
                        If .查仍活躍(EagleClass.eTable.PRODUCT, Me.iProductID) Then
                            MsgBox("'" & Me.grdProduct.psItemNameNo & .譯句子("' still active, discontinue is not allow."), , .譯句子("Discontinue Product"))
                            Me.bReset = True
                            Me.chkDisconProduct.Checked = False
                            Me.bReset = False
                        Else
                            Me.bDataChanged = True
                        End If
                    Else
                        Me.bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub 'chkDisconProduct_CheckedChanged

    ''' <summary>
    ''' Name and number are the fields fxDataError requires, so each keystroke re-checks the
    ''' buttons; changes the combos make themselves are skipped.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbProductNo.TextChanged, dcbProductName.TextChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub And dcbProductName.NotSystemChange And dcbProductNo.NotSystemChange Then
            Me.bDataChanged = True
            Me.sbrDataGuard()
        End If
    End Sub 'Mandate_TextChanged

    ''' <summary>
    ''' Category selection and text, and unit text, count as edits and re-check the buttons.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryName.SelectedIndexChanged, fcbUnitSign.TextChanged, fcbCategoryName.TextChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            Me.bDataChanged = True
            Me.sbrDataGuard()
        End If
    End Sub 'GeneralComboBox_Changed

    ''' <summary>
    ''' Any change to the free-text fields or the barcode marks the record changed.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemFeature.TextChanged, txtProductNote.TextChanged, txtItemCode.TextChanged, txtItemSpecification.TextChanged, codItemBarCode.TextChanged
        If Me.bNotInitialize And Not Me.bReset And Not Me.bToTextSub Then
            Me.bDataChanged = True
            Me.sbrDataGuard()
        End If
    End Sub 'GeneralText_Changed

    ''' <summary>
    ''' Opens the relabel dialog on this form; when it returns new text, the affected controls get
    ''' it and clsEagle picks up the shared translation data again. With rbReverse set, the grid
    ''' columns are rebuilt and the whole form is relabelled. The dialog is disposed afterwards.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNewForm As New frmChangeLabel()                                                  'Code_Required
        With frmNewForm                                                                         'Code_Required
            .rfrmScannedForm = Me
            .ShowDialog()                                                                       'Code_Required
            ' An empty rsNewText means the dialog was left without a change, and nothing is
            ' applied.
            If Not .rsNewText = "" Then                                                         'Code_Required
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse) 'Code_Required
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET                                   'Code_Required
                If .rbReverse Then                                                              'Code_Required
                    Me.grdProduct.ShowColumn = ProductGrid.eGridStyle.FullList_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)  'Code_Required
                End If                                                                          'Code_Required
            End If                                                                              'Code_Required
            .Dispose()
        End With                                                                                'Code_Required

    End Sub 'cmnChangeLabel_Click

    ''' <summary>
    ''' Shows the help title and note for this form; the three status panels are filled only when a
    ''' product is selected, and each reports the check behind the Delete, Discontinue or Intangible
    ''' rule named in its tooltip.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpTip As New frmHelp()                                                         'Code_Required
        With frmHelpTip                                                                         'Code_Required
            clsEagle.讀幫助(Me.Name, Me.Name)                                                   'Code_Required
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle                                        'Code_Required
            .txtHelpNote.Text = clsEagle.psHelpTipNote                                          'Code_Required
            If Me.iProductID > 0 Then                                                           'Code_Required
                With .pnlName                                                                   'Code_Required
                    .Text = Me.grdProduct.psItemNameNo                                           'Code_Required
                End With                                                                        'Code_Required
                With .pnlStatus1                                                                'Code_Required
                    If clsEagle.查已使用(EagleClass.eTable.PRODUCT, Me.iProductID) Then         'Code_Required
                        .Text = clsEagle.譯句子("Product used")                                 'Code_Required
                    Else                                                                        'Code_Required
                        .Text = clsEagle.譯句子("Product never use")                            'Code_Required
                    End If                                                                      'Code_Required
                    .ToolTipText = clsEagle.譯句子("Can't Delete if used")                      'Code_Required
                End With                                                                        'Code_Required
                With .pnlStatus2                                                                'Code_Required
                    If clsEagle.查仍活躍(EagleClass.eTable.PRODUCT, Me.iProductID) Then         'Code_Required
                        .Text = clsEagle.譯句子("Product active")                               'Code_Required
                    Else                                                                        'Code_Required
                        .Text = clsEagle.譯句子("Product inactive")                             'Code_Required
                    End If                                                                      'Code_Required
                    .ToolTipText = clsEagle.譯句子("Can't Discontinued if active")              'Code_Required
                End With                                                                        'Code_Required
                With .pnlStatus3                                                                'Code_Required
                    If clsEagle.查產品貨倉有紀錄(Me.iProductID) Then                            'Code_Only
                        .Text = clsEagle.譯句子("Has Store record")                             'Code_Only
                    Else                                                                        'Code_Only
                        .Text = clsEagle.譯句子("No Store record")                              'Code_Only
                    End If                                                                      'Code_Only
                    .ToolTipText = clsEagle.譯句子("Can't change to Intangible if has Store record")   'Code_Only
                End With                                                                        'Code_Required
            End If                                                                              'Code_Required
            .ShowDialog()                                                                       'Code_Required
            .Dispose()
         End With                                                                               'Code_Required
    End Sub 'cmnHelp_Click
#End Region

#Region "bat - Update Support Combo Box"
    ''' <summary>
    ''' Passes the category combo text to 増種類 and afterwards selects clsEagle.piCategoryID, so a
    ''' newly typed category becomes the selected one before the item is saved. sSupportName is set
    ''' first so an error message names the step, and an exception sets bErrorCaught, which Add and
    ''' Correct check.
    ''' </summary>
    Private Sub batSupportAdd()
        Me.bErrorCaught = False
        Try
            With fcbCategoryName
                Me.sSupportName = "Category"
                ' The list reloads only when pbSuccess is True after 增種類; the selection below
                ' takes piCategoryID either way.
                clsEagle.增種類(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piCategoryID
            End With
        Catch Ex As Exception
            MsgBox(clsEagle.譯句子(Me.sSupportName) & vbCrLf & Ex.Message)
            Me.bErrorCaught = True
            Exit Sub
        End Try
    End Sub
#End Region
#Region "bat - Reset"
    ''' <summary>
    ''' Clears the form for a new entry: the IDs go to zero, which puts sbrDataGuard into Add mode,
    ''' the text, combos and checkboxes are reset, and the blank image comes back.
    ''' </summary>
    Private Sub batReset()
        ' Raised first so none of the control resets below count as edits; it must be lowered at
        ' the end, because sbrDataGuard does nothing while it is True.
        Me.bReset = True
        Me.iProductID = 0
        Me.iItemID = 0
        Me.iMaterialID = 0
        Me.txtItemCode.ResetText()
        Me.codItemBarCode.ResetText()
        Me.txtItemFeature.ResetText()
        Me.txtItemSpecification.ResetText()
        Me.txtProductNote.ResetText()
        Me.nudProduceTime.Value = 0
        Me.fcbCategoryName.ResetBox()
        Me.dcbProductName.ResetBox()
        Me.dcbProductNo.ResetBox()
        ' Setting the value to zero clears the unit selection the same way sbrToText_ProductGrid
        ' does for an empty row.
        Me.fcbUnitSign.SelectedValue = 0
        With Me.chkDisconProduct
            .Enabled = True
            .Checked = False
        End With
        Me.tItemNote = ""
        Me.bDisconItem = False
        Me.bDataChanged = False
        Me.sbrPutImageToPictureBox(Me.picItemPhoto, Me.gBlankImage)
        Me.bReset = False
    End Sub
#End Region
#Region "Button"
    ''' <summary>
    ''' Resets the form and re-evaluates the buttons only once batReset has lowered bReset.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.batReset()
        Me.sbrDataGuard()
        Me.sbrVariable()
       Me.dcbProductName.Focus()
    End Sub 'btnNext_Click
    ''' <summary>
    ''' Adds a product for the typed item. The category is added first, then the item is created or
    ''' updated, then the product, and when Is Material is checked, a material plus a content row
    ''' with volume 1. After a full success the lists and grid reload and the form resets for the
    ''' next entry.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
      Dim iPriorItemID As Integer = Me.iItemID ' put back if the Add is refused: 增項目 hands back an existing item's ID
      With clsEagle
         ' A discontinued item cannot get a new product; the message at the end of this method is
         ' shown instead.
         If Not Me.bDisconItem Then
            ' Any error while adding the category stops the whole add before the item or product
            ' is written.
            Me.batSupportAdd() 
            If Not Me.bErrorCaught Then
               ' No item exists yet, so one is created; otherwise the existing item's main fields
               ' are updated.
               If Me.iItemID <= 0 Then
                  ' With automatic numbering, each pass asks 取下號碼 for the next code and tries the
                  ' insert with ePOP.NONE; pbExist means the code was already taken, so the loop
                  ' tries again. Example: if the first two codes are taken, the third pass
                  ' succeeds with iCountAdd at 3; after 300 clashes it gives up with an error.
                  If Me.iDigitLen > 0 Then
                     Me.iCountAdd = 0
                     Do
                        Me.iCountAdd = Me.iCountAdd + 1
                           Me.txtItemCode.Text = .取下號碼(EagleClass.eTable.ITEM, 0, Me.iPrefixLen, Me.iDigitLen, Me.sFirstItemCode)
                        .增項目(EagleClass.eUpdate.All, Me.fcbUnitSign.SelectedValue, Me.fcbCategoryName.SelectedValue, Me.txtItemCode.Text, Me.dcbProductName.Text, Me.dcbProductNo.Text, Me.chkIntangibleItem.Checked, Me.codItemBarCode.Text, Me.txtItemFeature.Text, Me.txtItemSpecification.Text, Me.txtProductNote.Text, Me.fxReadPictureBoxToImage(Me.picItemPhoto), Me.chkDisconProduct.Checked, EagleClass.ePOP.NONE)
                     Loop Until Not .pbExist Or Me.iCountAdd = 300
                     If .pbExist Then MsgBox(.譯句子("Error when attempt to create ItemCode"))
                  Else
                     ' Without automatic numbering the typed code is used, in a single try.
                     .增項目(EagleClass.eUpdate.All, Me.fcbUnitSign.SelectedValue, Me.fcbCategoryName.SelectedValue, Me.txtItemCode.Text, Me.dcbProductName.Text, Me.dcbProductNo.Text, Me.chkIntangibleItem.Checked, Me.codItemBarCode.Text, Me.txtItemFeature.Text, Me.txtItemSpecification.Text, Me.txtProductNote.Text, Me.fxReadPictureBoxToImage(Me.picItemPhoto), Me.chkDisconProduct.Checked, EagleClass.ePOP.SYSTEM)
                  End If
                  ' Taken even when the insert failed; the Else branch further down restores
                  ' iPriorItemID when pbSuccess is False.
                  Me.iItemID = clsEagle.piItemID                                            'New ItemID
               Else
                  ' The item note goes back as tItemNote, because txtProductNote holds the product
                  ' note here.
                  .改項目(EagleClass.eUpdate.Main, Me.iItemID, Me.fcbUnitSign.SelectedValue, Me.fcbCategoryName.SelectedValue, Me.txtItemCode.Text, Me.dcbProductName.Text, Me.dcbProductNo.Text, Me.chkIntangibleItem.Checked, Me.codItemBarCode.Text, Me.txtItemFeature.Text, Me.txtItemSpecification.Text, Me.tItemNote, Me.fxReadPictureBoxToImage(Me.picItemPhoto), Me.chkDisconProduct.Checked, EagleClass.ePOP.SYSTEM)
               End If
               ' pbSuccess here reflects the last item write, either 增項目 or 改項目.
               If .pbSuccess Then
                  ' The product uses the item ID with the current organization and the produce
                  ' time converted to Int32.
                  .增產品(Me.iItemID, mdiBusinessSuite2.ORGANIZATION_ID, Convert.ToInt32(Me.nudProduceTime.Value), Me.txtProductNote.Text, Me.chkDisconProduct.Checked, EagleClass.ePOP.ALL)
                  Me.iProductID = clsEagle.piProductID
                  If .pbSuccess Then
                     ' The material row reuses the product's produce time, note and discontinued
                     ' flag; the content row links the new product to it with volume 1, but only
                     ' when the material insert succeeds.
                     If Me.chkIsMaterial.Checked Then
                        .增材料(Me.iItemID, mdiBusinessSuite2.ORGANIZATION_ID, Convert.ToInt32(Me.nudProduceTime.Value), Me.txtProductNote.Text, Me.chkDisconProduct.Checked, EagleClass.ePOP.SYSTEM)
                        Me.iMaterialID = .piMaterialID
                        If .pbSuccess Then .增產品成分(Me.iProductID, Me.iMaterialID, 1, EagleClass.ePOP.SYSTEM)   'Add new BOM
                     End If
                     ' A distinct list is reloaded only when its text is new, which saves reloads
                     ' for names already listed.
                     If Not Me.dcbProductName.Items.Contains(Me.dcbProductName.Text) Then Me.dcbProductName.LoadDistinctData()
                     If Not Me.dcbProductNo.Items.Contains(Me.dcbProductNo.Text) Then Me.dcbProductNo.LoadDistinctData()
                     With Me.grdProduct
                        .LoadProduct()
                        ' Moves to the last row whenever any rows are visible; batReset then
                        ' clears the controls for the next entry anyway.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                     End With
                     Me.batReset()
                     Me.sbrDataGuard()
                     Me.sbrVariable()
                     Me.dcbProductName.Focus()
                  End If
               Else : Me.iItemID = iPriorItemID
               End If
            Else
               MsgBox(.譯句子("Error during writing to database, new Product adding aborted!"))
            End If
         Else
            MsgBox("'" & Me.dcbProductName.Text & " - " & Me.dcbProductNo.Text & _
                   .譯句子("' is discontinued. Add is not allow."), MsgBoxStyle.OkOnly, .譯句子("Add Product"))
         End If
      End With
    End Sub 'btnAdd_Click
    ''' <summary>
    ''' Saves edits to the selected product in the same order as Add: category, item (keeping the
    ''' item note), product, then the material, which is added when missing and updated when
    ''' present. A content row with volume 1 follows each time the material write succeeds.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        Me.batSupportAdd()
        With Me.clsEagle
            If Not Me.bErrorCaught Then
               ' Writes to iItemID; when no item is selected (zero or below), sbrDataGuard has
               ' already disabled this button.
               .改項目(EagleClass.eUpdate.Main, Me.iItemID, Me.fcbUnitSign.SelectedValue, Me.fcbCategoryName.SelectedValue, Me.txtItemCode.Text, Me.dcbProductName.Text, Me.dcbProductNo.Text, Me.chkIntangibleItem.Checked, Me.codItemBarCode.Text, Me.txtItemFeature.Text, Me.txtItemSpecification.Text, Me.tItemNote, Me.fxReadPictureBoxToImage(Me.picItemPhoto), Me.chkDisconProduct.Checked, EagleClass.ePOP.ALL)
               If clsEagle.pbSuccess Then
                  .改產品(iProductID, Me.iItemID, mdiBusinessSuite2.ORGANIZATION_ID, Convert.ToInt32(Me.nudProduceTime.Value), Me.txtProductNote.Text, Me.chkDisconProduct.Checked, EagleClass.ePOP.ALL)
                  If clsEagle.pbSuccess Then
                     If Me.chkIsMaterial.Checked Then
                        If Me.iMaterialID <= 0 Then
                           .增材料(Me.iItemID, mdiBusinessSuite2.ORGANIZATION_ID, Convert.ToInt32(Me.nudProduceTime.Value), Me.txtProductNote.Text, Me.chkDisconProduct.Checked, EagleClass.ePOP.SYSTEM)
                           Me.iMaterialID = .piMaterialID
                        Else
                           .改材料(Me.iMaterialID, Me.iItemID, mdiBusinessSuite2.ORGANIZATION_ID, Convert.ToInt32(Me.nudProduceTime.Value), Me.txtProductNote.Text, Me.chkDisconProduct.Checked, EagleClass.ePOP.SYSTEM)
                        End If
                        ' Runs after both the add and the update branch, so each Correct with Is
                        ' Material checked adds another content row.
                        If .pbSuccess Then .增產品成分(Me.iProductID, Me.iMaterialID, 1, EagleClass.ePOP.SYSTEM) 'Add new BOM
                     End If
                     If Not Me.dcbProductName.Items.Contains(Me.dcbProductName.Text) Then Me.dcbProductName.LoadDistinctData()
                     If Not Me.dcbProductNo.Items.Contains(Me.dcbProductNo.Text) Then Me.dcbProductNo.LoadDistinctData()
                     With Me.grdProduct
                        .LoadProduct()
                        ' The new current row comes from 修超出為正整數, given the old row index and the
                        ' last valid index, so the cursor stays near the edited product after the
                        ' reload.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = Me.clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                     End With
                     ' Reloads the controls from the grid so they show what was saved, and clears
                     ' the unsaved-changes flag.
                     Me.sbrToText_ProductGrid()
                     Me.bDataChanged = False
                     Me.sbrDataGuard()
                     Me.sbrVariable()
                     Me.grdProduct.Focus()
                  End If
               End If
            Else
               MsgBox(.譯句子("Error during writing to database, Product correction aborted!"))
            End If
        End With
    End Sub 'btnCorrect_Click
    ''' <summary>
    ''' Delete is allowed only while 查已使用 reports the product unused. A linked material that is also
    ''' unused brings a Yes/No/Cancel prompt, where Yes deletes product and material and No deletes
    ''' the product only; in every other case an OK/Cancel prompt deletes the product only.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With Me.clsEagle
            If Not .查已使用(EagleClass.eTable.PRODUCT, Me.iProductID) Then
                ' Both results start at Cancel so answers from an earlier delete cannot carry
                ' over; without a Yes/No/Cancel prompt, mbrYesNoCancel stays Cancel and the
                ' material is kept.
                Me.mbrYesNoCancel = MsgBoxResult.Cancel : Me.mbrOkCancel = MsgBoxResult.Cancel
                If Me.iMaterialID > 0 Then
                    If Not .查已使用(EagleClass.eTable.MATERIAL, Me.iMaterialID) Then
                        Me.mbrYesNoCancel = MsgBox("'" & Me.grdProduct.psItemNameNo & .譯句子("' will be Deleted from Product and Material permanently!" & vbCrLf & "Yes - Delete Product and Material" & vbCrLf & "No - delete Product Only."), MsgBoxStyle.YesNoCancel, .譯句子("Delete Product and Material"))
                        ' Yes or No both turn into Ok so the shared check below goes ahead; only
                        ' Yes also removes the material.
                        If Me.mbrYesNoCancel <> MsgBoxResult.Cancel Then Me.mbrOkCancel = MsgBoxResult.Ok
                    Else
                        Me.mbrOkCancel = MsgBox("'" & Me.grdProduct.psItemNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Product"))
                    End If
                Else
                    Me.mbrOkCancel = MsgBox("'" & Me.grdProduct.psItemNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Product"))
                End If
                If Me.mbrOkCancel = MsgBoxResult.Ok Then
                    ' Content rows that point at the material are removed before the material
                    ' itself, and the product's content rows before the product.
                    If Me.iMaterialID > 0 AndAlso Me.mbrYesNoCancel = MsgBoxResult.Yes Then
                        If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", Me.iMaterialID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.MATERIAL_ID) Then .刪去材料成分(Me.iMaterialID, EagleClass.ePOP.SYSTEM)
                        .刪材料(Me.iMaterialID, EagleClass.ePOP.SYSTEM)
                    End If
                    If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", Me.iProductID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.PRODUCT_ID) Then .刪去產品成分(Me.iProductID, EagleClass.ePOP.SYSTEM)
                    .刪產品(Me.iProductID, EagleClass.ePOP.ALL)
                    ' Grid and controls reload only after a successful product delete; the buttons
                    ' and title are refreshed in both cases.
                    If .pbSuccess Then
                        Me.grdProduct.LoadProduct()
                        Me.sbrToText_ProductGrid()
                        Me.bDataChanged = False
                    End If
                    Me.sbrDataGuard()
                    Me.sbrVariable()
                    Me.grdProduct.Focus()
                End If
            Else
                MsgBox("'" & Me.grdProduct.psItemNameNo & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Product"))
            End If
        End With
    End Sub 'btnDelete_Click
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub 'btnExit_Click

    ''' <summary>
    ''' After a user picks a file, the new image is shown and the record marked as changed; the
    ''' buttons are then re-checked.
    ''' </summary>
    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
        Me.sbrOpenImageToPictureBox(Me.picItemPhoto)
        Me.sbrDataGuard()
    End Sub 'btnLoadImage_Click
    ''' <summary>
    ''' Asks before replacing the photo with gBlankImage; only Ok clears it and marks the record
    ''' changed.
    ''' </summary>
    Private Sub btnClearImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearImage.Click
        Me.mbrOkCancel = MsgBox(clsEagle.譯句子("Product Photo for '") & Me.dcbProductName.Text & " " & Me.dcbProductNo.Text & clsEagle.譯句子("' will be Cleared!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Clear Image"))
        If Me.mbrOkCancel = MsgBoxResult.Ok Then
            Me.sbrPutImageToPictureBox(Me.picItemPhoto, Me.gBlankImage)
            Me.bDataChanged = True
        End If
    End Sub 'btnClearImage_Click

    ''' <summary>
    ''' Opens the shared editor on the selected category and, if anything changed, reloads the list
    ''' and selects the remembered ID again.
    ''' </summary>
    Private Sub btnEditCategoryName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCategoryName.Click
        iLastCategoryID = Me.fcbCategoryName.SelectedValue
        Dim frm As New frmCommonEditor()                                                                                    'Code_Required
        With frm                                                                                                            'Code_Required
            .Icon = Me.Icon                                                                                                 'Code_Required
            .riIdentity = Me.fcbCategoryName.SelectedValue                                                                  'Code_Required
            .rsFormText = clsEagle.譯句子("Category Editor ")                                                               'Code_Required
            .rsColumnName = clsEagle.譯句子("Category")                                                                     'Code_Required
            .EditColumn = frmCommonEditor.eColumnName.CategoryName                                                          'Code_Required
            .ShowDialog()                                                                                                   'Code_Required
        End With                                                                                                            'Code_Required
        If frm.rbChanged Then                                                                                               'Code_Required
            With Me.fcbCategoryName                                                                                         'Code_Required
                .LoadDataSet()                                                                                              'Code_Required
                .SelectedValue = Me.iLastCategoryID                                                                         'Code_Required
            End With
        End If
        frm.Dispose()
    End Sub 'btnEditCategoryName_Click
    ''' <summary>
    ''' Opens the unit editor on the selected unit; when it reports a change, the unit list reloads
    ''' with the old unit selected, and the grid reloads too, because its rows carry unit data the
    ''' edit may have altered.
    ''' </summary>
    Private Sub btnEditUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUnit.Click
        iLastUnitID = Me.fcbUnitSign.SelectedValue
        Dim frm As New frmUnit()                                                                                            'Code_Required
        With frm                                                                                                            'Code_Required
            .Icon = Me.Icon                                                                                                 'Code_Required
            .riUnitID = Me.fcbUnitSign.SelectedValue                                                                        'Code_Required
            .ShowDialog()                                                                                                   'Code_Required
        End With                                                                                                            'Code_Required
        If frm.rbChanged Then                                                                                               'Code_Required
            With Me.fcbUnitSign                                                                                             'Code_Required
                .LoadDataSet()                                                                                              'Code_Required
                .SelectedValue = Me.iLastUnitID                                                                             'Code_Required
            End With
            ' Grid and controls reload only when the grid shows rows, with the cursor placed as in
            ' btnCorrect.
            With grdProduct
                If .VisibleRowCount > 0 Then
                    .LoadProduct()
                    .CurrentRowIndex = Me.clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    Me.sbrToText_ProductGrid()
                End If
            End With
        End If
        frm.Dispose()
    End Sub 'btnEditUnit_Click
    ''' <summary>
    ''' Lets the user pick a source organization and, after a Yes, copies all of its products into
    ''' the current one, then reloads the name and number lists and the grid and moves to the last
    ''' row.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Raised for the whole import, including the dialogs, and cleared before the buttons are
        ' re-checked.
        Me.bImport = True
        Dim frmImport As New frmOrganizationSelecter                                                                         'Code_Required
        With frmImport                                                                                                      'Code_Required
            .Icon = Me.Icon                                                                                                 'Code_Required
            .Text = clsEagle.譯句子("Import all Product from Organization")                                                 'Code_Required
            .ShowDialog()                                                                                                   'Code_Required
         End With                                                                                                           'Code_Required
        ' -1 means no organization was chosen in the dialog, so nothing is imported.
        If Not frmImport.riImportFromOrgID = -1 Then                                                                        'Code_Required
            Me.mbrYesNo = MsgBox(clsEagle.譯句子("Import all Product from " & frmImport.rsOrganizationNameBranch & "?"), _
                                                        MsgBoxStyle.YesNo, clsEagle.譯句子("Import Material"))          'Code_Required
            If Me.mbrYesNo = MsgBoxResult.Yes Then                                                                          'Code_Required
                Me.sbrImportProduct(frmImport.riImportFromOrgID)                                                            'Code_Required
                Me.dcbProductName.LoadDistinctData()                                                                        'Code_Required
                Me.dcbProductNo.LoadDistinctData()                                                                          'Code_Required
                With grdProduct                                                                                          'Code_Required
                    .LoadProduct()                                                                                       'Code_Required
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1                                           'Code_Required
                End With                                                                                                    'Code_Required
                Me.sbrToText_ProductGrid()
            End If                                                                                                          'Code_Required
        End If                                                                                                              'Code_Required
        ' The selector is disposed whether or not anything was imported.
        frmImport.Dispose()
        Me.bImport = False
        Me.sbrDataGuard()
        Me.sbrVariable()                                                                    'Code_Only
        Me.btnAdd.Focus()
    End Sub 'btnImport_Click
#End Region

#Region "ToText SubRoutine"
    ''' <summary>
    ''' Copies the grid's current row into the controls under bToTextSub: TransferToVariable fills
    ''' the grid's ps, pi, pt, pb and pg properties, which the lines below read. When the row holds
    ''' no product, the category, name and number combos and the unit are cleared instead of set.
    ''' </summary>
    Private Sub sbrToText_ProductGrid()

        Me.bToTextSub = True
        With grdProduct
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Product: ") & .psItemNameNo
            Me.iProductID = .piProductID
            Me.iItemID = .piItemID
            Me.txtItemCode.Text = .psItemCode
            If Me.iProductID > 0 Then
                Me.fcbCategoryName.SelectedValue = .piCategoryID
                Me.dcbProductName.Text = .psItemName
                Me.dcbProductNo.Text = .psItemNo
                Me.fcbUnitSign.SelectedValue = .piUnitID
            Else
                Me.fcbCategoryName.ResetBox()
                Me.dcbProductName.ResetBox()
                Me.dcbProductNo.ResetBox()
                Me.fcbUnitSign.SelectedValue = 0
            End If
            Me.codItemBarCode.Text = .psItemBarCode
            Me.nudProduceTime.Text = 0
            Me.nudProduceTime.Value = .piProduceTime
            Me.txtItemFeature.Text = .ptItemFeature
            Me.txtItemSpecification.Text = .ptItemSpecification
            Me.txtProductNote.Text = .ptProductNote
            Me.chkIntangibleItem.Checked = .pbIntangibleItem
            ' The material link comes from the database for this product and organization, not
            ' from the grid row; Is Material is checked exactly when that ID is above zero.
            Me.iMaterialID = clsEagle.取產品材料證(Me.iProductID, mdiBusinessSuite2.ORGANIZATION_ID)
            If Me.iMaterialID > 0 Then
                Me.chkIsMaterial.Checked = True
            Else
                Me.chkIsMaterial.Checked = False
            End If
            ' The item note and the item's discontinued flag go into fields, while the product's
            ' own values fill the visible note and checkbox.
            Me.tItemNote = .ptItemNote
            Me.bDisconItem = .pbDisconItem
            Me.chkDisconProduct.Checked = .pbDisconProduct
            Me.sbrPutImageToPictureBox(Me.picItemPhoto, .pgItemPhoto)
        End With
        ' The controls now match the grid row, so any edits set while loading are cleared.
        Me.bDataChanged = False
        Me.bToTextSub = False
    End Sub 'sbrToText_ProductGrid
#End Region
#Region "menuOpenImage PictureBox"
    ''' <summary>
    ''' Lets the user choose a bitmap, TIFF, PNG or JPEG file and shows it in the picture box,
    ''' marking the record changed; Cancel leaves the image as it was.
    ''' </summary>
    Private Sub sbrOpenImageToPictureBox(ByVal _PictureBox As System.Windows.Forms.PictureBox)
        With Me.OpenFileDialog1
            ' Reset clears the file name, filter and title left over from the last use before new
            ' ones are set.
            .Reset()
            .Title = clsEagle.譯句子("Load Material Photo for ") & Me.dcbProductName.Text & " " & Me.dcbProductNo.Text
            .Filter = "Image file|*.bmp; *.tif; *.png; *.jpg|Bitmaps|*.bmp|TIFFs|*.tif|PNGs|*.png|JPEGs|*.jpg"
            .FilterIndex = 1
        End With
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim imgOld As Image = _PictureBox.Image
            ' The file is read fully into memory and decoded from a MemoryStream, so the file on
            ' disk is not held open while the image is shown.
            _PictureBox.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(OpenFileDialog1.FileName)))
            ' The replaced image is disposed only after the new one is in place, which releases
            ' its GDI+ resources.
            If Not imgOld Is Nothing Then imgOld.Dispose()
            Me.bDataChanged = True
        End If
    End Sub 'sbrOpenImageToPictureBox
#End Region
#Region "ReadPictureBoxToImage & PutImageToPictureBox"
    ''' <summary>
    ''' Turns the shown image into bytes for storage; an empty picture box returns gBlankImage
    ''' instead of throwing.
    ''' </summary>
    Private Function fxReadPictureBoxToImage(ByVal _PictureBox As System.Windows.Forms.PictureBox) As Byte()
        If _PictureBox.Image Is Nothing Then Return Me.gBlankImage         'use blank image as image
        Dim mstReadPictureBoxToImage As New MemoryStream()                                              'Code_Required
        ' Saving in the image's RawFormat keeps the bytes in the format the image was loaded from,
        ' for example JPEG stays JPEG.
        _PictureBox.Image.Save(mstReadPictureBoxToImage, _PictureBox.Image.RawFormat)                   'Code_Required
        Return mstReadPictureBoxToImage.ToArray()                                                       'Code_Required
    End Function
    ''' <summary>
    ''' Shows stored image bytes in a picture box; Nothing or a zero-length array is replaced by
    ''' gBlankImage first, and the image it replaces is disposed.
    ''' </summary>
    Private Sub sbrPutImageToPictureBox(ByVal _PictureBox As System.Windows.Forms.PictureBox, _
                                        ByVal _Image() As Byte)
        If _Image Is Nothing Then
            _Image = Me.gBlankImage         'use blank image as image
        ElseIf _Image.Length = 0 Then
            _Image = Me.gBlankImage         'use blank image as image
        End If
        ' The stream is left open because an image built with Image.FromStream needs its stream
        ' for as long as the image is used.
        Dim _mstPictureBoxToImage As New MemoryStream(_Image)                                           'Code_Required
        Dim imgOld As Image = _PictureBox.Image
        _PictureBox.Image = Image.FromStream(_mstPictureBoxToImage)                                     'Code_Required
        If Not imgOld Is Nothing Then imgOld.Dispose()
    End Sub
#End Region
#Region "sbr - Import Product"
    ''' <summary>
    ''' Copies every product of the given organization into the current one by adding, for each
    ''' source row, a product on the same ItemID. Each product that is added gets content as well: a
    ''' single row with volume 1 for the current organization's own material on that item, if there
    ''' is one; otherwise the source product's content rows are copied over, as long as the new
    ''' product has none yet.
    ''' </summary>
    Private Sub sbrImportProduct(ByVal iImportFromOrgID As Integer)                                     'Code_Required
        With Me.clsEagle                                                                                'Code_Required
            Me.dsProduct = .選產品(iImportFromOrgID)                                                    'Code_Required
            ' rwPrd and dsProduct are form fields, so the last imported row stays in them after
            ' the import.
            For Each rwPrd In Me.dsProduct.Tables("dtProduct").Rows                                     'Code_Required
                ' Imported products take the source's produce time and note but are never marked
                ' discontinued.
                .增產品(rwPrd("ItemID"), mdiBusinessSuite2.ORGANIZATION_ID, rwPrd("ProduceTime"), rwPrd("ProductNote"), False, EagleClass.ePOP.SYSTEM)   'Code_Required
                Me.iProductID = .piProductID
                If clsEagle.pbSuccess Then                                                              'Code_Required
                    ' When this organization already has a material on the same item, the product
                    ' is tied to it with volume 1 and its source content is not copied.
                    Me.iMaterialID = .取產品材料證(Me.iProductID, mdiBusinessSuite2.ORGANIZATION_ID)    'Code_Required
                    If Me.iMaterialID > 0 Then                                                          'Code_Required
                        .增產品成分(Me.iProductID, Me.iMaterialID, 1, EagleClass.ePOP.SYSTEM)          'Code_Required
                    Else                                                                                'Code_Required
                        ' Copies content only when the source product has some and the new product
                        ' has none yet, so a product that already has content gets no duplicate
                        ' rows.
                        If .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", rwPrd("ProductID"), 0, 0, 0, #1/1/2000#, EagleClass.eExist.PRODUCT_ID) And Not .查存在(EagleClass.eTable.PRODUCTCONTENT, 0, "", "", Me.iProductID, 0, 0, 0, #1/1/2000#, EagleClass.eExist.PRODUCT_ID) Then 'Code_Required
                            Me.dsProductContent = .選產品成分(rwPrd("ProductID"))                       'Code_Required
                            For Each rwBOM In Me.dsProductContent.Tables("dtProductContent").Rows       'Code_Required
                                ' Maps each source material to this organization in two steps:
                                ' source material ID to its item ID, then that item ID to this
                                ' organization's material ID. Example: source material 40 on item
                                ' 12 maps to local material 7, and the row is added as (new
                                ' product, 7, source volume).
                                Me.iMaterialID = .取證_依證(EagleClass.eTable.MATERIAL, .取證_依證(EagleClass.eTable.MATERIAL, rwBOM("MaterialID"), 0, EagleClass.eGetInteger.ITEM_ID), mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.MATERIAL_ID) 'Code_Required
                                If Me.iMaterialID > 0 Then                                              'Code_Required
                                    ' Rows whose item has no material in this organization are
                                    ' skipped, and the rest keep their source volume.
                                    .增產品成分(Me.iProductID, Me.iMaterialID, rwBOM("MaterialVolume"), EagleClass.ePOP.SYSTEM) 'Code_Required
                                End If                                                                  'Code_Required
                            Next                                                                        'Code_Required
                        End If                                                                          'Code_Required
                    End If                                                                              'Code_Required
                End If                                                                                  'Code_Required
            Next                                                                                        'Code_Required
        End With                                                                                        'Code_Required
    End Sub                                                                                             'Code_Required
#End Region

#Region "fx - Get Value of Variable"
    ''' <summary>
    ''' Returns True when the name or the number is blank or the produce time is invalid;
    ''' sbrDataGuard uses it to hold back Add and Correct.
    ''' </summary>
    Private Function fxDataError() As Boolean
        Return Me.dcbProductName.IsBlank Or Me.dcbProductNo.IsBlank Or Me.nudProduceTime.IsError
    End Function
#End Region

#Region "sbr - Switch Be-do_Status"
    ''' <summary>
    ''' Decides which buttons are enabled. Example: with no product selected and both name and
    ''' number filled in, Add is enabled and Correct and Delete are not; with a product selected and
    ''' the number blanked, Add and Correct are disabled but Delete stays enabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        ' Does nothing while controls are being loaded or reset or before Load is done, so callers
        ' run it after those flags are lowered.
        If Not Me.bToTextSub And Not Me.bReset And Me.bNotInitialize Then
            ' Correct and Delete need an existing product, and Add only makes sense without one,
            ' so the two branches never enable Add together with the other two.
            If Me.iProductID <= 0 Then  'Correct not exist
                If Me.fxDataError Then  'Add Product from not exist ItemName
                    Me.btnAdd.Enabled = False
                Else
                    Me.btnAdd.Enabled = True
                End If
                Me.btnCorrect.Enabled = False
                Me.btnDelete.Enabled = False
            Else                    'Correct exist
                Me.btnAdd.Enabled = False
                If Me.fxDataError Then  'Correct Product to not exist ItemName
                    Me.btnCorrect.Enabled = False
                Else                'Correct Product
                    Me.btnCorrect.Enabled = True
                End If
                Me.btnDelete.Enabled = True
            End If
        End If
    End Sub 'sbrDataGuard
#End Region
End Class
