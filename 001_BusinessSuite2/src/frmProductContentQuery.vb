' Shows product content (BOM) rows for a chosen product or material. Selecting a row in grdProduct
' filters grdProductContent by that product. Selecting a row in grdMaterial switches it to the
' product-with-material view, filtered by that material. Category combos, name/number search boxes
' and the discontinued checkbox narrow the two item grids, and each change rebuilds the
' content-grid filter from the current IDs and reloads it. Each path copies a grid's current row
' into iProductID or iMaterialID and into one shared detail panel, so the panel shows whichever
' grid was read last. The flags bNotInitialize, bCellChange and bReset stop events raised during
' loading, clicking and resetting from reloading twice.
Imports System.ComponentModel

Public Class frmProductContentQuery

#Region "1. Variable Declaration"

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Current selection, filled only by the sbrToText_* routines. iMaterialID is written by both
    ''' the material grid and the content grid, so it holds whichever of the two was transferred
    ''' last.
    ''' </summary>
    Private iProductID, iMaterialID As Integer
    ''' <summary>
    ''' Read once in Load and put in front of every average-cost caption.
    ''' </summary>
    Private sLocalCurrency As String

    ''' <summary>
    ''' Stays False until Load has finished its first loads. The grid, combo and search-box handlers
    ''' test it, so events raised while the form is being filled do not start extra reloads.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' bCellChange is set by a CurrentCellChanged handler and cleared by the next MouseUp or Leave,
    ''' so a click that moves the cell reloads once, not twice. bReset is True only while
    ''' btnReset_Click runs.
    ''' </summary>
    Private bCellChange, bReset As Boolean
    Private mbrOkCancel As MsgBoxResult

    ''' <summary>
    ''' Shared loop variables for sbrControlSetting and sbrScanControl.
    ''' </summary>
    Private ctlForm, ctlContainer As Control

    Private MDI As New mdiBusinessSuite2

#End Region

#Region "2. Basic Function"

    ''' <summary>
    ''' Only when the design flag is on, shows the current product ID, material ID and the clsEagle
    ''' read flag in the title bar. Each handler calls it last, so it reflects the final state.
    ''' </summary>
    Private Sub sbrVariable()

        If mdiBusinessSuite2.DESIGN Then

            Me.Text = "PrdID:" & iProductID & _
                        "  MatID:" & iMaterialID & _
                        "  Content DataRead: " & clsEagle.pbDataRead.ToString

        End If

    End Sub

    ''' <summary>
    ''' Copies connection settings and the shared translate and help-tip datasets from
    ''' mdiBusinessSuite2 into both helper objects. Load calls it first, before any help text,
    ''' currency or cost is read through them.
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
    ''' Sets filters and captions on the two category combos and the three grids before any grid is
    ''' loaded. Only the combos load their data here. The grids are loaded later in Load, after this
    ''' configuration is in place.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        ' Discontinued items are hidden at start. The checkbox handler changes this and reloads
        ' the grid.
        With grdProduct
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
            .FindByDisconProduct = ProductGrid.eBoolean.No
            .CaptionText = clsEagle.譯句子("Product: ")
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
        End With
        With grdMaterial
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
            .FindByDisconMaterial = MaterialGrid.eBoolean.No
            .CaptionText = clsEagle.譯句子("Material: ")
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
        End With
        With grdProductContent
            .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
            .FindByProductContentID = -3
            .CaptionText = clsEagle.譯句子("Product BOM: ")
            .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
        End With

    End Sub

    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Gives every control a tooltip looked up by form name and control name. It recurses only into
    ''' controls whose exact type appears in clsMDI.ContainerType, so controls inside other kinds of
    ''' parent get no tooltip. Nested calls overwrite ctlContainer, but each loop takes its next
    ''' item from its own enumerator, so the scan still covers every child.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub

#End Region

#Region "3. Control Action-Form"

    ''' <summary>
    ''' The order matters here. Options must come before config, and config before the loads. The
    ''' product grid must be transferred so that iProductID is set before the content filter and the
    ''' cost caption use it. bNotInitialize is switched on only after all loads, so the
    ''' CurrentCellChanged events they raise are ignored.
    ''' </summary>
    Private Sub frmProductContentQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()                                                    'Apply Option
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)    'Translate Form Language

        ' Takes the key string of currency row 0 as the local currency label.
        sLocalCurrency = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, 0, EagleClass.eGetString.KEY)

        grdProduct.LoadProduct()
        grdMaterial.LoadMaterial()
        ' The material transfer runs after the product transfer and overwrites the detail panel,
        ' and the content-grid transfer below overwrites it again. After Load the panel therefore
        ' shows the content grid's current row.
        sbrToText_ProductGrid()
        sbrToText_MaterialGrid()

        With grdProductContent
            ' With no product selected (ID 0 or less), -1 is passed in place of the ID.
            If iProductID > 0 Then
                .FindByProductID = iProductID
            Else
                .FindByProductID = -1
            End If

            .FindByMaterialID = 0
            .LoadProductContent()
        End With

        bNotInitialize = True

        sbrToText_ProductContentGrid()
        ' The cost is computed for iProductID with 0 as the second argument and formatted with the
        ' shared currency format, for example the local currency label followed by the formatted
        ' amount.
        grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalCurrency & clsEagle.算今日產品成本(iProductID, 0, mdiBusinessSuite2.ORGANIZATION_ID).ToString(mdiBusinessSuite2.FORMAT_CURRENCY)
        sbrDataGuard()
        sbrVariable()

    End Sub

    ''' <summary>
    ''' The shared open-form list is keyed by form name, so the name is removed here whether the
    ''' form closes through btnExit or otherwise.
    ''' </summary>
    Private Sub frmProductContentQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

#End Region

#Region "4. Control Action-Product Grid"

    ''' <summary>
    ''' Reacts to keyboard or mouse moves to another product row, but only once the grid has
    ''' finished loading and the form is initialized. Setting bCellChange tells the MouseUp that
    ''' follows the same click to skip its own reload.
    ''' </summary>
    Private Sub grdProduct_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.CurrentCellChanged

        If grdProduct.NotLoadDataSet = True And bNotInitialize Then

            bCellChange = True

            sbrToText_ProductGrid()
            grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalCurrency & clsEagle.算今日產品成本(iProductID, 0, mdiBusinessSuite2.ORGANIZATION_ID).ToString(mdiBusinessSuite2.FORMAT_CURRENCY)
            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                ' Unlike the MouseUp path, this passes iProductID as it is, with no -1 fallback.
                .FindByProductID = iProductID
                .FindByMaterialID = 0
                .LoadProductContent()
            End With

            sbrDataGuard()

            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Handles a click that raises no CurrentCellChanged, such as clicking the row that is already
    ''' current. If CurrentCellChanged already reloaded for this click, it only clears the flag.
    ''' </summary>
    Private Sub grdProduct_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProduct.MouseUp

        If bCellChange = False Then

            sbrToText_ProductGrid()
            grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalCurrency & clsEagle.算今日產品成本(iProductID, 0, mdiBusinessSuite2.ORGANIZATION_ID).ToString(mdiBusinessSuite2.FORMAT_CURRENCY)
            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                If iProductID > 0 Then
                    .FindByProductID = iProductID
                Else
                    .FindByProductID = -1
                End If
                .FindByMaterialID = 0
                .LoadProductContent()
            End With

            sbrDataGuard()

            sbrVariable()

        End If

        ' Cleared on every MouseUp so the next click is judged afresh.
        bCellChange = False

    End Sub

    ''' <summary>
    ''' The material mirror of the product handler. It switches the content grid to the
    ''' product-with-material view, with the product filter 0 and the material filter set to the
    ''' chosen ID.
    ''' </summary>
    Private Sub grdMaterial_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterial.CurrentCellChanged

        If grdMaterial.NotLoadDataSet = True And bNotInitialize Then

            bCellChange = True

            sbrToText_MaterialGrid()
            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductWithMaterial_Auto
                .FindByProductID = 0
                .FindByMaterialID = iMaterialID
                .LoadProductContent()
            End With

            sbrDataGuard()

            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Same click logic as grdProduct_MouseUp. An unset material ID (0 or less) becomes -1 in the
    ''' filter.
    ''' </summary>
    Private Sub grdMaterial_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterial.MouseUp

        If bCellChange = False Then

            sbrToText_MaterialGrid()
            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductWithMaterial_Auto
                .FindByProductID = 0
                If iMaterialID > 0 Then
                    .FindByMaterialID = iMaterialID
                Else
                    .FindByMaterialID = -1
                End If
                .LoadProductContent()
            End With

            sbrDataGuard()

            sbrVariable()

        End If

        bCellChange = False

    End Sub

#End Region

#Region "5. Control Action-Product Content Grid"

    ''' <summary>
    ''' Only refreshes the detail panel and iMaterialID from the content row. The other grids are
    ''' not reloaded.
    ''' </summary>
    Private Sub grdProductContent_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductContent.CurrentCellChanged

        If grdProductContent.NotLoadDataSet = True And bNotInitialize Then

            bCellChange = True

            sbrToText_ProductContentGrid()

            sbrDataGuard()

            sbrVariable()

        End If

    End Sub

    Private Sub grdProductContent_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductContent.MouseUp

        If bCellChange = False Then

            sbrToText_ProductContentGrid()

            sbrDataGuard()

            sbrVariable()

        End If

        bCellChange = False

    End Sub

    ''' <summary>
    ''' Leaving any grid clears bCellChange. Without this, a flag left by a keyboard move could make
    ''' the next MouseUp in another grid skip its reload.
    ''' </summary>
    Private Sub grdProductMaterialContent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                grdProduct.Leave, grdProductContent.Leave, grdMaterial.Leave

        bCellChange = False   'In cases where other data, Form is change without moving CELL explicitly

    End Sub

#End Region

#Region "6. Control Action-Field Combo Box"

    ''' <summary>
    ''' Runs only for a numeric selection, after the combo has loaded, once the form is initialized
    ''' and not during a reset. The new category and the current search text are both applied, so
    ''' the two filters combine. The product row is then re-read before the content grid is rebuilt.
    ''' </summary>
    Private Sub fcbCategory_Product_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged

        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet And bNotInitialize And Not bReset Then

            With grdProduct
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .ViewByItemNameNo = txtSearchProductNameNo.Text

                sbrToText_ProductGrid()

                .CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalCurrency & clsEagle.算今日產品成本(iProductID, 0, mdiBusinessSuite2.ORGANIZATION_ID).ToString(mdiBusinessSuite2.FORMAT_CURRENCY)
            End With

            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                If iProductID > 0 Then
                    .FindByProductID = iProductID
                Else
                    .FindByProductID = -1
                End If
                .FindByMaterialID = 0
                .LoadProductContent()
            End With

            sbrToText_ProductContentGrid()
            
            sbrDataGuard()

            sbrVariable()

        End If
        
    End Sub

    ''' <summary>
    ''' Material mirror of the category handler. It filters grdMaterial and then shows products
    ''' containing the selected material, or -1 when no material is selected.
    ''' </summary>
    Private Sub fcbCategory_Material_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged

        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet And bNotInitialize And Not bReset Then

            With grdMaterial
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByItemNameNo = txtSearchMaterialNameNo.Text

                sbrToText_MaterialGrid()
            End With

            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductWithMaterial_Auto
                .FindByProductID = 0
                If iMaterialID > 0 Then
                    .FindByMaterialID = iMaterialID
                Else
                    .FindByMaterialID = -1
                End If
                .LoadProductContent()
            End With

            sbrToText_ProductContentGrid()

            sbrDataGuard()

            sbrVariable()

        End If

    End Sub

