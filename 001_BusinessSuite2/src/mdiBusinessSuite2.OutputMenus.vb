Imports NebulaClassLibrary.classProjectDatabase
Imports System.Data.OleDb ' OLEDB
Imports NebulaClassLibrary.classExcelTools
Imports NebulaClassLibrary.classFunctions

Partial Public Class mdiBusinessSuite2
    Inherits Form

    ' ARRAY LIST TO STORE MDI CHILD FORMS ID

#Region "[QUERIES]"

    ''' <summary>
    ''' Opens the purchase order query screen inside this window, at most one copy at a time. Every
    ''' menu handler in this class follows these same steps, and the key is the child form's Name
    ''' string held in the Shared FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub mitPurchaseOrderQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitPurchaseOrderQuery.Click
        ' A new instance is built on every click, even when the screen turns out to be open
        ' already, because the check reads Name from an instance. Whatever the constructor does
        ' therefore also happens on a click that is refused.
        Dim FORM_QUERY As New frmPurchaseOrderQuery
        ' Until End With, every member written with a leading dot belongs to FORM_QUERY, the
        ' instance built just above, while Me.Icon further down still reads this main window. The
        ' With expression is evaluated once, so all the steps act on one object.
        With FORM_QUERY
            ' ArrayList.Contains compares strings with Equals, so the match is exact and
            ' case-sensitive. Two form classes with the same Name would block each other. A form
            ' whose Name differs from the one recorded would not be caught.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                ' The name is recorded before the form is shown. This class only ever adds names
                ' and never removes one, so the screen stays blocked until other code takes its
                ' Name back out of the list. For example, after three different screens are
                ' opened, Count is 3. Clicking one of them again leaves it at 3.
                FORM_OPEN_ARRAYLIST.Add(.Name)
                ' MdiParent must be set before Show so the child opens inside this window and not
                ' as a separate top-level window. Setting it throws an ArgumentException unless
                ' this form's IsMdiContainer is True.
                .MdiParent = Me
                ' Gives the child the main window's icon, which then shows in the child's title
                ' bar.
                .Icon = Me.Icon
                ' Show is modeless, so this handler returns at once while the child stays open as
                ' an MDI child of this window.
                .Show()
            Else
                ' The caption passed here is the Text of the new, unshown instance, not of the
                ' open one. The list stores names only and no reference to the open form, so the
                ' open screen cannot be found or brought to the front from here.
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The steps are the same as the purchase order query handler. When adding a menu item, copy
    ''' that handler and keep the order of Add, MdiParent and Show.
    ''' </summary>
    Private Sub mitMaterialReceiveQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialReceiveQuery.Click
        ' Nothing but the constructor touches this instance before the Contains test. A refused
        ' click therefore leaves the list, this window and the screen already open unchanged, and
        ' the only trace is an unshown instance that no variable refers to after the handler
        ' returns.
        Dim FORM_QUERY As New frmMaterialReceiveQuery
        With FORM_QUERY
            ' Starting from an empty list, the first click finds no match, adds this screen's Name
            ' at index 0 and shows the form, so Count becomes 1. A second click finds that Name at
            ' index 0 and takes the Else branch, and Count stays 1.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                ' The Else branch passes only a caption string. It hands over neither the new
                ' instance nor the open window, so whatever sbrFormAlreadyOpen does, it works from
                ' that text alone.
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Neither sender nor e is read in this handler or in any other in this class. Each handler can
    ''' therefore be called from code with Nothing for both arguments and acts the same as a menu
    ''' click.
    ''' </summary>
    Private Sub mitMaterialWarehouseQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialWarehouseQuery.Click
        Dim FORM_QUERY As New frmMaterialWarehouseQuery
        With FORM_QUERY
            ' Contains walks the list from the first entry and calls Equals on each one, so the
            ' cost grows with the number of recorded names. The 59 handlers here add at most 59
            ' entries between them, provided each form class gives every instance the same Name.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                ' If this assignment throws, the Name added one step earlier stays recorded and
                ' the form is never shown, so later clicks on this item take the Else branch even
                ' though no such window exists.
                .MdiParent = Me
                .Icon = Me.Icon
                ' ShowDialog could not replace Show here. Once MdiParent is set the form is no
                ' longer top-level, and ShowDialog throws InvalidOperationException for a form
                ' that is not top-level.
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The supplier bill query and the supplier bill list further down go through the same list.
    ''' They block each other only if both classes leave the same Name on their instances.
    ''' </summary>
    Private Sub mitSupplierBillQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitSupplierBillQuery.Click
        Dim FORM_QUERY As New frmSupplierBillQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitMaterialBuyQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialBuyQuery.Click
        ' Because the name check runs on a fresh instance, it depends on the constructor producing
        ' the same Name each time. A class that gave each instance a different Name would pass
        ' this test on every click and open several copies.
        Dim FORM_QUERY As New frmMaterialBuyQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The method name says Receive, but the Handles clause names mitReceivingDiscrepancyQuery.
    ''' Only the Handles clause decides which menu item runs this code, so renaming the method
    ''' changes nothing in the wiring.
    ''' </summary>
    Private Sub mitReceiveDiscrepancyQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReceivingDiscrepancyQuery.Click
        ' Opening this query has no effect on the discrepancy sheet or the debit note reprint
        ' screen, because each handler checks and records only the Name of the instance it has
        ' just built.
        Dim FORM_QUERY As New frmReceivingDiscrepancyQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opening the product price query and then the product price list adds two entries when their
    ''' Names differ, so Count rises by 2. Clicking either item again adds nothing.
    ''' </summary>
    Private Sub mitProductPriceQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductPriceQuery.Click
        Dim FORM_QUERY As New frmProductPriceQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The key is the Name string, not the type, so one pool of names covers all four regions of
    ''' this class. A query, a sheet, a list and a reprint screen are told apart only by that
    ''' string.
    ''' </summary>
    Private Sub mitCustomerOrderQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerOrderQuery.Click
        Dim FORM_QUERY As New frmCustomerOrderQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                ' Show raises the child's Load event before it returns, so work the child does
                ' while loading runs inside this Click handler, after the Name has already been
                ' recorded.
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' On the refused path MdiParent and Icon are never set on the new instance, so it never
    ''' becomes a child of this window and never appears on screen.
    ''' </summary>
    Private Sub mitDeliveryOrderQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitDeliveryOrderQuery.Click
        Dim FORM_QUERY As New frmDeliveryOrderQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Nothing in this handler sets Name or Text, so both come from whatever the form's constructor
    ''' leaves on the instance. Changing either in the form's own code changes what this test
    ''' matches and what caption the Else branch passes.
    ''' </summary>
    Private Sub mitProductStoreQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductStoreQuery.Click
        Dim FORM_QUERY As New frmProductStoreQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A customer invoice screen is reached from this query and from a sheet, a list and a reprint
    ''' handler below. With four distinct Names all four can be open together, and opening them
    ''' raises Count by 4.
    ''' </summary>
    Private Sub mitCustomerInvoiceQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerInvoiceQuery.Click
        Dim FORM_QUERY As New frmCustomerInvoiceQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' String equality covers the whole value. A Name that differs from a recorded one only in
    ''' letter case or by a trailing space counts as another screen and passes this test.
    ''' </summary>
    Private Sub mitProductSaleQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductSaleQuery.Click
        Dim FORM_QUERY As New frmProductSaleQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The exchange rate query and the currency converter that follows are separate classes with
    ''' separate entries. Opening one adds one name and leaves the other's menu item able to open
    ''' its screen.
    ''' </summary>
    Private Sub mitExchangeRateQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitExchangeRateQuery.Click
        Dim FORM_QUERY As New frmExchangeRateQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The converter is tracked in the same list as the query screens, so it follows the same
    ''' one-copy rule even though it is not a query.
    ''' </summary>
    Private Sub mitCurrencyConverter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCurrencyConverter.Click
        Dim FORM_QUERY As New frmCurrencyConverter
        With FORM_QUERY
            ' Not inverts the Boolean from Contains, so the If branch runs only for a Name not yet
            ' recorded. Dropping the Not would refuse every first opening and try to show only
            ' screens already listed.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The steps run as check, record, attach to this window, set the icon, show. Recording comes
    ''' first so that any click handled while Show is running already finds the Name and is refused.
    ''' </summary>
    Private Sub mitProductContentQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductContentQuery.Click
        Dim FORM_QUERY As New frmProductContentQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A click while this screen is open costs one constructor run and one scan of the list. No
    ''' window appears, Count does not change, and the only output is the call in the Else branch.
    ''' </summary>
    Private Sub mitRemittanceQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitRemittanceQuery.Click
        Dim FORM_QUERY As New frmRemittanceQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The spelling Instalment is shared by the menu item, the method and the form class, so a
    ''' search for that spelling finds all three pieces of this wiring.
    ''' </summary>
    Private Sub mitInstalmentQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitInstalmentQuery.Click
        Dim FORM_QUERY As New frmInstalmentQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Voucher screens appear twice in this class, as this query and in the reprint region. The two
    ''' handlers build different form classes, so each keeps its own entry, and neither blocks the
    ''' other unless their Names match.
    ''' </summary>
    Private Sub mitVoucherQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitVoucherQuery.Click
        Dim FORM_QUERY As New frmVoucherQuery
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The printer and bank-in screens share the list as well. A second click while one is open
    ''' builds an instance that is never shown.
    ''' </summary>
    Private Sub mitChequePrinter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitChequePrinter.Click
        Dim FORM_QUERY As New frmChequePrinter
        With FORM_QUERY
            ' The printer goes through the same Contains test as a query. While a cheque printer
            ' Name is recorded, a second click ends in the Else branch with the printer's own
            ' caption.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The bank-in screen and the cheque printer are separate classes with separate entries.
    ''' Opening one leaves the other free to open, and each adds one to Count.
    ''' </summary>
    Private Sub mitChequeBankIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitChequeBankIn.Click
        Dim FORM_QUERY As New frmChequeBankIn
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' This is the last handler in the query region. The sheet, list and reprint handlers below add
    ''' to the same list, so a Name recorded here is checked by every later Contains call in this
    ''' class.
    ''' </summary>
    Private Sub mitEnvelopePrinter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitEnvelopePrinter.Click
        Dim FORM_QUERY As New frmEnvelopePrinter
        With FORM_QUERY
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "[MAKE SHEET]"

    ''' <summary>
    ''' The method name says Report, but it handles mitProductOfferSheet and opens
    ''' frmProductOfferSheet. Renaming or removing the menu item breaks this Handles clause at
    ''' compile time, while renaming the method does not.
    ''' </summary>
    Private Sub mitProductOfferReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductOfferSheet.Click
        ' The variable is called FORM_Add here, and FORM_LIST and FORM_RESET in later regions.
        ' Only the name differs; the steps and their order match the query handlers.
        Dim FORM_Add As New frmProductOfferSheet
        ' FORM_Add is local to this method, so the same variable name in the following handlers
        ' refers to a different new instance each time. Nothing carries over from one click to the
        ' next except the recorded names.
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The customer order sheet, query and list are three classes. With three distinct Names they
    ''' can be open at once, and Count rises by 3.
    ''' </summary>
    Private Sub mitCustomerOrderSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerOrderSheet.Click
        Dim FORM_Add As New frmCustomerOrderSheet
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' With the purchase order query, list, sheet and reprint screens all open, the list holds four
    ''' purchase order entries when the four Names are distinct. A click on any of those four items
    ''' then goes to the Else branch.
    ''' </summary>
    Private Sub mitPurchaseOrderSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitPurchaseOrderSheet.Click
        Dim FORM_Add As New frmPurchaseOrderSheet
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Like the query handler above, the method says Receive while the Handles clause names
    ''' mitReceivingDiscrepancySheet. The Handles clause is what connects it to the menu.
    ''' </summary>
    Private Sub mitReceiveDiscrepancySheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReceivingDiscrepancySheet.Click
        ' Only the Name of this frmReceivingDiscrepancySheet instance is checked, so this sheet
        ' opens even while the receiving discrepancy query is open, as long as the two classes
        ' carry different Names.
        Dim FORM_Add As New frmReceivingDiscrepancySheet
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' MdiParent is set before Icon and Show in every handler. Putting Show first would display the
    ''' form as a separate top-level window before it is attached to this window.
    ''' </summary>
    Private Sub mitDeliveryOrderSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitDeliveryOrderSheet.Click
        Dim FORM_Add As New frmDeliveryOrderSheet
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Because the list is Shared, a second instance of this main window would see names recorded
    ''' by the first and refuse those screens, even though they are children of the other window.
    ''' </summary>
    Private Sub mitCustomerInvoiceSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerInvoiceSheet.Click
        Dim FORM_Add As New frmCustomerInvoiceSheet
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' This handler ends the sheet region. Each sheet is keyed apart from the list and reprint
    ''' screens below, so a product sale can be open as a sheet, a query, a list and a reprint at
    ''' the same time when all four Names differ.
    ''' </summary>
    Private Sub mitProductSaleSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductSaleSheet.Click
        Dim FORM_Add As New frmProductSaleSheet
        With FORM_Add
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "[LIST OUTPUTS]"

    ''' <summary>
    ''' Each list screen is keyed by its own Name. A list screen and a query screen on the same
    ''' subject, such as frmCustomerOrderList and frmCustomerOrderQuery, can be open together as
    ''' long as their Names differ.
    ''' </summary>
    Private Sub mitOrganizationList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitOrganizationList.Click
        Dim FORM_LIST As New frmOrganizationList
        With FORM_LIST
            ' Starting from an empty list, opening the organization, employee and company lists in
            ' that order leaves Count at 3 with the names in that order. Contains for the company
            ' list then matches on the third entry.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitEmployeeList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitEmployeeList.Click
        Dim FORM_LIST As New frmEmployeeList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitCompanyList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCompanyList.Click
        Dim FORM_LIST As New frmCompanyList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The person, company and organization lists are separate classes here. Their menu items
    ''' refuse each other only on an exact Name match, never because they share a subject.
    ''' </summary>
    Private Sub mitPersonList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitPersonList.Click
        Dim FORM_LIST As New frmPersonList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The bank list shares nothing with the cheque printer or bank-in screens beyond the pool of
    ''' names. When their Names differ, opening one of them does not keep the others from opening.
    ''' </summary>
    Private Sub mitBankList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitBankList.Click
        Dim FORM_LIST As New frmBankList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Icon is copied from Me.Icon only at open time, so a later assignment of a new icon to this
    ''' window does not reach a child already opened through this handler.
    ''' </summary>
    Private Sub mitAccountList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitAccountList.Click
        Dim FORM_LIST As New frmAccountList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitSupplierList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitSupplierList.Click
        Dim FORM_LIST As New frmSupplierList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The customer list, customer order list and customer invoice list are each checked against
    ''' the same pool. Each is limited to one copy of itself, not to one screen per subject.
    ''' </summary>
    Private Sub mitCustomerList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerList.Click
        Dim FORM_LIST As New frmCustomerList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitMaterialList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialList.Click
        Dim FORM_LIST As New frmMaterialList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitProductList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductList.Click
        Dim FORM_LIST As New frmProductList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Every handler here is wired through a Handles clause, so the language requires its menu item
    ''' to be a WithEvents field of this class, and the material cost item is no exception.
    ''' </summary>
    Private Sub mitMaterialCostList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialCostList.Click
        Dim FORM_LIST As New frmMaterialCostList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitPurchaseOrderList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitPurchaseOrderList.Click
        Dim FORM_LIST As New frmPurchaseOrderList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The material receive list and the material receive query share a subject but not a class.
    ''' With different Names, opening both raises Count by 2.
    ''' </summary>
    Private Sub mitMaterialReceiveList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialReceiveList.Click
        Dim FORM_LIST As New frmMaterialReceiveList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitMaterialStockList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialStockList.Click
        Dim FORM_LIST As New frmMaterialStockList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitSupplierBillList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitSupplierBillList.Click
        Dim FORM_LIST As New frmSupplierBillList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The order of handlers in this file has no effect on behaviour. The list records names in the
    ''' order the user opens screens.
    ''' </summary>
    Private Sub mitMaterialBuyList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitMaterialBuyList.Click
        Dim FORM_LIST As New frmMaterialBuyList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitProductPriceList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductPriceList.Click
        Dim FORM_LIST As New frmProductPriceList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitCustomerOrderList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerOrderList.Click
        Dim FORM_LIST As New frmCustomerOrderList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitDeliveryOrderList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitDeliveryOrderList.Click
        Dim FORM_LIST As New frmDeliveryOrderList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The product stock list is a different class from the product store query. The shared subject
    ''' does not affect the check, which looks only at this instance's Name.
    ''' </summary>
    Private Sub mitProductStockList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductStockList.Click
        Dim FORM_LIST As New frmProductStockList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitCustomerInvoiceList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitCustomerInvoiceList.Click
        Dim FORM_LIST As New frmCustomerInvoiceList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitProductSaleList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductSaleList.Click
        Dim FORM_LIST As New frmProductSaleList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' frmTransactList is keyed like every other screen. The test is the same whether a screen only
    ''' displays data or, like the printers, produces output.
    ''' </summary>
    Private Sub mitTransactList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitTransactList.Click
        Dim FORM_LIST As New frmTransactList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' This is the last list handler. The reprint handlers below use the same pool, so a list
    ''' screen and a reprint screen block each other only on an identical Name.
    ''' </summary>
    Private Sub mitProductContentList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitProductContentList.Click
        Dim FORM_LIST As New frmProductContentList
        With FORM_LIST
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "[REPRINT DOCUMENTS]"

    ''' <summary>
    ''' The method name says Reset, but it handles mitReprintPurchaseOrder and opens
    ''' frmReprintPurchaseOrder. Search by the menu item or form name, not the method name, when
    ''' tracing this screen.
    ''' </summary>
    Private Sub mitResetPurchaseOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintPurchaseOrder.Click
        ' The purchase order reprint screen is keyed by its own Name, so it opens while the
        ' purchase order query, list or sheet is open, as long as those Names differ.
        Dim FORM_RESET As New frmReprintPurchaseOrder
        With FORM_RESET
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' This is the same naming gap as the purchase order reprint: it is named Reset but wired to
    ''' mitReprintCustomerOrder.
    ''' </summary>
    Private Sub mitResetCustomerOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintCustomerOrder.Click
        Dim FORM_RESET As New frmReprintCustomerOrder
        With FORM_RESET
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' From here on, the reprint handler names match their menu items. The variable stays
    ''' FORM_RESET throughout this region.
    ''' </summary>
    Private Sub mitReprintDeliveryOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintDeliveryOrder.Click
        Dim FORM_RESET As New frmReprintDeliveryOrder
        With FORM_RESET
            ' With the delivery order query, sheet and list already recorded, this reprint screen
            ' adds a fourth delivery order entry if its Name is distinct, and the next click here
            ' goes to the Else branch.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitReprintCustomerInvoice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintCustomerInvoice.Click
        ' The invoice reprint handler differs from the invoice query, sheet and list handlers only
        ' in the class it constructs. The check, record, attach and show steps are the same.
        Dim FORM_RESET As New frmReprintCustomerInvoice
        With FORM_RESET
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitReprintProductSale_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintProductSale.Click
        ' Each reprint handler builds its form with New, so every opening gets a fresh instance. A
        ' copy opened after its entry has left the list does not carry over anything from the
        ' earlier copy.
        Dim FORM_RESET As New frmReprintProductSale
        With FORM_RESET
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitReprintVoucher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintVoucher.Click
        ' The voucher reprint and the voucher query are separate entries. Opening both leaves two
        ' voucher names in the list, and both items answer later clicks through the Else branch.
        Dim FORM_RESET As New frmReprintVoucher
        With FORM_RESET
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitReprintDiscrepancyDebitNote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mitReprintDiscrepancyDebitNote.Click
        ' The debit note reprint is the only discrepancy screen in the reprint region. With the
        ' discrepancy query and sheet also open and all three Names distinct, Count rises by 3
        ' across the three discrepancy items.
        Dim FORM_RESET As New frmReprintDiscrepancyDebitNote
        With FORM_RESET
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

End Class
