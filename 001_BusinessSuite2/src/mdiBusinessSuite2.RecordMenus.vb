Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

#Region "本機變數"

#End Region

#Region "全域變數(module)"

#End Region

#Region "管理"

    ''' <summary>
    ''' The organization is changed here. The handler checks the shared open-window list, runs the
    ''' switch dialog modally and, when the dialog reports a change, reloads EMPLOYEE_ID and the
    ''' organization name and rebuilds the menus in a fixed order. ORGANIZATION_ID is read only
    ''' after the dialog has closed. For example, with an open payment window listed, Count is 1, so
    ''' the user gets only the message and no dialog is built.
    ''' </summary>
    Private Sub mitSwitchOrganization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSwitchOrganization.Click
        ' Switching is allowed only when this list is empty. Any name still listed counts as an
        ' open window and blocks the switch.
        If FORM_OPEN_ARRAYLIST.Count = 0 Then 'close all form
            ' The dialog is built only after the count check passes, so a refused switch creates
            ' no form at all.
            Dim frmSwitch As New frmSwitchOrganization
            ' Every member referenced inside this block, rbChanged included, belongs to this one
            ' dialog instance.
            With frmSwitch
                ' The switch dialog goes into the same list as the child windows. While its name
                ' stays there, the zero-count check above treats it as an open window.
                FORM_OPEN_ARRAYLIST.Add(.Name)
                ' The icon is copied from the main window because this dialog is not an MDI child
                ' and would otherwise keep the icon it was built with.
                .Icon = Me.Icon
                ' Shown modally and not as an MDI child, because Windows Forms cannot show an MDI
                ' child as a modal dialog. rbChanged is read only after the dialog has closed.
                .ShowDialog()
                ' If nothing changed, the menus, the employee id and the status panel are left
                ' exactly as they were.
                If .rbChanged Then
                    '改變物件項目
                    Call sbrApplyOption()
                    '全域變數
                    EMPLOYEE_ID = clsEagle.取證_依證(EagleClass.eTable.EMPLOYEE, LOGIN_PERSON_ID, ORGANIZATION_ID, EagleClass.eGetInteger.EMPLOYEE_ID)
                    ' This refreshes the cached name for the new organization before it is written
                    ' to the status panel.
                    sOrganizationName = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID, EagleClass.eGetString.COMPANY_NAME_BRANCH)
                    '顯示
                    pnlOrganizationName.Text = clsEagle.譯句子("Organization: ") & sOrganizationName

                    ' Everything is hidden first, so no item visible under the previous
                    ' organization stays visible. Only what the next two calls turn back on
                    ' remains shown.
                    Call sbrMenu_AllInvisible(True)   '設全部功能不可見
                    ' This runs after everything has been hidden and before the login's standard
                    ' items are turned on. Whatever it makes visible is therefore not wiped by the
                    ' hide step.
                    Call sbrMenuManagement()
                    ' This runs after EMPLOYEE_ID and the organization name have been refreshed,
                    ' so anything it reads from those globals already belongs to the new
                    ' organization.
                    Call sbrLoginStandardMenu(True)  '設該登入者有的標準功能可見
                    ' Translation runs last so it covers the items the calls above have just made
                    ' visible.
                    Call sbrTranslateMenu()  '選單成英語
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so the dialog is
                ' released here. This runs whether rbChanged was True or False, and only after its
                ' value has been read.
                .Dispose()
            End With
        Else
            ' Nothing is opened or changed here. The user has to close every listed window and
            ' pick the menu item again.
            MsgBox("Please close all open form(s) before change Organization.")
        End If
    End Sub

    ''' <summary>
    ''' Me.Close raises the closing events of the parent and of its MDI children. A handler that
    ''' cancels one of them keeps the application open.
    ''' </summary>
    Private Sub mitExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitExit.Click
        ' Closing the MDI parent also closes its child windows.
        Me.Close()
    End Sub

#End Region

#Region "交易"

#Region "支援"
    ''' <summary>
    ''' On the first click the new form's Name is not in FORM_OPEN_ARRAYLIST, so it is registered
    ''' and shown. While that window stays open, each further click builds another instance, finds
    ''' the same Name in the list and only reports that instance's caption.
    ''' </summary>
    Private Sub mitExchangeRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitExchangeRate.Click
        ' Building the form runs its constructor but not its Load event, which is raised only on
        ' Show. An instance that is refused therefore never loads.
        Dim FROM As New frmCurrencyForex
        With FROM
            ' Windows are tracked by Name, not by instance, so any two forms that share a Name
            ' block each other. A new instance is built on every click only so its Name and Text
            ' can be read.
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                ' The Name is registered before Show, so it is already in the list while the
                ' form's Load code runs.
                FORM_OPEN_ARRAYLIST.Add(.Name)
                ' MdiParent is set before Show so the window opens inside the main window and not
                ' as a separate top-level form.
                .MdiParent = Me
                .Icon = Me.Icon
                ' Show is modeless. It returns at once, and the handler ends while the window
                ' stays open inside the parent.
                .Show()
            Else
                ' The caption of the new, unregistered instance is what identifies the window to
                ' the user.
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The payment window has no precondition of its own. Only the duplicate-Name test decides
    ''' whether it opens or whether the user is told it is already open.
    ''' </summary>
    Private Sub mitPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitPayment.Click
        Dim FROM As New frmPayment
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                ' The caption passed here comes from the fresh instance, which is never shown.
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Nothing else gates the ship window. If its Name is free, it opens next to whatever other
    ''' children are open.
    ''' </summary>
    Private Sub mitShip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitShip.Click
        Dim FROM As New frmShip
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The handlers below follow one pattern: build the form, register its Name, make it an MDI
    ''' child, give it the main icon and show it. Otherwise report that it is already open.
    ''' </summary>
    Private Sub mitPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitPerson.Click
        ' The instance has to exist before the check so that .Name and .Text can be read. On the
        ' refused path it is never shown.
        Dim FROM As New frmPerson
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' frmCompany and frmCompanyQuery are separate classes with their own handlers, so each one is
    ''' checked against the list on its own.
    ''' </summary>
    Private Sub mitCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitCompany.Click
        Dim FROM As New frmCompany
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The item window needs no number series, unlike the order and discrepancy windows further
    ''' down. It opens as soon as its Name is free.
    ''' </summary>
    Private Sub mitItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitItem.Click
        Dim FROM As New frmItem
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Three gates run in order: the LOCAL_ADMIN and IS_ADMINISTRATOR test, then the "Employee No"
    ''' series for the current ORGANIZATION_ID, then the duplicate-Name test. Each failure ends the
    ''' handler with its own message, so a click produces at most one message. The numbering message
    ''' here points to Administration -&gt; Initialize, unlike the other series messages.
    ''' </summary>
    Private Sub mitEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitEmployee.Click
        ' The window is refused only when LOCAL_ADMIN is True and IS_ADMINISTRATOR is False. Or is
        ' not short-circuiting, but both operands are plain fields, so that costs nothing.
        If (Not LOCAL_ADMIN) Or IS_ADMINISTRATOR Then
            '1st No
            If clsEagle.查自動號碼已設("Employee No", ORGANIZATION_ID) Then
                ' The form is built only after both earlier gates pass, so a refused user or a
                ' missing series never creates an employee window.
                Dim FROM As New frmEmployee
                With FROM
                    If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                        FORM_OPEN_ARRAYLIST.Add(.Name)
                        .MdiParent = Me
                        .Icon = Me.Icon
                        .Show()
                    Else
                        ' If the employee window is already open, the rights and series checks
                        ' still run first. This message appears only when both of them pass.
                        Call sbrFormAlreadyOpen(.Text)
                    End If
                End With
            Else
                ' The handler ends here without opening anything. The user must set the first
                ' number and choose the menu item again.
                MsgBox(clsEagle.譯整段句子("1st Employee No not yet specified." & vbCrLf & "Specify at Administration -> Initialize then open again."))
            End If
        Else
            ' This message is shown untranslated, unlike the numbering messages.
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