#End Region

#Region "7. Control Action-Textbox"

    ''' <summary>
    ''' Each keystroke reapplies the category and name/number filters to grdProduct through the
    ''' reload helper, then rebuilds the content grid for whatever product is now current.
    ''' </summary>
    Private Sub txtSearchProductNameNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchProductNameNo.TextChanged

        If bNotInitialize And Not bReset Then

            batReload_grdProduct_ViewCategoryNameNo()
            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                If iProductID > 0 Then
                    .FindByProductID = iProductID
                Else
                    .FindByProductID = -1
                End If

                .FindByMaterialID = 0
                .LoadProductContent()
            End With

            sbrToText_ProductContentGrid()

            sbrDataGuard()

            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Material mirror of the product search box. It switches the content grid to the
    ''' product-with-material view.
    ''' </summary>
    Private Sub txtSearchMaterialNameNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged

        If bNotInitialize And Not bReset Then

            batReload_grdMaterial_ViewCategoryNameNo()
            With grdProductContent
                .ShowColumn = ProductContentGrid.eGridStyle.ProductWithMaterial_Auto
                .FindByProductID = 0
                If iMaterialID > 0 Then
                    .FindByMaterialID = iMaterialID
                Else
                    .FindByMaterialID = -1
                End If

                .LoadProductContent()
            End With

            sbrToText_ProductContentGrid()

            sbrDataGuard()

            sbrVariable()

        End If

    End Sub

