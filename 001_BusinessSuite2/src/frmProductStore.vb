Option Strict Off
Option Explicit On

Imports NebulaClassLibrary
Imports RalleTro

''' <summary>
''' Product Store: manual product stock in/out entries, the product twin of frmMaterialWarehouse.
''' Entries made by Delivery Order or Product Sale are shown but not corrected or deleted here.
''' </summary>
Public Class frmProductStore
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Data-access object for the store entries. sbrApplyOption must give it the server, database
    ''' and login before any call. Each add, correct or delete reports its outcome through
    ''' pbSuccess, and the saves below act only when that is True.
    ''' </summary>
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' Used here only to turn mdiBusinessSuite2.DATA_PERIOD into the first and last date of the
    ''' store grid's date filter.
    ''' </summary>
    Private clsNebula As New NebulaClass

    ''' <summary>
    ''' Receives the same connection settings plus the help-tip dataset. It supplies the tooltip
    ''' text, the container types to recurse into, and the form translation.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Product taken from the current grdProduct row by sbrToText_ProductGrid. A value of 0 or less
    ''' means no product: Add, Correct and Delete stay disabled, and Entry_Changed does not mark
    ''' edits.
    ''' </summary>
    Private iProductID As Integer

    ''' <summary>
    ''' 0 means the fields hold a new entry, as set by btnNext. A positive value is the
    ''' grdProductStore row loaded into the fields, and only then are Correct and Delete enabled.
    ''' </summary>
    Private iProductStoreID As Integer
    ''' <summary>
    ''' Set by user edits in Entry_Changed. Cleared whenever the fields are refilled, reset or
    ''' saved. Closing asks for confirmation only while it is True.
    ''' </summary>
    Private bDataChanged As Boolean

    ''' <summary>
    ''' Starts False and becomes True only at the end of Load. Until then, grid, filter and entry
    ''' events and sbrDataGuard do nothing, so loading the grids cannot trigger reloads.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Stops one click from being handled twice. CurrentCellChanged sets it, and the following
    ''' MouseUp skips its work and clears it. Clicking the cell that is already current raises only
    ''' MouseUp, which then does the work itself.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while code, not the user, writes into the entry controls. Entry_Changed ignores those
    ''' writes and sbrDataGuard leaves the buttons alone.
    ''' </summary>
    Private bToTextSub As Boolean

    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private ctlForm As System.Windows.Forms.Control
    Private ctlContainer As System.Windows.Forms.Control

    ''' <summary>
    ''' Acts only in DESIGN mode, putting the current category, product, entry, employee and
    ''' organization IDs in the title bar for inspection.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "Cat:" & CStr(fcbCategoryWithProduct.SelectedValue) & "  Pro:" & iProductID & "  PSID:" & iProductStoreID & "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID & "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Load runs this first, because the tooltip and translation calls that follow depend on these
    ''' settings.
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
    ''' Sets the fixed filters: the organization, tangible products only, and entries within the
    ''' data period. The per-product filter on grdProductStore is added later by
    ''' batReload_grdProductStoreByProduct_LastRow.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteProductStoreDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        ' Every product of the organization is listed, also one that has never been stocked.
        With grdProduct
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByIntangibleItem = ProductGrid.eBoolean.No
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
        End With

        With grdProductStore
            .ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto
            .SortBy = ProductStoreGrid.eSortOrder.ProductStoreDate
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' The grid shows only entries dated inside the configured data period, from its start
            ' date to its end date.
            .FindFromProductStoreDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillProductStoreDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Looks up help text by form name and control name, translates it and sets it as the tooltip.
    ''' It recurses only into controls whose type appears in clsMDI.ContainerType, so children of
    ''' any other control type get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub frmProductStore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' The steps are ordered: load the products, apply the view filters, take the current
        ' product into iProductID, then load that product's entries. bNotInitialize is still
        ' False, so the cell-change events raised by these loads are ignored.
        grdProduct.LoadProduct()
        batView_grdProduct_ByCategoryProductDiscon()
        sbrToText_ProductGrid()
        batReload_grdProductStoreByProduct_LastRow()
        ' From here on cell-change and combo events act, and sbrDataGuard works.
        bNotInitialize = True

        sbrToText_ProductStoreGrid()
        ' The form opens on a new entry, so Correct and Delete start disabled.
        btnNext.PerformClick()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Closing without unsaved edits, or with the user confirming the loss, removes the form's Name
    ''' from FORM_OPEN_ARRAYLIST. Answering No cancels the close and leaves the entry fields as they
    ''' are.
    ''' </summary>
    Private Sub frmProductStore_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Name)
        End If
    End Sub

    Private Sub grdProduct_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.CurrentCellChanged
        ' Ignored while the grid is filling its dataset (NotLoadDataSet False) and during Load.
        If grdProduct.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            batProductChanged()
        End If
    End Sub

    Private Sub grdProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProduct.MouseUp
        ' Handles a click on the already-current product row, which raises no CurrentCellChanged.
        If Not bCellChange Then batProductChanged()
        bCellChange = False
    End Sub

    Private Sub grdProductStore_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductStore.CurrentCellChanged
        If grdProductStore.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ProductStoreGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdProductStore_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductStore.MouseUp
        If Not bCellChange Then
            sbrToText_ProductStoreGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdProduct_ProductStore_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.Leave, grdProductStore.Leave
        ' Clears a flag left set when focus leaves before MouseUp, so the next click in either
        ' grid is not skipped.
        bCellChange = False
    End Sub

    Private Sub Filter_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged, chkDisconProduct.CheckedChanged, txtSearchProductNameNo.TextChanged
        If bNotInitialize Then
            ' Category changes act only when NotSystemChange is True. Checkbox and search-text
            ' changes always reapply the view and reselect the product.
            If sender Is fcbCategoryWithProduct AndAlso Not fcbCategoryWithProduct.NotSystemChange Then Exit Sub
            batView_grdProduct_ByCategoryProductDiscon()
            batProductChanged()
        End If
    End Sub

    Private Sub chkLockReferenceNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockReferenceNo.CheckedChanged
        ' While checked, the reference number survives btnNext and grid selection (see
        ' btnNext_Click and sbrToText_ProductStoreGrid), so several entries can share it.
        txtProductStoreReference.ReadOnly = chkLockReferenceNo.Checked
    End Sub

    Private Sub Entry_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles numProductIn.TextChanged, numProductOut.TextChanged, dteProductStoreDate.ValueChanged, txtProductStoreNote.TextChanged, txtProductStoreReference.TextChanged
        ' Marks edits only when they come from the user, after Load, with a product selected. The
        ' buttons are then re-evaluated.
        If bNotInitialize And Not bToTextSub And iProductID > 0 Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    Private Sub numProductInOut_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles numProductIn.Validated, numProductOut.Validated
        With CType(sender, NumberBox)
            ' Only valid numbers are reformatted. Invalid text stays as typed, so fxDataError
            ' keeps Add and Correct disabled.
            If .IsNumber Then .Text = Format(CDec(.Text), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        End With
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                ' The new label text goes through clsMDI, and clsEagle reloads the translation
                ' dataset. When rbReverse is set, the grid style is reassigned and the whole form
                ' is translated again.
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdProductStore.ShowColumn = ProductStoreGrid.eGridStyle.InOutRecord_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Name, Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .pnlName.Text = grdProduct.psItemNameNo
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batProductChanged()
        ' sbrToText_ProductGrid must run first to set iProductID, which the store reload filters
        ' on. The last entry is loaded into the fields, then btnNext resets them to a new entry,
        ' so the grid shows the last row while iProductStoreID ends at 0.
        sbrToText_ProductGrid()
        batReload_grdProductStoreByProduct_LastRow()
        sbrToText_ProductStoreGrid()
        sbrDataGuard()
        sbrVariable()
        btnNext.PerformClick()
    End Sub

    Private Sub batView_grdProduct_ByCategoryProductDiscon()
        With grdProduct
            ' View filters narrow the rows already loaded by LoadProduct. Unchecking
            ' chkDisconProduct selects ViewByDisconProduct No.
            .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
            .ViewByItemNameNo = txtSearchProductNameNo.Text
            If chkDisconProduct.Checked Then
                .ViewByDisconProduct = ProductGrid.eBoolean.Yes
            Else
                .ViewByDisconProduct = ProductGrid.eBoolean.No
            End If
        End With
    End Sub

    Private Sub batReload_grdProductStoreByProduct_LastRow()
        With grdProductStore
            ' Any product ID of 0 or less is passed as -1.
            If iProductID <= 0 Then
                .FindByProductID = -1
            Else
                .FindByProductID = iProductID
            End If
            .LoadProductStore()
            ' Selects the last row in ProductStoreDate sort order. The VisibleRowCount guard
            ' prevents setting index -1 on an empty grid.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
        End With
    End Sub

    Private Sub batAfterSave()
        ' The stock is recomputed from clsEagle rather than adjusted locally. Afterwards the
        ' fields show the grid's last row, which need not be the row just saved. That row's ID
        ' goes into iProductStoreID, so Correct and Delete apply to it.
        numProductStock.Text = Format(clsEagle.算產品存貨(iProductID), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        batReload_grdProductStoreByProduct_LastRow()
        sbrToText_ProductStoreGrid()
        bDataChanged = False
        sbrDataGuard()
        grdProduct.Focus()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' bToTextSub stops the resets below from marking the form changed. With both quantities 0,
        ' fxDataError is True, so Add stays disabled until one quantity is entered.
        bToTextSub = True
        iProductStoreID = 0
        dteProductStoreDate.Value = Today
        If Not chkLockReferenceNo.Checked Then txtProductStoreReference.ResetText()
        numProductIn.Text = Format(0, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        numProductOut.Text = Format(0, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        txtProductStoreNote.ResetText()
        bToTextSub = False
        bDataChanged = False
        sbrDataGuard()
        grdProduct.Focus()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' Stock out may not pass the stock unless the option allows a negative stock.
            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or CDec(numProductOut.Text) <= .算產品存貨(iProductID) Then
                .增產品貨倉(iProductID, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, dteProductStoreDate.Value.Date, CDec(numProductIn.Text), CDec(numProductOut.Text), txtProductStoreReference.Text, txtProductStoreNote.Text, EagleClass.ePOP.ALL)
                If .pbSuccess Then batAfterSave()
            Else
                MsgBox(.譯句子("Product Out Quantity ") & Format(CDec(numProductOut.Text), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY) & .譯句子(" is greater than present stock quantity."), MsgBoxStyle.OkOnly, .譯句子("Add Product Store"))
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            ' Only manual entries, those with no delivery or sale ID, may be corrected.
            If grdProductStore.piDeliveryID <= 0 And grdProductStore.piSaleID <= 0 Then
                ' The projected stock is the current stock plus the change in in and the reverse
                ' change in out, using the loaded row values pdProductIn and pdProductOut. With
                ' stock 8 and a row corrected from in 5 to in 0, the result is 0 - 5 + (0 - 0) + 8
                ' = 3, which is allowed. Correcting in 5 to out 10 gives -5 - 10 + 8 = -7, which
                ' is refused.
                If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or CDec(numProductIn.Text) - grdProductStore.pdProductIn + (grdProductStore.pdProductOut - CDec(numProductOut.Text)) + .算產品存貨(iProductID) >= 0 Then
                    .改產品貨倉(iProductStoreID, mdiBusinessSuite2.EMPLOYEE_ID, dteProductStoreDate.Value.Date, CDec(numProductIn.Text), CDec(numProductOut.Text), txtProductStoreReference.Text, txtProductStoreNote.Text, EagleClass.ePOP.ALL)
                    If .pbSuccess Then batAfterSave()
                Else
                    MsgBox(.譯句子("Change of Quantity will cause negetive stock balance."), MsgBoxStyle.OkOnly, .譯句子("Correct Product Store"))
                End If
            Else
                MsgBox(.譯句子("Store Date ") & grdProductStore.pyProductStoreDate & .譯句子(" with Reference No. '") & grdProductStore.psProductStoreReference & .譯句子("' was created from Delivery Order or Product Sale, correction might cause data unmatch."), MsgBoxStyle.OkOnly, .譯句子("Correct Product Store"))
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If grdProductStore.piDeliveryID <= 0 And grdProductStore.piSaleID <= 0 Then
                ' Deleting takes the row's in quantity out of stock, so it must not exceed the
                ' stock. With stock 4, deleting an in of 5 is refused. An out row has an in of 0,
                ' so it passes this check whenever the stock is at least 0.
                If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or grdProductStore.pdProductIn <= .算產品存貨(iProductID) Then
                    mbrOkCancel = MsgBox(.譯句子("Store Date ") & grdProductStore.pyProductStoreDate & .譯句子(" with Reference No. '") & txtProductStoreReference.Text & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Product Store"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪產品貨倉(iProductStoreID, EagleClass.ePOP.ALL)
                        If .pbSuccess Then batAfterSave()
                    End If
                Else
                    MsgBox(.譯句子("Delete Product In Quantity ") & Format(grdProductStore.pdProductIn, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY) & .譯句子(" will cause negetive stock balance."), MsgBoxStyle.OkOnly, .譯句子("Delete Product Store"))
                End If
            Else
                MsgBox(.譯句子("Store Date ") & grdProductStore.pyProductStoreDate & .譯句子(" with Reference No. '") & grdProductStore.psProductStoreReference & .譯句子("' was created from Delivery Order or Product Sale, correction might cause data unmatch."), MsgBoxStyle.OkOnly, .譯句子("Delete Product Store"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrToText_ProductGrid()
        bToTextSub = True
        With grdProduct
            ' TransferToVariable copies the current row into the grid's ps/pi properties that the
            ' following lines read.
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Product: ") & .psItemNameNo
            iProductID = .piProductID
            numProductStock.Text = Format(clsEagle.算產品存貨(iProductID), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            pnlProductNameNo.Text = clsEagle.譯縮寫("Selected Product : ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit : ") & .psUnitSign
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrToText_ProductStoreGrid()
        bToTextSub = True
        With grdProductStore
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Product Store: ") & .psProductNameNo
            iProductStoreID = .piProductStoreID
            ' A locked reference keeps the text the user entered.
            If Not chkLockReferenceNo.Checked Then txtProductStoreReference.Text = .psProductStoreReference
            numProductIn.Text = Format(.pdProductIn, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            numProductOut.Text = Format(.pdProductOut, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            txtProductStoreNote.Text = .ptProductStoreNote
            ' The date is taken only from a real row. On an empty grid the picker keeps its
            ' previous value.
            If .piProductStoreID > 0 Then dteProductStoreDate.Value = .pyProductStoreDate
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' An entry holds either an in or an out quantity, never both, never none.
    ''' </summary>
    Private Function fxDataError() As Boolean
        ' Or and OrElse are evaluated left to right, so the result is True when any one of the
        ' four conditions holds. In 5 with out 0 is valid. In 0 with out 0, or in 3 with out 2, is
        ' an error.
        Return numProductIn.NotNumber Or numProductOut.NotNumber OrElse (numProductIn.IsZero And numProductOut.IsZero) Or (numProductIn.NotZero And numProductOut.NotZero)
    End Function

    Private Sub sbrDataGuard()
        ' Delete does not depend on the quantities on screen, since it removes the stored row.
        ' Correct also needs a loaded row.
        If Not bToTextSub And bNotInitialize Then
            btnAdd.Enabled = iProductID > 0 And Not fxDataError()
            btnCorrect.Enabled = iProductID > 0 And iProductStoreID > 0 And Not fxDataError()
            btnDelete.Enabled = iProductID > 0 And iProductStoreID > 0
        End If
    End Sub

End Class
