''' <summary>
''' Lets the user build a product's bill of materials by linking materials from one grid to the
''' product selected in another, with a quantity for each link. Selection handlers copy IDs from the
''' product grid, the material grid or the product content grid into form fields through the
''' sbrToText_* routines. The content grid is then reloaded for the current product, and
''' sbrReadDataSet_ProductContentGrid recomputes whether the chosen material is already linked.
''' sbrDataGuard turns those fields and flags into the enabled state of the Add, Correct, Delete and
''' Delete All buttons. The flags bNotInitialize, bToTextSub and bCellChange keep load-time and
''' code-driven events from acting as user edits or from refreshing twice.
''' </summary>
Public Class frmProductContent
    Inherits System.Windows.Forms.Form

#Region " Insert Designer Code "
    ''' <summary>
    ''' Helper instances used by the whole form: clsEagle for translation, costing and content
    ''' changes, clsNebula for one row-index call, and clsMDI for help tips and form translation.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Current selection IDs, filled by the sbrToText_* routines and
    ''' batReload_grdProductContentByProduct; fxDataError treats zero or negative product or
    ''' material IDs as "nothing selected".
    ''' </summary>
    Dim iProductContentID As Int32
    Dim iProductID As Int32
    Dim iMaterialID As Int32
    Dim iProductItemID As Int32
    Dim iMaterialItemID As Int32
    ''' <summary>
    ''' Currency key looked up at load and put in front of every formatted cost caption.
    ''' </summary>
    Dim sLocalSymbol As String

    ''' <summary>
    ''' bNotInitialize stays False until Load ends, so events raised while grids fill are ignored;
    ''' bToTextSub is True while code writes into the text boxes; bCellChange suppresses the MouseUp
    ''' refresh that follows a cell change.
    ''' </summary>
    Dim bNotInitialize, bCellChange, bReset, bToTextSub As Boolean
    Dim bDataChanged As Boolean
    ''' <summary>
    ''' Inputs to sbrDataGuard: whether the selected material is already in this product's content,
    ''' whether the product also has a material record, and whether both selections point to the
    ''' same item.
    ''' </summary>
    Dim bMaterialInContent, bProductIsMaterial, bMaterialProductSame As Boolean
    ''' <summary>
    ''' Loop variable for the scan in sbrReadDataSet_ProductContentGrid.
    ''' </summary>
    Dim rwProductContent As DataRow
    Dim mbrOkCancel, mbrYesNo As MsgBoxResult

    'For setting controls
    Private ctlForm As System.Windows.Forms.Control
    ''' <summary>
    ''' Field-level loop variables for sbrControlSetting and the recursive sbrScanControl.
    ''' </summary>
    Private ctlContainer As System.Windows.Forms.Control

    Dim MDI As New mdiBusinessSuite2
#End Region

#Region " Additional Designer Code "

    ''' <summary>
    ''' In DESIGN mode only, shows the current IDs and flags in the title bar so the selection state
    ''' can be watched while handlers run.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "ConID:" & iProductContentID & _
            "  PrdID:" & iProductID & _
            "  MatID:" & iMaterialID & _
            "  PrdItmID:" & iProductItemID & _
            "  MatItmID:" & iMaterialItemID & _
            "  MatInCon:" & bMaterialInContent & _
            "  PrdIsMat:" & bProductIsMaterial
        End If
    End Sub

    ''' <summary>
    ''' Copies connection and translation settings from mdiBusinessSuite2 into both helper objects;
    ''' Load calls this first because every later help, translation and data call goes through them.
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
    ''' Sets the filters on both category combos and on the three grids to the current organization
    ''' and to items that are not discontinued; only the combos load their data here, and the grids
    ''' are loaded later in Load.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With
        With grdProduct
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
            .FindByDisconProduct = ProductGrid.eBoolean.No
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
        End With
        With grdMaterial
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
            .FindByDisconMaterial = MaterialGrid.eBoolean.No
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
        End With
        With grdProductContent
            .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
            .FindByItemOrgID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
        End With
    End Sub


    ''' <summary>
    ''' Starts the tooltip scan at the form's top-level controls.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    ''' <summary>
    ''' Gives every control a tooltip, using clsMDI.載幫助 with the form and control names and passing
    ''' the result through clsEagle.譯句子; it recurses only into controls whose type is in
    ''' clsMDI.ContainerType, so children of other controls are skipped.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlAllControl.Name)))
            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
                For Each ctlContainer In ctlAllControl.Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub

#End Region

#Region " Form Code "

    ''' <summary>
    ''' Order matters: settings, then filters, then translation, then the product grid (which sets
    ''' iProductID), then that product's content, then materials, then the cost caption that needs
    ''' iProductID. bNotInitialize becomes True only at the end, and then sbrDataGuard can act for
    ''' the first time.
    ''' </summary>
    Private Sub frmProductContent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Looks up the key of the configured currency and uses it as the symbol in cost captions.
        sLocalSymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, mdiBusinessSuite2.CURRENCY_ID, EagleClass.eGetString.KEY)

        grdProduct.LoadProduct()
        sbrToText_ProductGrid()
        batReload_grdProductContentByProduct()
        sbrToText_ProductContentGrid()

        grdMaterial.LoadMaterial()
        sbrToText_MaterialGrid()

        ' Formats the clsEagle.算今日產品成本 result for iProductID in the configured currency and
        ' organization; the same caption is rebuilt after every product change, add, correct and
        ' delete.
        grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalSymbol & Format(clsEagle.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)

        ' Any TextChanged raised while loading saw bNotInitialize False and did not set
        ' bDataChanged, so clearing it here starts the form unchanged.
        bNotInitialize = True
        bDataChanged = False

        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' With unsaved edits, answering No cancels the close. The form name leaves FORM_OPEN_ARRAYLIST
    ''' only when the close goes ahead, so a cancelled close keeps it listed as open.
    ''' </summary>
    Private Sub frmProductContent_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.bDataChanged Then
            ' The dialog title uses Me.Text, which in DESIGN mode holds the debug IDs written by
            ' sbrVariable.
            Me.mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If Me.mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#End Region
#Region " Control Event "
    ''' <summary>
    ''' Handles keyboard or code moves in the product grid once it is loaded and Load has finished.
    ''' It reloads the content for the new product and checks the current material against it before
    ''' the first content row, if any, overwrites the material fields. bCellChange tells the MouseUp
    ''' that follows not to repeat this work.
    ''' </summary>
    Private Sub grdProduct_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.CurrentCellChanged
        With grdProduct
            If .NotLoadDataSet And bNotInitialize Then
                bCellChange = True
                sbrToText_ProductGrid()
                .CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalSymbol & Format(clsEagle.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
                batReload_grdProductContentByProduct()
                ' Must run before sbrToText_ProductContentGrid, because it matches the content
                ' rows against the material picked in the material grid, before a content row
                ' replaces iMaterialID.
                sbrReadDataSet_ProductContentGrid()
                If grdProductContent.VisibleRowCount > 0 Then sbrToText_ProductContentGrid()

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' A click that did not change the current cell still refreshes the product selection. A click
    ''' that did change it was already handled by CurrentCellChanged, so only the flag is reset.
    ''' </summary>
    Private Sub grdProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProduct.MouseUp
        If Not bCellChange Then
            sbrToText_ProductGrid()
            grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalSymbol & Format(clsEagle.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
            batReload_grdProductContentByProduct()
            sbrReadDataSet_ProductContentGrid()

            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    ''' <summary>
    ''' A material change copies the material's IDs and text and checks whether the material is
    ''' already in the product's content; sbrToText_MaterialGrid does that check itself.
    ''' </summary>
    Private Sub grdMaterial_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.CurrentCellChanged
        With grdMaterial
            If .NotLoadDataSet And bNotInitialize Then
                bCellChange = True
                sbrToText_MaterialGrid()

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same click de-duplication as grdProduct_MouseUp, for the material grid.
    ''' </summary>
    Private Sub grdMaterial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterial.MouseUp
        If Not bCellChange Then
            sbrToText_MaterialGrid()

            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Selecting a content row replaces both the product and the material IDs with those of the
    ''' row, so Correct and Delete act on that link.
    ''' </summary>
    Private Sub grdProductContent_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductContent.CurrentCellChanged
        With grdProductContent
            If .NotLoadDataSet And bNotInitialize Then
                bCellChange = True
                sbrToText_ProductContentGrid()

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same click de-duplication as the other grids, for the content grid.
    ''' </summary>
    Private Sub grdProductContent_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductContent.MouseUp
        If Not bCellChange Then
            sbrToText_ProductContentGrid()

            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clearing the flag on leaving any grid keeps a cell change made by keyboard from suppressing
    ''' the refresh on a later click in another grid.
    ''' </summary>
    Private Sub grdProductMaterialContent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductContent.Leave, grdProduct.Leave, grdMaterial.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Also handles typing in the product search box, but the guard always checks the category
    ''' combo's NotSystemChange. Both filters are applied together, so a category of 3 plus the text
    ''' "AB" narrows the grid by both, and the content grid then follows the newly selected product.
    ''' </summary>
    Private Sub fcbCategory_Product_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged, txtSearchProductNameNo.TextChanged
        With fcbCategoryWithProduct
            If .NotSystemChange And bNotInitialize Then
                With grdProduct
                    ' CInt converts the combo's SelectedValue to the category ID used by the grid
                    ' filter.
                    .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
                    .ViewByItemNameNo = txtSearchProductNameNo.Text
                    sbrToText_ProductGrid()
                    .CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalSymbol & Format(clsEagle.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
                End With
                batReload_grdProductContentByProduct()
                If grdProductContent.VisibleRowCount > 0 Then sbrToText_ProductContentGrid()

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Filters the material grid by category and search text in the same way. The content grid is
    ''' not reloaded, because the product does not change; only the material's membership is checked
    ''' again.
    ''' </summary>
    Private Sub fcbCategory_Material_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged, txtSearchMaterialNameNo.TextChanged
        With fcbCategoryWithMaterial
            If .NotSystemChange And bNotInitialize Then
                With grdMaterial
                    .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
                    .ViewByItemNameNo = txtSearchMaterialNameNo.Text
                End With
                sbrToText_MaterialGrid()

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Marks the form as edited only for user typing after Load; the sbrToText_* routines set
    ''' bToTextSub so their own writes are not counted.
    ''' </summary>
    Private Sub Content_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMaterialVolume.TextChanged _
    , txtItemSpecification.TextChanged
        If bNotInitialize And Not bToTextSub Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites a valid quantity with FORMAT_MATERIAL_QUANTITY on leaving the box. Text that is not
    ''' a number is left alone and stays flagged by IsError in fxDataError.
    ''' </summary>
    Private Sub numMaterialVolume_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMaterialVolume.LostFocus
        If numMaterialVolume.IsNumber Then
            numMaterialVolume.Text = Format(CDec(numMaterialVolume.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End If
    End Sub
    '--------------------------------------------------------------------------------
    ' For Context Menu

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        ' Opens the label editor on this form; an empty rsNewText means the change was abandoned
        ' and nothing is applied.
        Dim frmNewLabel As New frmChangeLabel
        With frmNewLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' The translation dataset is given to clsEagle again so that later translated
                ' captions use the edited labels.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    ' When rbReverse is set, the grid column styles are assigned again and the
                    ' whole form is translated again, so grid headers show the restored labels
                    ' too.
                    grdProduct.ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
                    grdMaterial.ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
                    grdProductContent.ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

                End If
            End If
            ' The dialog is disposed here because ShowDialog does not dispose a form when it
            ' closes.
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNewHelp As New frmHelp
        With frmNewHelp

            ' Fills clsEagle.psHelpTipTitle and psHelpTipNote, which the next two lines read, so
            ' this call must come first.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                .Text = grdProduct.psItemNameNo
            End With

            ' The product and material status text appears only when the material grid shows rows.
            If grdMaterial.VisibleRowCount > 0 Then
                With .pnlStatus1
                    If bProductIsMaterial Then
                        .Text = clsEagle.譯句子("Product same with Material")
                    Else
                        .Text = clsEagle.譯句子("Product different with Material")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Add more if same")
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Loads the content rows for iProductID, using -1 when no product is selected (for example 0
    ''' from an empty grid), and takes iProductContentID from the grid's current row.
    ''' bMaterialInContent is cleared, so callers that need it must call
    ''' sbrReadDataSet_ProductContentGrid afterwards.
    ''' </summary>
    Private Sub batReload_grdProductContentByProduct()
        With grdProductContent
            If iProductID <= 0 Then
                .FindByProductID = -1
            Else
                .FindByProductID = iProductID
            End If
            .LoadProductContent()
            .TransferToVariable()
            iProductContentID = .piProductContentID
        End With
        bMaterialInContent = False
    End Sub
#End Region
#Region " Button Code "
    ''' <summary>
    ''' Links the current material to the current product with the typed quantity. CDec of the box
    ''' is reached only when Add is enabled, which sbrDataGuard allows only when fxDataError reports
    ''' no IsError. After a successful save the content is reloaded and the last row is selected.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            .增產品成分(iProductID, iMaterialID, CDec(numMaterialVolume.Text), EagleClass.ePOP.ALL)
            If .pbSuccess Then
                batReload_grdProductContentByProduct()
                With grdProductContent
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                End With
                grdProduct.CaptionText = .譯句子("Average Product Cost: ") & sLocalSymbol & Format(.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
                ' Cleared only on success; after a failure the typed quantity still counts as
                ' unsaved.
                bDataChanged = False
            End If
            sbrDataGuard()
        End With
    End Sub

    ''' <summary>
    ''' Saves the new quantity for the selected content link, reloads the content and moves back
    ''' toward the previous row. clsNebula.修超出為正整數 receives the old row index together with the last
    ''' valid index.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            .改產品成分(iProductContentID, iProductID, iMaterialID, CDec(numMaterialVolume.Text), EagleClass.ePOP.ALL)
            If .pbSuccess Then
                batReload_grdProductContentByProduct()
                With grdProductContent
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With
                grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalSymbol & Format(clsEagle.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
                bDataChanged = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Asks for confirmation using the names from both grids, then deletes the link
    ''' iProductContentID. The cost caption, bDataChanged and the button states are updated even
    ''' when the delete reports failure.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            Me.mbrOkCancel = MsgBox("'" & grdProductContent.psMaterialNameNo & .譯句子("' will be Deleted from '") & grdProduct.psItemNameNo & .譯句子("' permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Product BOM"))
            If Me.mbrOkCancel = MsgBoxResult.Ok Then
                .刪產品成分(iProductContentID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    batReload_grdProductContentByProduct()
                    ' After a delete, iProductContentID is found again from the reloaded rows for
                    ' the material still selected.
                    sbrReadDataSet_ProductContentGrid()
                End If
                grdProduct.CaptionText = .譯句子("Average Product Cost: ") & sLocalSymbol & Format(.算今日產品成本(iProductID, mdiBusinessSuite2.CURRENCY_ID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
                bDataChanged = False

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Deletes every content link of iProductID after confirmation, then reloads the now-empty
    ''' content grid if that succeeded.
    ''' </summary>
    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        With clsEagle
            Me.mbrOkCancel = MsgBox(.譯句子("All contain for '") & grdProduct.psItemNameNo & .譯句子("’ will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete All Product BOM"))
            If Me.mbrOkCancel = MsgBoxResult.Ok Then
                .刪去產品成分(iProductID, EagleClass.ePOP.ALL)
                If .pbSuccess Then batReload_grdProductContentByProduct()
                bDataChanged = False

                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region
#Region " Transfer Code "
    ''' <summary>
    ''' Copies the selected product into the form fields and decides two flags. bProductIsMaterial
    ''' is True when clsEagle.取產品材料證 returns a value above 0. bMaterialProductSame is True when the
    ''' product and the selected material share an item ID, e.g. both 12; the quantity is then set
    ''' to 1 in the quantity format and made read-only.
    ''' </summary>
    Private Sub sbrToText_ProductGrid()
        bToTextSub = True
        With grdProduct
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Product: ") & .psItemNameNo
            iProductID = .piProductID
            iProductItemID = .piItemID

            If clsEagle.取產品材料證(iProductID, mdiBusinessSuite2.ORGANIZATION_ID) > 0 Then
                bProductIsMaterial = True
            Else
                bProductIsMaterial = False
            End If

            If iProductItemID = iMaterialItemID Then
                bMaterialProductSame = True
                numMaterialVolume.Text = Format(1, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                numMaterialVolume.ReadOnly = True
            Else
                bMaterialProductSame = False
                numMaterialVolume.ReadOnly = False
            End If

            infItemFeature.Text = clsEagle.譯句子("Product Feature")
            txtItemFeature.Text = .ptItemFeature
            infItemSpecification.Text = clsEagle.譯句子("Product Specification")
            txtItemSpecification.Text = .ptItemSpecification

            If .VisibleRowCount > 0 Then
                ' The content grid caption changes with the product; sbrToText_ProductContentGrid
                ' replaces it when a content row is loaded.
                grdProductContent.CaptionText = " 1 " & .psUnitSign & " of " & .psItemNameNo & " contain"
            Else
                grdProductContent.CaptionText = clsEagle.譯句子("Product BOM")
            End If
        End With
        ' Text written above came from code, so the form is marked unchanged again before
        ' bToTextSub is released.
        bDataChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Copies the selected material into the form, sets the same-item check as
    ''' sbrToText_ProductGrid does, and then calls sbrReadDataSet_ProductContentGrid. That call sets
    ''' iProductContentID to the matching link or 0, which decides between Add and Correct or
    ''' Delete.
    ''' </summary>
    Private Sub sbrToText_MaterialGrid()
        bToTextSub = True
        With grdMaterial
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Material: ") & .psItemNameNo
            iMaterialID = .piMaterialID
            iMaterialItemID = .piItemID

            If iProductItemID = iMaterialItemID Then
                bMaterialProductSame = True
                numMaterialVolume.Text = Format(1, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
                numMaterialVolume.ReadOnly = True
            Else
                bMaterialProductSame = False
                numMaterialVolume.ReadOnly = False
            End If

            infItemFeature.Text = clsEagle.譯句子("Material Feature")
            txtItemFeature.Text = .ptItemFeature
            infItemSpecification.Text = clsEagle.譯句子("Material Specification")
            txtItemSpecification.Text = .ptItemSpecification

            sbrReadDataSet_ProductContentGrid()

            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material: ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Loads every ID from the selected content row, including product and material, and shows its
    ''' quantity. bMaterialInContent becomes True whenever the grid shows rows, so Add stays
    ''' disabled while a content row is selected.
    ''' </summary>
    Private Sub sbrToText_ProductContentGrid()
        bToTextSub = True
        With grdProductContent
            .TransferToVariable()
            grdProductContent.CaptionText = "1 " & .psPrdUnitSign & clsEagle.譯句子(" of Product ") & .psProductNameNo & clsEagle.譯句子(" contain Material:-")

            iProductContentID = .piProductContentID
            iProductID = .piProductID
            iProductItemID = .piProductItemID
            iMaterialID = .piMaterialID
            iMaterialItemID = .piMaterialItemID

            bMaterialInContent = False
            If .VisibleRowCount > 0 Then bMaterialInContent = True
            numMaterialVolume.Text = Format(.pdMaterialVolume, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)

            infItemFeature.Text = clsEagle.譯句子("Material Feature")
            txtItemFeature.Text = .ptMaterialFeature
            infItemSpecification.Text = clsEagle.譯句子("Material Specification")
            txtItemSpecification.Text = .ptMaterialSpecification

            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Selected Material: ") & .psMaterialNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Material Unit: ") & .psMatUnitSign
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Scans the content table for a row whose MaterialID equals iMaterialID. For material 5 with
    ''' rows for materials 3 and 5, it sets bMaterialInContent and the row's ProductContentID; with
    ''' no match the ID stays 0. If several rows match, the last one wins. Before Load ends, or with
    ''' no rows, the flag is still cleared but iProductContentID keeps its old value.
    ''' </summary>
    Private Sub sbrReadDataSet_ProductContentGrid()
        bMaterialInContent = False
        If bNotInitialize And Me.grdProductContent.RowCount > 0 Then
            iProductContentID = 0
            For Each rwProductContent In grdProductContent.DataSet.Tables("dtProduct_Content_Material").Rows
                If iMaterialID = CInt(rwProductContent.Item("MaterialID")) Then
                    bMaterialInContent = True
                    iProductContentID = CInt(rwProductContent.Item("ProductContentID"))
                End If
            Next rwProductContent
        End If
    End Sub