#End Region

#Region "8. Control Action-Check Box"

    ''' <summary>
    ''' Reloads both item grids with the discontinued filter switched on or off. It then reapplies
    ''' the category and search filters, because the reload could leave the view unfiltered.
    ''' Afterwards the content grid always returns to the product view, even if a material was being
    ''' viewed. This handler does not test bNotInitialize.
    ''' </summary>
    Private Sub chkIncludeDisconProductMaterial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDiscontinuedProductMaterial.CheckedChanged

        If chkShowDiscontinuedProductMaterial.Checked = True Then
            With grdProduct
                .FindByDisconProduct = ProductGrid.eBoolean.Yes
                .LoadProduct()
            End With
            With grdMaterial
                .FindByDisconMaterial = MaterialGrid.eBoolean.Yes
                .LoadMaterial()
            End With
        Else
            With grdProduct
                .FindByDisconProduct = ProductGrid.eBoolean.No
                .LoadProduct()
            End With
            With grdMaterial
                .FindByDisconMaterial = MaterialGrid.eBoolean.No
                .LoadMaterial()
            End With
        End If

        batReload_grdProduct_ViewCategoryNameNo()
        batReload_grdMaterial_ViewCategoryNameNo()
        With grdProductContent
            .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
            ' Here only 0 is mapped to -1. Negative IDs pass through unchanged, unlike the checks
            ' for values greater than 0 elsewhere.
            If iProductID = 0 Then
                .FindByProductID = -1
            Else
                .FindByProductID = iProductID
            End If

            .FindByMaterialID = 0
            .LoadProductContent()
        End With

        sbrToText_ProductContentGrid()

    End Sub

