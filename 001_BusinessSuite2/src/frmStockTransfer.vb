''' <summary>
''' Moves stock quantities between a material warehouse grid and a product store grid. A material
''' row is tied to one product and a product row to one material, so each transfer is a decrease on
''' one side and a matching increase on the other. Grid clicks, filter changes and quantity edits
''' all end in the same sequence: copy the selected row into the panel (sbrToText_*), then re-enable
''' buttons (sbrDataGuard), then refresh the caption (sbrVariable). Several shared flags control
''' this. bNotInitialize stays False until Load has finished, and bToTextSub silences change
''' handlers while the panels are filled by code. bCellChange stops one click from refreshing twice,
''' and bDataChanged triggers the unsaved-change prompt when the form closes.
''' </summary>
Public Class frmStockTransfer

#Region "Declare Class Level Variable"

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Set from the selected warehouse row: iMaterialID is the transfer source and iToProductID is
    ''' the linked product that receives it. The two product-side IDs mirror this for the reverse
    ''' direction.
    ''' </summary>
    Private iMaterialID As Integer
    Private iToMaterialID As Integer
    Private iProductID As Integer
    Private iToProductID As Integer
    Private bDateMustSequent As Boolean
    ''' <summary>
    ''' True means setup is finished; every event handler checks it so that events raised while the
    ''' form is being built do nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged so that the MouseUp that follows on the same click skips
    ''' a second refresh.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True only while sbrToText_* are writing to controls, so their TextChanged handlers do not
    ''' mark the form dirty.
    ''' </summary>
    Private bToTextSub As Boolean
    Private bDataChanged As Boolean 'detect any data had been change?

    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    Private ctlForm As Control
    Private ctlContainer As Control

    Private MDI As New mdiBusinessSuite2

#End Region

#Region "Form Function"
    ''' <summary>
    ''' Only when mdiBusinessSuite2.DESIGN is set, writes the four current IDs into the title bar,
    ''' for example "Mat:5  ToPrd:9  Prd:3   ToMat:7".
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Mat:" & iMaterialID & "  ToPrd:" & iToProductID & "  Prd:" & iProductID & _
                      "   ToMat:" & iToMaterialID
        End If
    End Sub

    ''' <summary>
    ''' Copies the shared connection settings into both helper objects. It must run before
    ''' sbrControlSetting, which uses clsMDI's help-tip dataset to look up tooltip text.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' Reads an organization option into bDateMustSequent; nothing else in this form reads
            ' the field.
            bDateMustSequent = .取選擇值("chkInventoryDateMustSequent", mdiBusinessSuite2.ORGANIZATION_ID)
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
    ''' Sets the organization and item-group filters on both category combos and loads their data.
    ''' The two grids are only configured here; their data is loaded in the Load handler.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With grdWarehouseStock
            .ShowColumn = WarehouseStockGrid.eGridStyle.MaterialStock_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByIsProduct = True
            .ShowColumn = WarehouseStockGrid.eGridStyle.MaterialStock_Auto
        End With

        With grdProductStoreStock
            .ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByIsMaterial = True
            .ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        'Set ToolTip for Every Control in Form
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recursive walk. Each control gets a tooltip, which is help text looked up by form name and
    ''' control name and passed through 譯句子. The walk descends only into controls whose type appears
    ''' in clsMDI.ContainerType, so controls nested inside any other type get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        'Set ToolTip for Every Control in the control group
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The order matters. Options are set first, then configuration, tooltips and translation. The
    ''' grids are loaded next, and only then is bNotInitialize set, so the panel fill and button
    ''' guard run against loaded data. bDataChanged is cleared after the panels are filled so the
    ''' form opens clean.
    ''' </summary>
    Private Sub frmStockTransfer_Load(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()

        'Set ToolTip
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        With grdWarehouseStock
            .LoadWarehouseStock()
            .ViewByDisconMaterial = WarehouseStockGrid.eBoolean.No
        End With

        With grdProductStoreStock
            .LoadProductStoreStock()
            .ViewByDisconProduct = ProductStoreStockGrid.eBoolean.No
        End With

        bNotInitialize = True
        ' The product panel is filled last, so its wording is what both note boxes show when the
        ' form opens.
        sbrToText_MaterialGrid()
        sbrToText_ProductGrid()
        bDataChanged = False
        sbrDataGuard()

        sbrVariable()
    End Sub

    ''' <summary>
    ''' With unsaved edits, answering No cancels the close. Any other path removes the form's name
    ''' from the shared open-form list so the form can be opened again.
    ''' </summary>
    Private Sub frmStockTransfer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
                              MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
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

#Region "Grid"
    Private Sub grdWarehouseStock_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles grdWarehouseStock.CurrentCellChanged
        'Actions::Personal Function
        '1. Set the Warehouse infomation to Material Transfer Panel;
        '2. Check Whether the "Transfer" buttons should be enable.
        If grdWarehouseStock.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_MaterialGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' When MouseUp follows a real cell change, the refresh has already been done, so this handler
    ''' only clears bCellChange. A click on the same cell or outside the data area changes no cell,
    ''' so the refresh happens here instead.
    ''' </summary>
    Private Sub grdWarehouseStock_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles grdWarehouseStock.MouseUp
        'Actions
        '1. To Determin the MOUSE UP are occured on "Data Area" or "Non-Data Area".
        '   When MOUSE UP on "Non-Data Area", the Enable Property not change because
        '   the Current Cell is not change.
        '2. Set the Warehouse infomation to Material Transfer Panel;
        '3. Check Whether the "Transfer" buttons should be enable.
        If Not bCellChange Then
            sbrToText_MaterialGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdProductStoreStock_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles grdProductStoreStock.CurrentCellChanged
        'Actions::Personal Function
        '1. Set the Product Store infomation to Product Transfer Panel;
        '2. Check Whether the "Transfer" buttons should be enable.
        If grdProductStoreStock.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ProductGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdProductStore_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles grdProductStoreStock.MouseUp
        'Actions
        '1. To Determin the MOUSE UP are occured on "Data Area" or "Non-Data Area".
        '   When MOUSE UP on "Non-Data Area", the Enable Property not change because
        '   the Current Cell is not change.
        '2. Set the Product Store infomation to Product Transfer Panel;
        '3. Check Whether the "Transfer" buttons should be enable.
        If Not bCellChange Then
            sbrToText_ProductGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clearing the flag when focus leaves a grid keeps a leftover True from suppressing the
    ''' refresh on the next click.
    ''' </summary>
    Private Sub grdWarehouseStore_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles grdWarehouseStock.Leave, grdProductStoreStock.Leave
        'Actions
        '1. Clear the Cell Change Information
        bCellChange = False
    End Sub