#End Region


#Region "管理"
    ''' <summary>
    ''' Clicking again while the signature window is open shows no second copy, only the
    ''' already-open message with its caption.
    ''' </summary>
    Private Sub mitSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSignature.Click
        Dim FROM As New frmSignature
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The document window opens with no series or rights test, provided its Name is not already
    ''' listed.
    ''' </summary>
    Private Sub mitDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDocument.Click
        Dim FROM As New frmDocument
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A refused click builds a supplier form that is never shown. Only its caption reaches
    ''' sbrFormAlreadyOpen.
    ''' </summary>
    Private Sub mitSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSupplier.Click
        Dim FROM As New frmSupplier
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The customer window opens without a numbering check, even though the invoice window further
    ''' down needs the "Invoice No" series.
    ''' </summary>
    Private Sub mitCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitCustomer.Click
        Dim FROM As New frmCustomer
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The material window is tested only against its own Name. The material quote, receive and
    ''' warehouse windows are separate classes with their own handlers.
    ''' </summary>
    Private Sub mitMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterial.Click
        Dim FROM As New frmMaterial
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The product window opens for any user. In this code rights are checked only for the employee
    ''' window.
    ''' </summary>
    Private Sub mitProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitProduct.Click
        Dim FROM As New frmProduct
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The bank window uses the same open-once flow. Its caption, not its Name, is what the
    ''' already-open message receives.
    ''' </summary>
    Private Sub mitBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitBank.Click
        Dim FROM As New frmBank
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' As an MDI child the account window stays inside the main window's client area and closes
    ''' together with it.
    ''' </summary>
    Private Sub mitAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitAccount.Click
        Dim FROM As New frmAccount
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "採購"

    ''' <summary>
    ''' Material quotes need no number series here, unlike the offer and purchase windows that
    ''' follow.
    ''' </summary>
    Private Sub mitMaterialQuote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterialQuote.Click
        Dim FROM As New frmMaterialQuote
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The series test comes first. If "Offer No" is not set, the message is shown and no form is
    ''' created, even when an offer window is already open.
    ''' </summary>
    Private Sub mitProductOffer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitProductOffer.Click
        '1st No
        If clsEagle.查自動號碼已設("Offer No", ORGANIZATION_ID) Then
            ' The offer form is created only after the series test has passed.
            Dim FROM As New frmProductOffer
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            ' The text goes through clsEagle.譯整段句子 before it is shown, as the other series
            ' messages do. The handler then ends with nothing opened.
            MsgBox(clsEagle.譯整段句子("1st Offer No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' The product content window has no series check. Only the duplicate-Name test decides whether
    ''' it opens.
    ''' </summary>
    Private Sub mitProductContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitProductContent.Click
        Dim FROM As New frmProductContent
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The test uses the "Purchase No" series of the current ORGANIZATION_ID. After an organization
    ''' switch, the same click can therefore pass where it failed before, or fail where it passed.
    ''' </summary>
    Private Sub mitPurchaseOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitPurchaseOrder.Click
        '1st No
        If clsEagle.查自動號碼已設("Purchase No", ORGANIZATION_ID) Then
            Dim FROM As New frmPurchaseOrder
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            ' Only the series name differs from the offer message, and nothing opens on this path.
            MsgBox(clsEagle.譯整段句子("1st Purchase No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' Material receiving has no series test. The window opens when its Name is not yet listed.
    ''' </summary>
    Private Sub mitMaterialReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterialReceive.Click
        Dim FROM As New frmMaterialReceive
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The supplier bill window follows the plain open-once flow, with no numbering or rights gate.
    ''' </summary>
    Private Sub mitSupplierBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSupplierBill.Click
        Dim FROM As New frmSupplierBill
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The warehouse window is registered by Name before Show, like every other child window here.
    ''' </summary>
    Private Sub mitMaterialWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterialWarehouse.Click
        Dim FROM As New frmMaterialWarehouse
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Bill payment needs no series here. A repeated click only reports the open window's caption.
    ''' </summary>
    Private Sub mitBillPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitBillPayment.Click
        Dim FROM As New frmBillPayment
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The material buy window opens without a numbering check, unlike the discrepancy windows that
    ''' follow.
    ''' </summary>
    Private Sub mitMaterialBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterialBuy.Click
        Dim FROM As New frmMaterialBuy
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The "Discrepancy No" key is checked for this window only. The return, dispose and debit
    ''' windows each test their own key.
    ''' </summary>
    Private Sub mitReceivingDiscrepancy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitReceivingDiscrepancy.Click
        '1st No
        If clsEagle.查自動號碼已設("Discrepancy No", ORGANIZATION_ID) Then
            Dim FROM As New frmReceivingDiscrepancy
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Discrepancy No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' If "Return No" is not set for the current organization, no return form is built and the
    ''' translated message is the only effect.
    ''' </summary>
    Private Sub mitDiscrepancyReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDiscrepancyReturn.Click
        '1st No
        If clsEagle.查自動號碼已設("Return No", ORGANIZATION_ID) Then
            Dim FROM As New frmDiscrepancyReturn
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Return No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' The series key here is "Dispose No". The check runs before any form is constructed, so a
    ''' missing series skips the duplicate test entirely.
    ''' </summary>
    Private Sub DiscrepancyDispose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDiscrepancyDispose.Click
        '1st No
        If clsEagle.查自動號碼已設("Dispose No", ORGANIZATION_ID) Then
            Dim FROM As New frmDiscrepancyDispose
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Dispose No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' This window is gated on the "Debit No" series. When both the series and the Name check pass,
    ''' the window is shown as an MDI child.
    ''' </summary>
    Private Sub mitDiscrepancyDebitNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDiscrepancyDebitNote.Click
        '1st No
        If clsEagle.查自動號碼已設("Debit No", ORGANIZATION_ID) Then
            Dim FROM As New frmDiscrepancyDebitNote
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Debit No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other discrepancy handlers, no numbering check is made before this window opens.
    ''' </summary>
    Private Sub mitDiscrepancyReplacement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDiscrepancyReplace.Click
        ' The form is built straight away because there is no series to test first.
        Dim FROM As New frmDiscrepancyReplace
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "銷售"

    ''' <summary>
    ''' Customer orders open without a series check, whereas the delivery, invoice and sale windows
    ''' that follow each need one.
    ''' </summary>
    Private Sub mitCustomerOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitCustomerOrder.Click
        Dim FROM As New frmCustomerOrder
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The "Delivery No" series must be set for ORGANIZATION_ID before the delivery window can even
    ''' be constructed.
    ''' </summary>
    Private Sub mitDeliveryOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDeliveryOrder.Click
        '1st No
        If clsEagle.查自動號碼已設("Delivery No", ORGANIZATION_ID) Then
            Dim FROM As New frmDeliveryOrder
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Delivery No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' The clearance window follows the plain pattern with no series test, unlike the delivery
    ''' order window above.
    ''' </summary>
    Private Sub mitDeliveryClearance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FROM As New frmDeliveryClearance
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The product store window opens as soon as its Name is free in the shared list.
    ''' </summary>
    Private Sub mitProductStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitProductStore.Click
        Dim FROM As New frmProductStore
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' This is the only window here that tests "Invoice No". Without that series the user gets the
    ''' translated message and no window.
    ''' </summary>
    Private Sub mitCustomerInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitCustomerInvoice.Click
        '1st No
        If clsEagle.查自動號碼已設("Invoice No", ORGANIZATION_ID) Then
            Dim FROM As New frmCustomerInvoice
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Invoice No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

    ''' <summary>
    ''' The collection window needs no series here, so it can open even when "Invoice No" is not yet
    ''' set.
    ''' </summary>
    Private Sub mitInvoiceCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitInvoiceCollection.Click
        Dim FROM As New frmInvoiceCollection
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The test uses the "Sale No" series. If it passes and the Name is free, the sale window opens
    ''' inside the parent.
    ''' </summary>
    Private Sub mitProductSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitProductSale.Click
        '1st No
        If clsEagle.查自動號碼已設("Sale No", ORGANIZATION_ID) Then
            Dim FROM As New frmProductSale
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox(clsEagle.譯整段句子("1st Sale No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

#End Region


#Region "庫存"

    ''' <summary>
    ''' The stock transfer window has no precondition beyond the duplicate-Name test.
    ''' </summary>
    Private Sub mitStockTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitStockTransfer.Click
        Dim FROM As New frmStockTransfer
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "凭证"

    ''' <summary>
    ''' The remittance window opens without any numbering check, unlike the voucher window below.
    ''' </summary>
    Private Sub mitRemittance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitRemittance.Click
        Dim FROM As New frmRemittance
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Both series must be set. And evaluates both calls every time, so both lookups always run.
    ''' For example, with "Payment Voucher No" set and "Receipt No" unset, the result is True And
    ''' False, which is False, so the message is shown and no form is built.
    ''' </summary>
    Private Sub mitVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitVoucher.Click
        '1st No
        If clsEagle.查自動號碼已設("Payment Voucher No", ORGANIZATION_ID) And clsEagle.查自動號碼已設("Receipt No", ORGANIZATION_ID) Then
            ' This is reached only when both series are set for the current organization.
            Dim FROM As New frmVoucher
            With FROM
                If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    Call sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            ' This one message covers the case where either series is missing or both are.
            MsgBox(clsEagle.譯整段句子("1st Receipt No and Payment Voucher No not yet specified." & vbCrLf & "Specify at Initialize and try again."))
        End If
    End Sub

#End Region

#End Region

#Region "查询"

#Region "支援"

    ''' <summary>
    ''' The query windows below are not gated on numbering or rights. Only the duplicate check
    ''' applies.
    ''' </summary>
    Private Sub mitCompanyQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitCompanyQuery.Click
        ' The instance is built just to read its Name and caption. The window is shown only when
        ' that Name is not yet listed.
        Dim FROM As New frmCompanyQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The person query opens modelessly, so it can stay open beside an edit window inside the
    ''' parent.
    ''' </summary>
    Private Sub mitPersonQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitPersonQuery.Click
        Dim FROM As New frmPersonQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A second click while the bank query is open reports its caption through sbrFormAlreadyOpen
    ''' and shows nothing new.
    ''' </summary>
    Private Sub mitBankQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitBankQuery.Click
        Dim FROM As New frmBankQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The account query reads no organization state in this handler. Only the shared list and the
    ''' parent's icon are used.
    ''' </summary>
    Private Sub mitAccountQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitAccountQuery.Click
        Dim FROM As New frmAccountQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The employee query and the employee window are different classes, so an open employee window
    ''' is not what is checked here.
    ''' </summary>
    Private Sub mitEmployeeQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitEmployeeQuery.Click
        Dim FROM As New frmEmployeeQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A new instance is built on every click. It is registered and shown only if its Name is free.
    ''' </summary>
    Private Sub mitMaterialQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterialQuery.Click
        Dim FROM As New frmMaterialQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The product query opens as an MDI child with the main icon, and nothing else is set before
    ''' Show.
    ''' </summary>
    Private Sub mitProductQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitProductQuery.Click
        Dim FROM As New frmProductQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Repeated clicks on the supplier query leave a single entry in the list for it while it stays
    ''' open.
    ''' </summary>
    Private Sub mitSupplierQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSupplierQuery.Click
        Dim FROM As New frmSupplierQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The customer query is the last of this group. It is checked against the list by Name and
    ''' opened modelessly.
    ''' </summary>
    Private Sub mitCustomerQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitCustomerQuery.Click
        Dim FROM As New frmCustomerQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

#End Region

#Region "交易"
    ''' <summary>
    ''' This follows the same open-once pattern as the other query windows.
    ''' </summary>
    Private Sub mitMaterialCostQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaterialCostQuery.Click
        ' The cost query reads no globals beyond FORM_OPEN_ARRAYLIST before it is opened.
        Dim FROM As New frmMaterialCostQuery
        With FROM
            If Not FORM_OPEN_ARRAYLIST.Contains(.Name) Then
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                ' The fresh instance's caption identifies the window already open under the same
                ' Name.
                Call sbrFormAlreadyOpen(.Text)
            End If
        End With

    End Sub
#End Region


#End Region

End Class