#End Region

#Region "9. Control Action-Context Menu"


    ''' <summary>
    ''' Opens the label editor modally on this form. An empty rsNewText leaves everything unchanged.
    ''' After a change, clsEagle takes the shared translate dataset again, so later 譯句子 captions use
    ''' it. When rbReverse is set, each grid's ShowColumn is reassigned and the whole form is
    ''' retranslated. The dialog is disposed explicitly, because a form shown with ShowDialog is not
    ''' disposed when it closes.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If Not .rsNewText = "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    grdProduct.ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
                    grdMaterial.ShowColumn = MaterialGrid.eGridStyle.NameNo_Auto
                    grdProductContent.ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Loads help text for this form into clsEagle and shows it in a modal help dialog, which is
    ''' disposed afterwards.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelp As New frmHelp

        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With

            .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region

#Region "10. Control Button"

    ''' <summary>
    ''' Pushes the current category selection and search text into grdProduct's view. It then
    ''' re-reads the current row, so iProductID and the average-cost caption match the filtered
    ''' view.
    ''' </summary>
    Private Sub batReload_grdProduct_ViewCategoryNameNo()
        With grdProduct
            .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
            .ViewByItemNameNo = txtSearchProductNameNo.Text

            sbrToText_ProductGrid()
            .CaptionText = clsEagle.譯句子("Average Product Cost: ") & sLocalCurrency & clsEagle.算今日產品成本(iProductID, 0, mdiBusinessSuite2.ORGANIZATION_ID).ToString(mdiBusinessSuite2.FORMAT_CURRENCY)

        End With
    End Sub

    ''' <summary>
    ''' Same as the product version for grdMaterial. There is no cost caption, and it refreshes
    ''' iMaterialID and the detail panel.
    ''' </summary>
    Private Sub batReload_grdMaterial_ViewCategoryNameNo()
        With grdMaterial
            .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
            .ViewByItemNameNo = txtSearchMaterialNameNo.Text

            sbrToText_MaterialGrid()
        End With
    End Sub

    ''' <summary>
    ''' While bReset is True, the events raised by setting the combos to 0 and clearing the search
    ''' boxes do nothing. Each grid's view is then reloaded once, explicitly, after its combo and
    ''' text are cleared. The content grid is left on the product view with filter -1 until the user
    ''' selects a row.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        bReset = True

        fcbCategoryWithProduct.SelectedValue = 0
        txtSearchProductNameNo.ResetText()
        batReload_grdProduct_ViewCategoryNameNo()
        fcbCategoryWithMaterial.SelectedValue = 0
        txtSearchMaterialNameNo.ResetText()
        batReload_grdMaterial_ViewCategoryNameNo()

        With grdProductContent
            .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
            .FindByProductID = -1
            .FindByMaterialID = 0
            .LoadProductContent()
        End With

        bReset = False

        sbrVariable()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "11. Transfer Grid to Class"

    ''' <summary>
    ''' Moves the current product row into the grid's own variables, then into iProductID and the
    ''' shared detail panel, with labels reading "Product".
    ''' </summary>
    Private Sub sbrToText_ProductGrid()
        With grdProduct
            .TransferToVariable()
            iProductID = .piProductID
            infItemFeature.Text = clsEagle.譯句子("Product Feature")
            txtItemFeature.Text = .ptItemFeature
            infItemSpecification.Text = clsEagle.譯句子("Product Specification")
            txtItemSpecification.Text = .ptItemSpecification
            pnlItemNameNo.Text = clsEagle.譯縮寫("Product: ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Product Unit: ") & .psUnitSign
        End With
    End Sub

    ''' <summary>
    ''' Same as sbrToText_ProductGrid for materials. It sets iMaterialID and relabels the shared
    ''' panel "Material".
    ''' </summary>
    Private Sub sbrToText_MaterialGrid()
        With grdMaterial
            .TransferToVariable()
            iMaterialID = .piMaterialID
            infItemFeature.Text = clsEagle.譯句子("Material Feature")
            txtItemFeature.Text = .ptItemFeature
            infItemSpecification.Text = clsEagle.譯句子("Material Specification")
            txtItemSpecification.Text = .ptItemSpecification
            pnlItemNameNo.Text = clsEagle.譯縮寫("Material: ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Material Unit: ") & .psUnitSign
        End With
    End Sub

    ''' <summary>
    ''' Always sets iMaterialID from the content row. The panel content depends on the grid style:
    ''' in ProductContent_Auto it shows the row's material fields, and in any other style its
    ''' product fields. iProductID is not changed here.
    ''' </summary>
    Private Sub sbrToText_ProductContentGrid()
        With grdProductContent
            .TransferToVariable()
            iMaterialID = .piMaterialID
            If .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto Then
                infItemFeature.Text = clsEagle.譯句子("Material Feature")
                txtItemFeature.Text = .ptMaterialFeature
                infItemSpecification.Text = clsEagle.譯句子("Material Specification")
                txtItemSpecification.Text = .ptMaterialSpecification
                pnlItemNameNo.Text = clsEagle.譯縮寫("Material: ") & .psMaterialNameNo
                pnlUnit.Text = clsEagle.譯縮寫("Material Unit: ") & .psMatUnitSign
            Else
                infItemFeature.Text = clsEagle.譯句子("Product Feature")
                txtItemFeature.Text = .ptProductFeature
                infItemSpecification.Text = clsEagle.譯句子("Product Specification")
                txtItemSpecification.Text = .ptProductSpecification
                pnlItemNameNo.Text = clsEagle.譯縮寫("Product: ") & .psProductNameNo
                pnlUnit.Text = clsEagle.譯縮寫("Product Unit: ") & .psPrdUnitSign
            End If

        End With
    End Sub

#End Region

#Region "12. Data Guard"

    Private Sub sbrDataGuard()

    End Sub

#End Region

End Class