#End Region

#Region "Control Event"
    Private Sub fcbCategory_Material_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles fcbCategoryWithMaterial.SelectedIndexChanged
        ' The category and the current search text are both applied, so the two filters work
        ' together instead of one replacing the other.
        If fcbCategoryWithMaterial.NotSystemChange And bNotInitialize Then
            With grdWarehouseStock
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByMaterialNameNo = txtSearchMaterialNameNo.Text
            End With
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbCategory_Product_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles fcbCategoryWithProduct.SelectedIndexChanged
        If fcbCategoryWithProduct.NotSystemChange And bNotInitialize Then
            With grdProductStoreStock
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .ViewByProductNameNo = txtSearchProductNameNo.Text
            End With
            Call sbrToText_ProductGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' One checkbox controls discontinued items in both grids, so both panels are refilled.
    ''' </summary>
    Private Sub chkDiscontinued_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkDiscontinued.CheckedChanged
        If bNotInitialize Then
            If chkDiscontinued.Checked Then
                grdWarehouseStock.ViewByDisconMaterial = WarehouseStockGrid.eBoolean.Yes
                grdProductStoreStock.ViewByDisconProduct = ProductStoreStockGrid.eBoolean.Yes
            Else
                grdWarehouseStock.ViewByDisconMaterial = WarehouseStockGrid.eBoolean.No
                grdProductStoreStock.ViewByDisconProduct = ProductStoreStockGrid.eBoolean.No
            End If
            Call sbrToText_MaterialGrid()
            Call sbrToText_ProductGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler runs on TextChanged, so the filter is reapplied on every
    ''' keystroke, with the category always included.
    ''' </summary>
    Private Sub txtSearchMaterial_KeyUp(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtSearchMaterialNameNo.TextChanged
        If bNotInitialize Then
            With grdWarehouseStock
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByMaterialNameNo = txtSearchMaterialNameNo.Text
            End With
            Call sbrToText_MaterialGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub txtSearchProduct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtSearchProductNameNo.TextChanged
        If bNotInitialize Then
            With grdProductStoreStock
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .ViewByProductNameNo = txtSearchProductNameNo.Text
            End With
            Call sbrToText_ProductGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A quantity typed by the user marks the form dirty and re-runs the guard, so the transfer
    ''' button turns on or off as the value becomes valid or in error.
    ''' </summary>
    Private Sub numQuantityToTransfer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles numMaterialToTransfer.TextChanged, numProductToTransfer.TextChanged
        If bNotInitialize And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

    Private Sub numMaterialToTransfer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles numMaterialToTransfer.LostFocus
        'Actions
        '1. Reformat the numBox
        'Note
        '1. Reformat NumberBox at NumberChanged Event will case focused "Dead Loop"
        If numMaterialToTransfer.IsNumber Then
            ' Assigning Text here raises TextChanged again. With bToTextSub False, that marks the
            ' form dirty and re-runs sbrDataGuard.
            numMaterialToTransfer.Text = Format(CDec(numMaterialToTransfer.Text), _
                                                mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
        End If
    End Sub

    Private Sub numProductToTransfer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles numProductToTransfer.LostFocus
        'Actions
        '1. Reformat the numBox
        'Note
        '1. Reformat NumberBox at NumberChanged Event will case focused "Dead Loop"
        If numProductToTransfer.IsNumber Then
            numProductToTransfer.Text = Format(CDec(numProductToTransfer.Text), _
                                                mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        End If
    End Sub

    ''' <summary>
    ''' Changes to the date, reference number and warehouse note mark the form dirty; text written
    ''' during panel fills is ignored through bToTextSub.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles dteTransferDate.ValueChanged, txtReferenceNo.TextChanged, txtWarehouseNote.TextChanged
        If bNotInitialize And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Menu Event"
    ''' <summary>
    ''' Applies a label change made in the dialog only when it returns non-empty text. Translate is
    ''' then reassigned from the shared dataset so later translated text reflects the change. On a
    ''' reverse change, the grid columns are reset and the whole form is translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChange As New frmChangeLabel
        With frmChange
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdWarehouseStock.ShowColumn = WarehouseStockGrid.eGridStyle.MaterialStock_Auto
                    grdProductStoreStock.ShowColumn = ProductStoreStockGrid.eGridStyle.ProductStock_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The help name panel shows the selected material when there is one, and otherwise the
    ''' selected product.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                If grdWarehouseStock.psMaterialNameNo = "" Then
                    .Text = grdProductStoreStock.psProductNameNo
                Else
                    .Text = grdWarehouseStock.psMaterialNameNo
                End If
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Two postings. The first posts the material side, and the second (the linked product side)
    ''' runs only if the first reports pbSuccess. The quantity goes in opposite amount positions in
    ''' the two calls, one for the source and one for the destination. If the first call fails,
    ''' nothing else happens: no reload and no flag change.
    ''' </summary>
    Private Sub btnTransferToProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnTransferToProduct.Click
        With clsEagle
            .增材料倉庫(iMaterialID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                       dteTransferDate.Value.Date, 0, CDec(numMaterialToTransfer.Text), _
                       txtReferenceNo.Text, txtWarehouseNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                .增產品貨倉(iToProductID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                           dteTransferDate.Value.Date, CDec(numMaterialToTransfer.Text), 0, _
                           txtReferenceNo.Text, txtProductStoreNote.Text, EagleClass.ePOP.ALL)
                ' The result of the second posting is kept. If it fails, the user is warned but
                ' the grids still reload, and bDataChanged stays True so closing still asks for
                ' confirmation.
                Dim bPosted As Boolean = .pbSuccess
                If Not bPosted Then MsgBox(.譯句子("The second part of the transfer was not posted. Please check both stocks."), _
                                           MsgBoxStyle.Exclamation, .譯句子("Transfer " & Me.Text))
                With grdWarehouseStock
                    ' Reloading replaces the grid's view, so the category and discontinued filters
                    ' are applied again afterwards.
                    .LoadWarehouseStock()
                    .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                    If chkDiscontinued.Checked Then
                        .ViewByDisconMaterial = WarehouseStockGrid.eBoolean.Yes
                    Else
                        .ViewByDisconMaterial = WarehouseStockGrid.eBoolean.No
                    End If
                    ' The grid's RowIndex and RowCount − 1 are passed to 修超出為正整數 and the result
                    ' becomes the current row. This runs only when at least one row is visible.
                    If .VisibleRowCount > 0 Then _
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, (.RowCount - 1))
                End With
                Call sbrToText_MaterialGrid()
                With grdProductStoreStock
                    .LoadProductStoreStock()
                    .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                    If chkDiscontinued.Checked Then
                        .ViewByDisconProduct = ProductStoreStockGrid.eBoolean.Yes
                    Else
                        .ViewByDisconProduct = ProductStoreStockGrid.eBoolean.No
                    End If
                    If .VisibleRowCount > 0 Then _
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, (.RowCount - 1))
                End With
                Call sbrToText_ProductGrid()
                bDataChanged = Not bPosted
                Call sbrDataGuard()
                Call sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Mirror of btnTransferToProduct_Click. It takes from the selected product and adds to its
    ''' linked material (iToMaterialID), using the product quantity box for both postings.
    ''' </summary>
    Private Sub btnTransferToMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnTransferToMaterial.Click
        With clsEagle
            .增產品貨倉(iProductID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                       dteTransferDate.Value.Date, 0, CDec(numProductToTransfer.Text), _
                           txtReferenceNo.Text, txtProductStoreNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                .增材料倉庫(iToMaterialID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                       dteTransferDate.Value.Date, CDec(numProductToTransfer.Text), 0, _
                           txtReferenceNo.Text, txtWarehouseNote.Text, EagleClass.ePOP.ALL)
                Dim bPosted As Boolean = .pbSuccess
                If Not bPosted Then MsgBox(.譯句子("The second part of the transfer was not posted. Please check both stocks."), _
                                           MsgBoxStyle.Exclamation, .譯句子("Transfer " & Me.Text))
                With grdWarehouseStock
                    .LoadWarehouseStock()
                    .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                    If chkDiscontinued.Checked Then
                        .ViewByDisconMaterial = WarehouseStockGrid.eBoolean.Yes
                    Else
                        .ViewByDisconMaterial = WarehouseStockGrid.eBoolean.No
                    End If
                    If .VisibleRowCount > 0 Then _
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, (.RowCount - 1))
                End With
                Call sbrToText_MaterialGrid()
                With grdProductStoreStock
                    .LoadProductStoreStock()
                    .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                    If chkDiscontinued.Checked Then
                        .ViewByDisconProduct = ProductStoreStockGrid.eBoolean.Yes
                    Else
                        .ViewByDisconProduct = ProductStoreStockGrid.eBoolean.No
                    End If
                    If .VisibleRowCount > 0 Then _
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, (.RowCount - 1))
                End With
                Call sbrToText_ProductGrid()
                bDataChanged = Not bPosted
                Call sbrDataGuard()
                Call sbrVariable()
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        'Actions
        '1. close the form
        Me.Close()
    End Sub
#End Region

#Region "Data Function"
    ''' <summary>
    ''' Reads the selected warehouse row into its public fields (TransferToVariable) and then into
    ''' the material panel. It also resets both note boxes to warehouse-to-store wording, so
    ''' whichever panel was filled last decides the notes that either transfer posts.
    ''' </summary>
    Private Sub sbrToText_MaterialGrid()
        'Actions
        '1. Set the Warehouse infomation to Material Transfer Panel
        bToTextSub = True

        With grdWarehouseStock
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Material: ") & .psMaterialNameNo

            iMaterialID = .piMaterialID
            iToProductID = .piProductID

            txtMaterialNameNo.Text = .psMaterialNameNo
            infMaterialUnitSign.Text = .psUnitSign

            ' With zero stock the quantity box becomes read-only with a maximum of 0. Otherwise
            ' the stock is the maximum; for example, 12.5 in stock gives NumberMax 12.5, and the
            ' box limits how much can be moved.
            If .pdMaterialStock = 0 Then
                numMaterialToTransfer.ReadOnly = True
                numMaterialToTransfer.NumberMax = 0
                numMaterialToTransfer.Digit = 0
            Else
                numMaterialToTransfer.ReadOnly = False
                numMaterialToTransfer.NumberMax = .pdMaterialStock
                numMaterialToTransfer.Digit = Format(.pdMaterialStock, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY)
            End If

            txtWarehouseNote.Text = clsEagle.譯句子("Transfer to Product Store.")
            txtProductStoreNote.Text = clsEagle.譯句子("Transfer from Warehouse.")
        End With
        ' Picking another row keeps any pending edit flag, because typed quantities and the other
        ' panel's entry are still there.
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Product-side counterpart of sbrToText_MaterialGrid. It sets iProductID and iToMaterialID
    ''' from the selected store row and rewrites both notes in store-to-warehouse wording.
    ''' </summary>
    Private Sub sbrToText_ProductGrid()
        'Actions
        '1. Set the Product Store infomation to Product Transfer Panel
        bToTextSub = True

        With grdProductStoreStock
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Product: ") & .psProductNameNo

            iProductID = .piProductID
            iToMaterialID = .piMaterialID

            txtProductNameNo.Text = .psProductNameNo
            infProductUnitSign.Text = .psUnitSign

            If .pdProductStock = 0 Then
                numProductToTransfer.ReadOnly = True
                numProductToTransfer.NumberMax = 0
                numProductToTransfer.Digit = 0
            Else
                numProductToTransfer.ReadOnly = False
                numProductToTransfer.NumberMax = .pdProductStock
                numProductToTransfer.Digit = Format(.pdProductStock, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            End If

            txtWarehouseNote.Text = clsEagle.譯句子("Transfer from Product Store.")
            txtProductStoreNote.Text = clsEagle.譯句子("Transfer to Warehouse.")
        End With
        ' Cleared last, so a TextChanged raised by any assignment above does not mark the form
        ' dirty.
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Does nothing while panels are being filled or before setup ends. Each button needs an
    ''' error-free quantity box and a linked target ID above zero. For example, a material with
    ''' iToProductID 0 leaves Transfer to Product disabled whatever the quantity.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And bNotInitialize Then
            If numMaterialToTransfer.IsError Or iToProductID <= 0 Then
                btnTransferToProduct.Enabled = False
            Else
                btnTransferToProduct.Enabled = True
            End If
            If numProductToTransfer.IsError Or iToMaterialID <= 0 Then
                btnTransferToMaterial.Enabled = False
            Else
                btnTransferToMaterial.Enabled = True
            End If
        End If
    End Sub
#End Region

End Class