#End Region
#Region " Data Guard "

    ''' <summary>
    ''' True when no product or no material is selected, or when the quantity box reports an error.
    ''' All four buttons then stay disabled.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If iProductID <= 0 Or iMaterialID <= 0 Or _
        numMaterialVolume.IsError Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Runs only after Load and outside code-driven text updates. With a link present, Add is off,
    ''' Correct is on unless the product and material are the same item, Delete is on, and Delete
    ''' All needs more than one row. Without a link, a product that is also a material can be added
    ''' only to its own item; any other product can be added to freely.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then

            If fxDataError() Then
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
                btnDeleteAll.Enabled = False
            Else
                If bMaterialInContent Or iProductContentID > 0 Then
                    btnAdd.Enabled = False
                    If bMaterialProductSame Then
                        btnCorrect.Enabled = False
                    Else
                        btnCorrect.Enabled = True
                    End If
                    btnDelete.Enabled = True
                    If Me.grdProductContent.VisibleRowCount > 1 Then
                        btnDeleteAll.Enabled = True
                    Else
                        btnDeleteAll.Enabled = False
                    End If
                Else
                    If bProductIsMaterial Then
                        If bMaterialProductSame Then
                            btnAdd.Enabled = True
                        Else
                            btnAdd.Enabled = False
                        End If
                    Else
                        btnAdd.Enabled = True
                    End If

                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                    btnDeleteAll.Enabled = False
                End If
            End If
        End If
    End Sub

#End Region

End Class
