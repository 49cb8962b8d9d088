Imports NebulaClassLibrary
Partial Public Class FieldComboBox
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' These codes are shared by the "Leading" settings. 0 keeps every row with FieldID &gt;= 0, -2
    ''' keeps only FieldID 0, -3 keeps only FieldID above 0, and any other value keeps that one ID.
    ''' Leading fragments are bare predicates with no AND in front.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by FieldID - Leading")> Public WriteOnly Property ViewByFieldID() As Integer
        Set(ByVal value As Integer)
            ' The fragment is assigned before the display-field dispatch below, so a reload
            ' routine that reads vsViewByFieldID sees the new filter rather than the previous one.
            Select Case value
                ' Because a NULL FieldID never satisfies a comparison in SQL, the catch-all 0 code
                ' still leaves out rows whose FieldID is NULL, as well as rows with a negative ID.
                Case 0 : vsViewByFieldID = " FieldID >=0 "
                Case -2 : vsViewByFieldID = " FieldID =0 "
                Case -3 : vsViewByFieldID = " FieldID >0 "
                ' Because value is an Integer, the appended text is only digits with an optional
                ' minus sign, so setting 12 gives " FieldID = 12 ". A negative value that is not
                ' one of the codes, such as -1, is compared literally.
                Case Else : vsViewByFieldID = " FieldID = " & value
            End Select
            ' The supplier and customer display fields reload through the same routines that
            ' ViewBySupplierIDMid and ViewByCustomerIDMid call. Changing either setting refreshes
            ' those lists.
            Select Case _DisplayField
                ' Each case names one display field. Display fields with no case here, NONE among
                ' them, only store the fragment, and the list keeps its current rows until
                ' something else reloads it.
                Case eField.Field : sbrViewField()
                ' The plain Supplier list reloads through its own routine. The
                ' supplier-with-document variants below go through the shared routine that
                ' ViewBySupplierIDMid also calls.
                Case eField.Supplier : sbrViewSupplier()
                ' Ten SupplierWith variants share this routine. SupplierWithQuotePurchase has no
                ' case in this list, so with that display field the new FieldID fragment is only
                ' stored.
                Case eField.SupplierWithQuote : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithPurchaseUnBill : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithPurchase : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReceiveUnPaid : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReceive : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithBuy : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithDiscrepancyUnPaid : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithDiscrepancy : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReturn : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithBillDebit : sbrViewByFieldIDSupplierIDMid()

                ' The customer side mirrors the supplier side. The plain Customer list has its own
                ' reload, and the eight CustomerWith variants share sbrViewByFieldIDCustomerIDMid.
                Case eField.Customer : sbrViewCustomer()
                Case eField.CustomerWithOffer : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOfferOrder : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOrderUnPrint : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOrder : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithDeliveryUnCollect : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithDelivery : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithInvoice : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithSale : sbrViewByFieldIDCustomerIDMid()

            End Select
        End Set
    End Property

    ''' <summary>
    ''' CategoryID follows the same leading codes. For example, -5 is not a code, so it falls to
    ''' Case Else as " CategoryID = -5" and matches only a stored -5.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CategoryID - Leading")> Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByCategoryID = " CategoryID >=0 "
                Case -2 : vsViewByCategoryID = " CategoryID =0 "
                Case -3 : vsViewByCategoryID = " CategoryID >0 "
                Case Else : vsViewByCategoryID = " CategoryID = " & value
            End Select
            ' If _DisplayField is none of these cases, the fragment is only stored and this setter
            ' does not reload the list.
            Select Case _DisplayField
                ' Category, Material and Product lists all reload on a category change. Material
                ' and Product also reload from their own Center settings, ViewByMaterialIDMid and
                ' ViewByProductIDMid.
                Case eField.Category : sbrViewCategory()
                Case eField.Material : sbrViewMaterial()
                Case eField.Product : sbrViewProduct()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' From here on, the Case Else branches append value.ToString, which gives the same digits as
    ''' joining the Integer directly, so setting 12 gives " CountryID = 12".
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CountryID - Leading")> Public WriteOnly Property ViewByCountryID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByCountryID = " CountryID >=0 "
                Case -2 : vsViewByCountryID = " CountryID =0 "
                Case -3 : vsViewByCountryID = " CountryID >0 "
                Case Else : vsViewByCountryID = " CountryID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Only the country name list reloads. CountryWithEmployee, CountryWithCompany and
                ' CountryWithPerson keep their current rows when this value changes.
                Case eField.CountryName : sbrViewCountry()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The state list is filtered here by StateID alone, so setting a country through
    ''' ViewByCountryID neither reloads nor narrows the state list.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by StateID - Leading")> Public WriteOnly Property ViewByStateID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByStateID = " StateID >=0 "
                Case -2 : vsViewByStateID = " StateID =0 "
                Case -3 : vsViewByStateID = " StateID >0 "
                Case Else : vsViewByStateID = " StateID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.StateName : sbrViewState()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The city setting reloads only CityName, and nothing in this setter ties it to the state or
    ''' country fragments.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CityID - Leading")> Public WriteOnly Property ViewByCityID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByCityID = " CityID >=0 "
                Case -2 : vsViewByCityID = " CityID =0 "
                Case -3 : vsViewByCityID = " CityID >0 "
                Case Else : vsViewByCityID = " CityID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.CityName : sbrViewCity()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' DepartmentID uses the shared leading codes and reloads only the DepartmentName list. With
    ''' DepartmentWithEmployee the fragment is only stored.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by DepartmentID - Leading")> Public WriteOnly Property ViewByDepartmentID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByDepartmentID = " DepartmentID >=0 "
                Case -2 : vsViewByDepartmentID = " DepartmentID =0 "
                Case -3 : vsViewByDepartmentID = " DepartmentID >0 "
                Case Else : vsViewByDepartmentID = " DepartmentID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.DepartmentName : sbrViewDepartment()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This TitleID fragment is a leading predicate for the TitleName list. It is kept apart from
    ''' vsViewByTitleIDMid, which ViewByTitleIDMid builds for Employee lists.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by TitleID - Leading")> Public WriteOnly Property ViewByTitleID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByTitleID = " TitleID >=0 "
                Case -2 : vsViewByTitleID = " TitleID =0 "
                Case -3 : vsViewByTitleID = " TitleID >0 "
                Case Else : vsViewByTitleID = " TitleID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.TitleName : sbrViewTitle()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The separate -1 case matters because Case Else adds a FormID =0 alternative. Through Case
    ''' Else, -1 would give " FormID =0 OR FormTypeID = -1", while its own case keeps only the rows
    ''' whose FormTypeID is -1.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by FormTypeID - Leading")> Public WriteOnly Property ViewByFormTypeID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByFormTypeID = " FormTypeID >=0 "
                ' FormTypeID adds a fourth code: -1 matches rows whose FormTypeID is -1 instead of
                ' falling through to the literal comparison.
                Case -1 : vsViewByFormTypeID = " FormTypeID =-1 "
                ' The -2 and -3 codes also give plain predicates without the FormID =0
                ' alternative, so only an explicit type number brings in rows whose FormID is 0.
                Case -2 : vsViewByFormTypeID = " FormTypeID =0 "
                Case -3 : vsViewByFormTypeID = " FormTypeID >0 "
                ' Choosing an explicit type also keeps rows whose FormID is 0. For example, 7
                ' gives " FormID =0 OR FormTypeID = 7 ".
                Case Else : vsViewByFormTypeID = " FormID =0 OR FormTypeID = " & value.ToString
            End Select
            ' The explicit-type fragment holds an OR with no parentheses. Under SQL precedence AND
            ' binds before OR, so any condition joined after it with AND applies only to the
            ' FormTypeID term. Only the FormName list reloads.
            Select Case _DisplayField
                Case eField.FormName : sbrViewForm()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' ReportTypeID repeats the FormTypeID scheme with ReportID in place of FormID. Its -1 code
    ''' likewise avoids picking up the ReportID =0 alternative.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by ReportTypeID - Leading")> Public WriteOnly Property ViewByReportTypeID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByReportTypeID = " ReportTypeID >=0 "
                ' As with FormTypeID, -1 has its own case that matches ReportTypeID -1.
                Case -1 : vsViewByReportTypeID = " ReportTypeID =-1 "
                ' As in the other leading settings, -2 selects ReportTypeID 0 and -3 selects any
                ' positive type.
                Case -2 : vsViewByReportTypeID = " ReportTypeID =0 "
                Case -3 : vsViewByReportTypeID = " ReportTypeID >0 "
                ' Choosing an explicit type also keeps rows whose ReportID is 0. For example, 5
                ' gives " ReportID =0 OR ReportTypeID = 5 ".
                Case Else : vsViewByReportTypeID = " ReportID =0 OR ReportTypeID = " & value.ToString
            End Select
            ' Only ReportName reloads here. The Document list takes its report filter from
            ' ViewByReportID instead.
            Select Case _DisplayField
                Case eField.ReportName : sbrViewReport()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' As a leading predicate, AccountTypeID reloads only the AccountTypeName list. The
    ''' account-number lists take their account-type filter from ViewByAccountTypeIDMid.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View AccountTypeID - Leading")> Public WriteOnly Property ViewByAccountTypeID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByAccountTypeID = " AccountTypeID >=0 "
                Case -2 : vsViewByAccountTypeID = " AccountTypeID =0 "
                Case -3 : vsViewByAccountTypeID = " AccountTypeID >0 "
                Case Else : vsViewByAccountTypeID = " AccountTypeID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.AccountTypeName : sbrViewAccountType()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The reload is keyed on the SoftwareCategory display field, which reloads through
    ''' sbrViewSoftwareGroup. The SoftwareGroup display field has no case, so for it the fragment is
    ''' only stored.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View SoftwareGroupID - Leading")> Public WriteOnly Property ViewBySoftwareGroupID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewBySoftwareGroupID = " SoftwareGroupID >=0 "
                Case -2 : vsViewBySoftwareGroupID = " SoftwareGroupID =0 "
                Case -3 : vsViewBySoftwareGroupID = " SoftwareGroupID >0 "
                Case Else : vsViewBySoftwareGroupID = " SoftwareGroupID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.SoftwareCategory : sbrViewSoftwareGroup()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' ShipID uses the shared leading codes and reloads only when the control shows ShipMethod.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by ShipID - Leading")> Public WriteOnly Property ViewByShipID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByShipID = " ShipID >=0 "
                Case -2 : vsViewByShipID = " ShipID =0 "
                Case -3 : vsViewByShipID = " ShipID >0 "
                Case Else : vsViewByShipID = " ShipID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.ShipMethod : sbrViewShip()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The "Center" settings build fragments that start with " AND ", or are empty, and are meant
    ''' to follow a leading predicate. This one builds its fragment only for Person and AccountNo.
    ''' For any other display field the value is dropped and the previous fragment stays.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by OrganizationID - Center")> Public WriteOnly Property ViewByOrganizationIDMid() As Integer
        Set(ByVal value As Integer)
            ' The display field is tested first and the value second. The same number builds an
            ' EmployeeOrgID fragment for Person, an OrganizationID fragment for AccountNo, and
            ' nothing at all for any other display field.
            Select Case _DisplayField
                Case eField.Person
                    ' These codes differ from the shared scheme. 0 matches EmployeeOrgID exactly
                    ' 0, -2 matches negative or NULL, -3 matches above 0, and -4 is the catch-all
                    ' >= 0.
                    Select Case value
                        ' Code 0 gives an exact match on 0 rather than no filter, so 0 yields "
                        ' AND EmployeeOrgID = 0". To drop the organisation restriction, use -4
                        ' instead.
                        Case 0 : vsViewByOrganizationIDMid = " AND EmployeeOrgID = " & value.ToString
                        ' Only -2 reaches NULL. With -3 or -4, rows whose EmployeeOrgID is NULL
                        ' are left out, since SQL comparisons with NULL are never true.
                        Case -2 : vsViewByOrganizationIDMid = " AND (EmployeeOrgID <0 OR EmployeeOrgID IS NULL) "
                        Case -3 : vsViewByOrganizationIDMid = " AND EmployeeOrgID >0 "
                        ' The -4 code has a meaning only in this setting. In the leading settings,
                        ' -4 falls through to a literal comparison.
                        Case -4 : vsViewByOrganizationIDMid = " AND EmployeeOrgID >=0 "
                        ' Any other value, such as 6, gives " AND EmployeeOrgID = 6".
                        Case Else : vsViewByOrganizationIDMid = " AND EmployeeOrgID = " & value.ToString
                    End Select
                    ' The reload sits inside each branch, so it runs only when a fragment was just
                    ' built.
                    sbrViewPerson()

                ' Account lists filter on OrganizationID, while person lists filter on
                ' EmployeeOrgID. The value codes are the same for both.
                Case eField.AccountNo
                    ' Both branches write the same field, vsViewByOrganizationIDMid. If the
                    ' display field later switches between Person and AccountNo, the stored
                    ' fragment still names the other column until this value is set again.
                    Select Case value
                        Case 0 : vsViewByOrganizationIDMid = " AND OrganizationID = " & value.ToString
                        Case -2 : vsViewByOrganizationIDMid = " AND (OrganizationID <0 OR OrganizationID IS NULL) "
                        Case -3 : vsViewByOrganizationIDMid = " AND OrganizationID >0 "
                        Case -4 : vsViewByOrganizationIDMid = " AND OrganizationID >=0 "
                        Case Else : vsViewByOrganizationIDMid = " AND OrganizationID = " & value.ToString
                    End Select
                    sbrViewAccount()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This setting excludes rows instead of selecting them. 0 clears the fragment, and any other
    ''' value, negative ones included, removes that one organisation; for example, 4 gives " AND
    ''' OrganizationID &lt;&gt; 4 ".
    ''' </summary>
    <System.ComponentModel.Category("_Hide"), System.ComponentModel.Description("Hide by selected OrganizationID")> Public WriteOnly Property HideByOrganizationID() As Integer
        Set(ByVal value As Integer)
            ' Only one organisation can be hidden at a time. Each assignment replaces the previous
            ' exclusion rather than adding to it.
            Select Case value
                Case 0 : vsHideOrganizationID = ""
                Case Else : vsHideOrganizationID = " AND OrganizationID <> " & value.ToString
            End Select
            ' The exclusion reaches the list only when the control shows OrganizationWithPerson.
            ' Other display fields store it without reloading.
            Select Case _DisplayField
                Case eField.OrganizationWithPerson : sbrViewOrganization()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' CompanyID uses the shared leading codes. Of the company settings in this file, it is the
    ''' only one that reloads the Company list itself.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CompanyID - Leading")> Public WriteOnly Property ViewByCompanyID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByCompanyID = " CompanyID >=0 "
                Case -2 : vsViewByCompanyID = " CompanyID =0 "
                Case -3 : vsViewByCompanyID = " CompanyID >0 "
                Case Else : vsViewByCompanyID = " CompanyID = " & value.ToString
            End Select
            ' Account lists also reload from ViewByOrganizationIDMid, ViewByAccountTypeIDMid and
            ' 看ByCompanyIDMid. Assigning several of these in a row reloads the account list once
            ' per assignment.
            Select Case _DisplayField
                Case eField.Company : sbrViewCompany()
                Case eField.AccountNo : sbrViewAccount()
                Case eField.AccountWithTransact : sbrViewAccountWithTransact()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' PersonID uses the shared leading codes. Person lists also reload from
    ''' ViewByOrganizationIDMid, 看BankIDMid, ViewBySupplierIDMid and ViewByCustomerIDMid, so each of
    ''' those assignments reloads them again.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by PersonID - Leading")> Public WriteOnly Property ViewByPersonID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByPersonID = " PersonID >=0 "
                Case -2 : vsViewByPersonID = " PersonID =0 "
                Case -3 : vsViewByPersonID = " PersonID >0 "
                Case Else : vsViewByPersonID = " PersonID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Person and PersonForAllOrganization share the same reload.
                Case eField.Person : sbrViewPerson()
                Case eField.PersonForAllOrganization : sbrViewPerson()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' As a leading predicate, BankID reloads the Bank list through sbrViewBankNameBranch.
    ''' 看BankIDMid builds a separate Center fragment for person lists.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by BankID - Leading")> Public WriteOnly Property ViewByBankID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByBankID = " BankID >=0 "
                Case -2 : vsViewByBankID = " BankID =0 "
                Case -3 : vsViewByBankID = " BankID >0 "
                Case Else : vsViewByBankID = " BankID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.Bank : sbrViewBankNameBranch()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' No code selects ReportID exactly 0. Zero is the catch-all, -2 means -1, and Case Else never
    ''' receives 0.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by ReportID - Leading")> Public WriteOnly Property ViewByReportID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByReportID = " ReportID >=0 "
                ' Here -2 matches ReportID -1, not 0 as in the other settings.
                Case -2 : vsViewByReportID = " ReportID =-1 "
                Case -3 : vsViewByReportID = " ReportID >0 "
                ' Choosing an explicit report also keeps rows whose DocumentID is 0. For example,
                ' 9 gives " DocumentID =0 OR ReportID = 9 ".
                Case Else : vsViewByReportID = " DocumentID =0 OR ReportID = " & value.ToString
            End Select
            ' Only the Document list reloads on a report change.
            Select Case _DisplayField
                Case eField.Document : sbrViewDocument()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' EmployeeID uses the shared leading codes, so -3 gives " EmployeeID &gt;0 " and 11 gives "
    ''' EmployeeID = 11".
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by EmployeeID - Leading")> Public WriteOnly Property ViewByEmployeeID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByEmployeeID = " EmployeeID >=0 "
                Case -2 : vsViewByEmployeeID = " EmployeeID =0 "
                Case -3 : vsViewByEmployeeID = " EmployeeID >0 "
                Case Else : vsViewByEmployeeID = " EmployeeID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Position lists reload on this employee filter as well as Employee lists.
                Case eField.Employee : sbrViewEmployee()
                Case eField.Position : sbrViewPosition()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' SupplierID uses the shared leading codes. For example, 8 gives " SupplierID = 8".
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by SupplierID - Leading")> Public WriteOnly Property ViewBySupplierID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewBySupplierID = " SupplierID >=0 "
                Case -2 : vsViewBySupplierID = " SupplierID =0 "
                Case -3 : vsViewBySupplierID = " SupplierID >0 "
                Case Else : vsViewBySupplierID = " SupplierID = " & value.ToString
            End Select
            ' Only document-number display fields reload here. The Supplier display field reloads
            ' from ViewByFieldID and ViewBySupplierIDMid instead.
            Select Case _DisplayField
                ' Twelve supplier-side number lists share sbrViewBySupplierID. QuoteNo and
                ' PurchaseNoBillPaymentDone reload here even though FindFromDate and FindTillDate
                ' build no date fragment for them.
                Case eField.QuoteNo : sbrViewBySupplierID()
                Case eField.PurchaseNo : sbrViewBySupplierID()
                Case eField.PurchaseNoBillPaymentDone : sbrViewBySupplierID()
                Case eField.PurchaseNoToBill : sbrViewBySupplierID()
                Case eField.ReceiveNo : sbrViewBySupplierID()
                Case eField.ReceiveNoToBill : sbrViewBySupplierID()
                Case eField.BuyNo : sbrViewBySupplierID()
                Case eField.DiscrepancyNo : sbrViewBySupplierID()
                Case eField.MaterialReturnNo : sbrViewBySupplierID()
                Case eField.MaterialDisposeNo : sbrViewBySupplierID()
                Case eField.MaterialReplaceNo : sbrViewBySupplierID()
                Case eField.BillDebitNo : sbrViewBySupplierID()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' CustomerID uses the shared leading codes, and the reload routine depends on which
    ''' customer-side list is shown.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CustomerID - Leading")> Public WriteOnly Property ViewByCustomerID() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByCustomerID = " CustomerID >=0 "
                Case -2 : vsViewByCustomerID = " CustomerID =0 "
                Case -3 : vsViewByCustomerID = " CustomerID >0 "
                Case Else : vsViewByCustomerID = " CustomerID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Order-number variants reload through sbrViewOrderNo, DeliveryNoToInvoice reloads
                ' through sbrViewDeliveryNo, and the rest share sbrViewByCustomerID.
                Case eField.Customer : sbrViewByCustomerID()
                ' OfferNo, the customer-side counterpart of QuoteNo, reloads through
                ' sbrViewByCustomerID.
                Case eField.OfferNo : sbrViewByCustomerID()
                ' All four order-number variants reload through sbrViewOrderNo, which
                ' ViewByDeliveryCusIDMid and ViewByInvoiceCusIDMid also call.
                Case eField.OrderNo : sbrViewOrderNo()
                Case eField.OrderNoToInvoice : sbrViewOrderNo()
                Case eField.OrderNoInvoiceInstPrint : sbrViewOrderNo()
                Case eField.OrderNoCollectionDone : sbrViewOrderNo()
                ' DeliveryNo uses the shared customer reload, while DeliveryNoToInvoice has its
                ' own routine.
                Case eField.DeliveryNo : sbrViewByCustomerID()
                Case eField.DeliveryNoToInvoice : sbrViewDeliveryNo()
                ' VoucherNo has no case here, so this setter does not reload a voucher list on a
                ' customer change.
                Case eField.InvoiceNo : sbrViewByCustomerID()
                Case eField.SaleNo : sbrViewByCustomerID()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("RESERVE")> Public WriteOnly Property ViewByFormType() As String
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Center settings use 0 for no filter at all, which gives an empty fragment, instead of the
    ''' &gt;= 0 predicate the leading settings use.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by FormType - Center")> Public WriteOnly Property ViewByTitleIDMid() As Integer
        Set(ByVal value As Integer)
            ' For example, 4 gives " AND TitleID = 4" and -3 gives " AND TitleID >0 ". This Center
            ' setting has no code that reaches NULL titles.
            Select Case value
                Case 0 : vsViewByTitleIDMid = ""
                Case -2 : vsViewByTitleIDMid = " AND TitleID =0 "
                Case -3 : vsViewByTitleIDMid = " AND TitleID >0 "
                Case Else : vsViewByTitleIDMid = " AND TitleID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Employee lists also reload from ViewByEmployeeID and ViewByGenderIDMid, so each
                ' of those assignments triggers its own reload.
                Case eField.Employee : sbrViewEmployee()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by FormType - Center")> Public WriteOnly Property ViewByAccountTypeIDMid() As Integer
        Set(ByVal value As Integer)
            ' AccountTypeID uses the Center codes, so 2 gives " AND AccountTypeID = 2", and -2
            ' matches only 0, not NULL.
            Select Case value
                Case 0 : vsViewByAccountTypeIDMid = ""
                Case -2 : vsViewByAccountTypeIDMid = " AND AccountTypeID =0 "
                Case -3 : vsViewByAccountTypeIDMid = " AND AccountTypeID >0 "
                Case Else : vsViewByAccountTypeIDMid = " AND AccountTypeID = " & value.ToString
            End Select
            ' The AccountNo and AccountWithTransact lists both reload from this setting and from
            ' ViewByCompanyID. Only AccountNo reloads from the organisation settings.
            Select Case _DisplayField
                Case eField.AccountNo : sbrViewAccount()
                Case eField.AccountWithTransact : sbrViewAccountWithTransact()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by GenderID - Center")> Public WriteOnly Property ViewByGenderIDMid() As Integer
        Set(ByVal value As Integer)
            ' As a Center fragment, GenderID narrows the Employee list. The leading
            ' vsViewByGenderID set by ViewByGenderID is a separate field used for the Gender list.
            Select Case value
                Case 0 : vsViewByGenderIDMid = ""
                Case -2 : vsViewByGenderIDMid = " AND GenderID =0 "
                Case -3 : vsViewByGenderIDMid = " AND GenderID >0 "
                Case Else : vsViewByGenderIDMid = " AND GenderID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.Employee : sbrViewEmployee()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The fragment filters on OrganizationComID rather than CompanyID, so it narrows accounts in a
    ''' different way from the leading CompanyID predicate that ViewByCompanyID builds.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CompanyID - Center")> Public WriteOnly Property 看ByCompanyIDMid() As Integer
        Set(ByVal value As Integer)
            ' As in ViewByOrganizationIDMid, the value is used only when _DisplayField is
            ' AccountNo. Otherwise it is dropped and the old fragment is kept.
            Select Case _DisplayField
                Case eField.AccountNo
                    ' The -2 and -3 codes behave as in the other Center settings, with no NULL
                    ' alternative.
                    Select Case value
                        Case 0 : vs看CompanyIDMid = ""
                        Case -2 : vs看CompanyIDMid = " AND OrganizationComID =0 "
                        Case -3 : vs看CompanyIDMid = " AND OrganizationComID >0 "
                        ' For example, 3 gives " AND OrganizationComID = 3 ".
                        Case Else : vs看CompanyIDMid = " AND OrganizationComID = " & value.ToString
                    End Select
                    ' The reload follows the fragment inside this branch. With any other display
                    ' field, neither the fragment nor the list changes.
                    sbrViewAccount()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This Center bank setting narrows person lists only. The Bank list itself reloads from
    ''' ViewByBankID.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by BankID - Center")> Public WriteOnly Property 看BankIDMid() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vs看BankIDMid = ""
                ' Here -2 matches BankID 0 or NULL, not only 0.
                Case -2 : vs看BankIDMid = " AND (BankID =0 OR BankID IS NULL) "
                ' For example, 7 gives " AND BankID = 7", and -3 leaves out both the 0 and the
                ' NULL bank rows that -2 would select.
                Case -3 : vs看BankIDMid = " AND BankID >0 "
                Case Else : vs看BankIDMid = " AND BankID = " & value.ToString
            End Select
            Select Case _DisplayField
                Case eField.Person : sbrViewPerson()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by SupplierID - Center")> Public WriteOnly Property ViewBySupplierIDMid() As Integer
        Set(ByVal value As Integer)
            ' Zero clears the supplier restriction, so the next person or supplier reload is no
            ' longer narrowed by supplier.
            Select Case value
                Case 0 : vsViewBySupplierIDMid = ""
                ' Here -2 matches SupplierID 0 or NULL. Person lists reload on this setting too,
                ' so the same fragment applies to person and supplier lists.
                Case -2 : vsViewBySupplierIDMid = " AND (SupplierID =0 OR SupplierID IS NULL) "
                Case -3 : vsViewBySupplierIDMid = " AND SupplierID >0 "
                Case Else : vsViewBySupplierIDMid = " AND SupplierID = " & value.ToString
            End Select
            ' The reload cases match the supplier cases in ViewByFieldID, plus Person, so a
            ' supplier list reloads the same way whichever of the two settings changes.
            Select Case _DisplayField
                Case eField.Person : sbrViewPerson()
                Case eField.Supplier : sbrViewSupplier()
                Case eField.SupplierWithQuote : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithPurchaseUnBill : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithPurchase : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReceiveUnPaid : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReceive : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithBuy : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithDiscrepancyUnPaid : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithDiscrepancy : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReturn : sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithBillDebit : sbrViewByFieldIDSupplierIDMid()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This setting follows ViewBySupplierIDMid on the customer columns and also treats -2 as 0 or
    ''' NULL.
    ''' </summary>
    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by CustomerID - Center")> Public WriteOnly Property ViewByCustomerIDMid() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 : vsViewByCustomerIDMid = ""
                ' Here -2 matches CustomerID 0 or NULL. Person lists reload on this setting as
                ' well as the customer lists.
                Case -2 : vsViewByCustomerIDMid = " AND (CustomerID =0 OR CustomerID IS NULL) "
                Case -3 : vsViewByCustomerIDMid = " AND CustomerID >0 "
                Case Else : vsViewByCustomerIDMid = " AND CustomerID = " & value.ToString
            End Select
            ' Its reload cases match the customer cases in ViewByFieldID, plus Person.
            Select Case _DisplayField
                Case eField.Person : sbrViewPerson()
                Case eField.Customer : sbrViewCustomer()
                Case eField.CustomerWithOffer : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOfferOrder : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOrderUnPrint : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOrder : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithDeliveryUnCollect : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithDelivery : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithInvoice : sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithSale : sbrViewByFieldIDCustomerIDMid()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by DeliveryCusID - Center")> Public WriteOnly Property ViewByDeliveryCusIDMid() As Integer
        Set(ByVal value As Integer)
            ' For example, -3 gives " AND DeliveryCusID >0 " and 0 removes the filter. Only the
            ' OrderNo list sees the change right away.
            Select Case value
                Case 0 : vsViewByDeliveryCusIDMid = ""
                ' Here -2 matches only 0, not NULL, unlike the supplier and customer Center
                ' settings.
                Case -2 : vsViewByDeliveryCusIDMid = " AND DeliveryCusID =0 "
                Case -3 : vsViewByDeliveryCusIDMid = " AND DeliveryCusID >0 "
                Case Else : vsViewByDeliveryCusIDMid = " AND DeliveryCusID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Only OrderNo reloads here. OrderNoToInvoice reloads from ViewByInvoiceCusIDMid
                ' and ViewByCustomerID.
                Case eField.OrderNo : sbrViewOrderNo()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by InvoiceCusID - Center")> Public WriteOnly Property ViewByInvoiceCusIDMid() As Integer
        Set(ByVal value As Integer)
            ' InvoiceCusID uses the Center codes. As in ViewByDeliveryCusIDMid, -2 matches only 0.
            Select Case value
                Case 0 : vsViewByInvoiceCusIDMid = ""
                Case -2 : vsViewByInvoiceCusIDMid = " AND InvoiceCusID =0 "
                Case -3 : vsViewByInvoiceCusIDMid = " AND InvoiceCusID >0 "
                Case Else : vsViewByInvoiceCusIDMid = " AND InvoiceCusID = " & value.ToString
            End Select
            ' Both the order and delivery invoice lists react to this setting, each through its
            ' own reload routine.
            Select Case _DisplayField
                Case eField.OrderNoToInvoice : sbrViewOrderNo()
                Case eField.DeliveryNoToInvoice : sbrViewDeliveryNo()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by MaterialID - Center")> Public WriteOnly Property ViewByMaterialIDMid() As Integer
        Set(ByVal value As Integer)
            ' For example, 15 gives " AND MaterialID = 15", and -3 keeps every positive
            ' MaterialID.
            Select Case value
                Case 0 : vsViewByMaterialIDMid = ""
                ' MaterialID 0 is matched by -2, and NULL is not included.
                Case -2 : vsViewByMaterialIDMid = " AND MaterialID =0 "
                Case -3 : vsViewByMaterialIDMid = " AND MaterialID >0 "
                Case Else : vsViewByMaterialIDMid = " AND MaterialID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Material lists also reload from ViewByCategoryID.
                Case eField.Material : sbrViewMaterial()
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_View"), System.ComponentModel.Description("View by ProductID - Center")> Public WriteOnly Property ViewByProductIDMid() As Integer
        Set(ByVal value As Integer)
            ' ProductID mirrors MaterialID: -2 matches only 0 and leaves out NULL, and 0 clears
            ' the fragment.
            Select Case value
                Case 0 : vsViewByProductIDMid = ""
                Case -2 : vsViewByProductIDMid = " AND ProductID =0 "
                Case -3 : vsViewByProductIDMid = " AND ProductID >0 "
                Case Else : vsViewByProductIDMid = " AND ProductID = " & value.ToString
            End Select
            Select Case _DisplayField
                ' Product lists also reload from ViewByCategoryID.
                Case eField.Product : sbrViewProduct()
            End Select
        End Set
    End Property

End Class
