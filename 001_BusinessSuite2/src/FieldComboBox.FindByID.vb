' Turns integer and eBoolean filter settings on the combo box into SQL condition fragments, each
' starting with " AND ", and stores each one in its own string field. Every property is
' write-only, and its setter builds the fragment once from the value it receives. Negative
' sentinels such as -2 and -3 choose an empty fragment or a range test instead of an equality, and
' the exact mapping differs from property to property. Several setters also branch on
' _DisplayField to pick column names. For those, _DisplayField must already hold the intended
' field before they are set. When it matches none of their cases, the stored fragment keeps its
' previous value.
Partial Public Class FieldComboBox
    Inherits ComboBox

    Public WriteOnly Property FindByUnitID() As Integer
        Set(ByVal Value As Integer)
            ' The first branch and Case Else build the same equality. This means -1 and values
            ' below -3 also give an equality, for example -1 gives " AND UnitID = -1". Only -2 (no
            ' condition) and -3 (any positive UnitID) are handled differently. Value 5 gives " AND
            ' UnitID = 5".
            Select Case Value
                Case Is >= 0
                    fsFindUnitID = " AND UnitID = " & Value
                Case -2
                    fsFindUnitID = ""
                Case -3
                    fsFindUnitID = " AND UnitID >0 "
                Case Else
                    fsFindUnitID = " AND UnitID = " & Value
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_Find"), System.ComponentModel.Description("Find By Multiple Organizations. Set -2 if wish to Search Unpecified Company.")> _
    Public WriteOnly Property FindByMasterORGANIZATION_IDs() As Integer
        Set(ByVal Value As Integer)
            ' Only -2 clears the fragment. Every other value, including 0 and -3, is placed
            ' directly into an equality against several organization columns.
            Select Case Value
                Case -2
                    fsFindByMasterORGANIZATION_ID = ""
                Case Else
                    ' The columns compared depend on _DisplayField at the moment of setting. A
                    ' display field that is not listed leaves fsFindByMasterORGANIZATION_ID
                    ' unchanged rather than clearing it.
                    Select Case _DisplayField
                        ' This form has no all-NULL branch, so rows whose four organization
                        ' columns are all NULL never match. CountryWithCompany uses the same form.
                        Case eField.FieldWithCompany : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR OrganizationOrgID = " & Value & " ) "
                        Case eField.CategoryWithItem : fsFindByMasterORGANIZATION_ID = " AND (MaterialOrgID = " & Value & " OR ProductOrgID = " & Value & ") "
                        Case eField.CountryWithCompany : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR OrganizationOrgID = " & Value & " ) "
                        ' The person-style forms also accept rows where every organization column
                        ' is NULL. With Value 7, a row matches if any one column equals 7, or if
                        ' all four are NULL.
                        Case eField.CountryWithPerson : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR EmployeeOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
                        ' Company and AccountNo test OrganizationOrgID where the person forms test
                        ' EmployeeOrgID, and they keep the all-NULL branch.
                        Case eField.Company : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR OrganizationOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) "
                        Case eField.Person : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR EmployeeOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
                        Case eField.PersonForAllOrganization : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR EmployeeOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
                        Case eField.AccountNo : fsFindByMasterORGANIZATION_ID = " AND (BankOrgID = " & Value & " OR SupplierOrgID = " & Value & " OR CustomerOrgID = " & Value & " OR OrganizationOrgID = " & Value & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) "
                    End Select
            End Select
        End Set
    End Property

    <System.ComponentModel.Description("Find By Ship OrganizationID"), System.ComponentModel.Category("_Find")> _
    Public WriteOnly Property FindByCurrencyID() As Integer
        Set(ByVal Value As Integer)
            ' Compared with FindByUnitID, this adds -4, which accepts any non-negative CurrencyID
            ' and so includes 0. As there, -1 and values below -4 fall through to a plain
            ' equality.
            Select Case Value
                Case Is >= 0
                    fsFindCurrencyID = " AND CurrencyID = " & Value
                Case -2
                    fsFindCurrencyID = ""
                Case -3
                    fsFindCurrencyID = " AND CurrencyID >0 "
                Case -4
                    fsFindCurrencyID = " AND CurrencyID >=0 "
                Case Else
                    fsFindCurrencyID = " AND CurrencyID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByPersonID() As Integer
        Set(ByVal Value As Integer)
            ' Here 0, not -2, means "no condition". -2 requires PersonID to be exactly 0, and -3
            ' requires it to be positive. Any other value, including -1, becomes an equality.
            Select Case Value
                Case 0 : fsFindPersonID = ""
                Case -2 : fsFindPersonID = " AND PersonID = 0 "
                Case -3 : fsFindPersonID = " AND PersonID > 0 "
                Case Else : fsFindPersonID = " AND PersonID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByMasterPersonID() As Integer
        Set(ByVal Value As Integer)
            ' Each non-zero case tests the same four person columns together.
            Select Case Value
                Case 0 : fsFindMasterPersonID = ""
                ' -2 matches only rows where none of the four columns holds a person. Each column
                ' must be 0 or NULL, and all four conditions are joined with AND.
                Case -2 : fsFindMasterPersonID = " AND ((EmployeePerID =0 OR EmployeePerID IS NULL) AND (BankPerID =0 OR BankPerID IS NULL) AND (SupplierPerID =0 OR SupplierPerID IS NULL) AND (CustomerPerID =0 OR CustomerPerID IS NULL)) "
                ' -3 is the opposite of -2: at least one of the four columns must hold a positive
                ' ID.
                Case -3 : fsFindMasterPersonID = " AND ((EmployeePerID >0 AND NOT EmployeePerID IS NULL) OR (BankPerID >0 AND NOT BankPerID IS NULL) OR (SupplierPerID >0 AND NOT SupplierPerID IS NULL) OR (CustomerPerID >0 AND NOT CustomerPerID IS NULL)) "
                ' A specific ID matches if any of the four columns equals it. For example, 12
                ' matches a row whose SupplierPerID is 12, even when EmployeePerID is another
                ' value.
                Case Else : fsFindMasterPersonID = " AND ((EmployeePerID =" & Value.ToString & ") OR (BankPerID =" & Value.ToString & ") OR (SupplierPerID =" & Value.ToString & ") OR (CustomerPerID =" & Value.ToString & ")) "
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByCompanyID() As Integer
        Set(ByVal Value As Integer)
            ' Follows the same sentinel scheme as FindByPersonID: 0 clears, -2 means exactly 0, -3
            ' means positive, and anything else is an equality.
            Select Case Value
                Case 0 : fsFindCompanyID = ""
                Case -2 : fsFindCompanyID = " AND CompanyID = 0 "
                Case -3 : fsFindCompanyID = " AND CompanyID > 0 "
                Case Else : fsFindCompanyID = " AND CompanyID = " & Value
            End Select
        End Set
    End Property
    Public WriteOnly Property FindByMasterCompanyID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                ' Unlike the other ID setters, 0 does not clear the fragment. It still builds a
                ' condition that accepts any non-negative company ID in either column, or rows
                ' where both columns are NULL.
                Case 0 : fsFindMasterCompanyID = " AND (InchargeComID >=0 OR OrganizationComID >=0 OR (InchargeComID IS NULL AND OrganizationComID IS NULL)) "
                ' -2 and -3 each need only one of the two company columns to satisfy the test,
                ' because the two tests are joined with OR.
                Case -2 : fsFindMasterCompanyID = " AND (InchargeComID =0 OR OrganizationComID =0) "
                Case -3 : fsFindMasterCompanyID = " AND (InchargeComID >0 OR OrganizationComID >0) "
                Case Else : fsFindMasterCompanyID = " AND (InchargeComID = " & Value.ToString & " OR OrganizationComID = " & Value.ToString & ") "
            End Select
        End Set
    End Property

    Public WriteOnly Property FindBySupplierID() As Integer
        Set(ByVal Value As Integer)
            ' Follows the same 0 / -2 / -3 / equality scheme as FindByCompanyID.
            Select Case Value
                Case 0 : fsFindSupplierID = ""
                Case -2 : fsFindSupplierID = " AND SupplierID = 0 "
                Case -3 : fsFindSupplierID = " AND SupplierID > 0 "
                Case Else : fsFindSupplierID = " AND SupplierID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByCustomerID() As Integer
        Set(ByVal Value As Integer)
            ' Follows the same 0 / -2 / -3 / equality scheme as FindBySupplierID.
            Select Case Value
                Case 0 : fsFindCustomerID = ""
                Case -2 : fsFindCustomerID = " AND CustomerID = 0 "
                Case -3 : fsFindCustomerID = " AND CustomerID > 0 "
                Case Else : fsFindCustomerID = " AND CustomerID = " & Value
            End Select
        End Set
    End Property

    Public WriteOnly Property FindByReportTypeID() As Integer
        Set(ByVal Value As Integer)
            ' Only positive IDs filter. Zero and every negative value, sentinels included, produce
            ' an empty fragment.
            If Value > 0 Then
                fsFindReportTypeID = " AND ReportTypeID=" & CStr(Value)
            Else : fsFindReportTypeID = ""
            End If
        End Set
    End Property

    Public WriteOnly Property FindByShowReport() As eBoolean
        Set(ByVal Value As eBoolean)
            ' Any eBoolean value other than No or Yes, None included, removes the ShowReport
            ' condition.
            Select Case Value
                Case eBoolean.No : fsFindShowReport = " AND ShowReport = 0 "
                Case eBoolean.Yes : fsFindShowReport = " AND ShowReport = 1 "
                Case Else : fsFindShowReport = ""
            End Select
        End Set
    End Property


    <System.ComponentModel.Category("_Find"), System.ComponentModel.Description("Find by Discon for Single Master")> _
    Public WriteOnly Property FindByDiscon() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None clears the fragment and exits before iDiscon or _DisplayField is touched.
            If Value = eBoolean.None Then
                fsFindDiscon = ""
                Exit Property
            End If
            ' Yes maps to 1 and No maps to 0. The resulting number is appended directly after "="
            ' in whichever column below is chosen.
            iDiscon = IIf(Value = eBoolean.Yes, 1, 0)
            ' Several display fields share one flag column; for example, CountryWithEmployee,
            ' DepartmentWithEmployee, TitleWithEmployee, Employee and Position all test
            ' DisconEmployee. A display field not listed here leaves fsFindDiscon as it was.
            Select Case _DisplayField
                Case eField.CountryWithEmployee : fsFindDiscon = " AND DisconEmployee =" & iDiscon
                Case eField.CountryWithPerson : fsFindDiscon = " AND DisconPerson =" & iDiscon
                Case eField.DepartmentWithEmployee : fsFindDiscon = " AND DisconEmployee =" & iDiscon
                Case eField.TitleWithEmployee : fsFindDiscon = " AND DisconEmployee =" & iDiscon
                Case eField.Company : fsFindDiscon = " AND DisconCompany =" & iDiscon
                Case eField.OrganizationWithPerson : fsFindDiscon = " AND DisconOrganization =" & iDiscon
                Case eField.Person : fsFindDiscon = " AND DisconPerson =" & iDiscon
                Case eField.PersonForAllOrganization : fsFindDiscon = " AND DisconPerson  =" & iDiscon
                Case eField.AccountTypeWithAccount : fsFindDiscon = " AND DisconAccount =" & iDiscon
                Case eField.Bank : fsFindDiscon = " AND DisconBank =" & iDiscon
                Case eField.AccountNo : fsFindDiscon = " AND DisconAccount =" & iDiscon
                Case eField.AccountWithTransact : fsFindDiscon = " AND DisconAccount =" & iDiscon
                Case eField.Employee : fsFindDiscon = " AND DisconEmployee =" & iDiscon
                Case eField.Position : fsFindDiscon = " AND DisconEmployee =" & iDiscon
                Case eField.Supplier : fsFindDiscon = " AND DisconSupplier =" & iDiscon
                Case eField.Customer : fsFindDiscon = " AND DisconCustomer =" & iDiscon
                Case eField.Material : fsFindDiscon = " AND DisconMaterial =" & iDiscon
                Case eField.Product : fsFindDiscon = " AND DisconProduct =" & iDiscon
            End Select
        End Set
    End Property
    <System.ComponentModel.Category("_Find"), System.ComponentModel.Description("Find by Discon for Multiple Master. Set None if wish to Search Unpecified Company.")> _
    Public WriteOnly Property FindByDisconMasters() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None clears the fragment. No and Yes build different shapes of condition, so they
            ' are not simple mirrors of each other.
            Select Case Value
                Case eBoolean.None : fsFindDisconMasters = ""
                Case eBoolean.No
                    Select Case _DisplayField
                        ' In SQL, AND binds tighter than OR. So this reads as (company not
                        ' discontinued and at least one related master not discontinued) OR (all
                        ' four related flags NULL). The all-NULL branch does not check
                        ' DisconCompany.
                        Case eField.FieldWithCompany : fsFindDisconMasters = " AND (DisconCompany =0 AND (DisconBank =0 OR DisconSupplier =0 OR DisconCustomer =0 OR DisconOrganization =0) OR (DisconBank IS NULL AND DisconSupplier IS NULL AND DisconCustomer IS NULL AND DisconOrganization IS NULL)) "
                        Case eField.CategoryWithItem : fsFindDisconMasters = " AND (DisconItem =0 AND (DisconMaterial =0 OR DisconProduct =0) OR (DisconMaterial IS NULL AND DisconProduct IS NULL)) "
                        Case eField.CountryWithCompany : fsFindDisconMasters = " AND (DisconCompany =0 AND (DisconBank =0 OR DisconSupplier =0 OR DisconCustomer =0 OR DisconOrganization =0) OR (DisconBank IS NULL AND DisconSupplier IS NULL AND DisconCustomer IS NULL AND DisconOrganization IS NULL)) "
                        Case eField.Company : fsFindDisconMasters = " AND ((DisconBank =0 OR DisconSupplier =0 OR DisconCustomer =0 OR DisconOrganization =0) OR (DisconBank IS NULL AND DisconSupplier IS NULL AND DisconCustomer IS NULL AND DisconOrganization IS NULL)) "
                        ' For OrganizationWithPerson, No needs at least one of the four flags to
                        ' be non-NULL and 0.
                        Case eField.OrganizationWithPerson : fsFindDisconMasters = " AND ((DisconBank =0 AND NOT DisconBank IS NULL) OR (DisconSupplier =0 AND NOT DisconSupplier IS NULL) OR (DisconCustomer =0 AND NOT DisconCustomer IS NULL) OR (DisconEmployee =0 AND NOT DisconEmployee IS NULL)) "
                        Case eField.Person : fsFindDisconMasters = " AND ((DisconBank =0 OR DisconSupplier =0 OR DisconCustomer =0 OR DisconEmployee =0) OR (DisconBank IS NULL AND DisconSupplier IS NULL AND DisconCustomer IS NULL AND DisconEmployee IS NULL)) "
                        Case eField.PersonForAllOrganization : fsFindDisconMasters = " AND ((DisconBank =0 OR DisconSupplier =0 OR DisconCustomer =0 OR DisconEmployee =0) OR (DisconBank IS NULL AND DisconSupplier IS NULL AND DisconCustomer IS NULL AND DisconEmployee IS NULL)) "
                        ' The display fields from here to the end of this inner Select have empty
                        ' bodies. Choosing No with any of them leaves fsFindDisconMasters holding
                        ' whatever was set before, as does any display field that is not listed.
                        Case eField.Category
                        Case eField.CountryWithEmployee
                        Case eField.CountryWithPerson
                        Case eField.CountryName
                        Case eField.StateName
                        Case eField.CityName
                        Case eField.DepartmentName
                        Case eField.DepartmentWithEmployee
                        Case eField.TitleName
                        Case eField.TitleWithEmployee
                        Case eField.FormTypeName
                        Case eField.ReportTypeName
                        Case eField.AccountTypeName
                        Case eField.AccountTypeWithAccount
                        Case eField.SoftwareGroup
                        Case eField.SoftwareCategory
                        Case eField.UnitSign
                        Case eField.CurrencyName
                        Case eField.PaymentMode
                        Case eField.ShipMethod
                    End Select
                ' With Yes, the fragment for most fields matches when any one listed flag is 1.
                ' The case for OrganizationWithPerson below works differently.
                Case eBoolean.Yes
                    Select Case _DisplayField
                        Case eField.FieldWithCompany : fsFindDisconMasters = " AND (DisconCompany =1 OR DisconBank =1 OR DisconSupplier =1 OR DisconCustomer =1 OR DisconOrganization =1) "
                        Case eField.CategoryWithItem : fsFindDisconMasters = " AND (DisconItem =1 OR DisconMaterial =1 OR DisconProduct =1) "
                        Case eField.CountryWithCompany : fsFindDisconMasters = " AND (DisconCompany =1 OR DisconBank =1 OR DisconSupplier =1 OR DisconCustomer =1 OR DisconOrganization =1) "
                        Case eField.Company : fsFindDisconMasters = " AND (DisconBank =1 OR DisconSupplier =1 OR DisconCustomer =1 OR DisconOrganization =1) "
                        ' Every one of the four flags must be 1 or NULL. A row whose four flags
                        ' are all NULL therefore matches Yes, while under No it does not.
                        Case eField.OrganizationWithPerson : fsFindDisconMasters = " AND ((DisconBank =1 OR DisconBank IS NULL) AND (DisconSupplier =1 OR DisconSupplier IS NULL) AND (DisconCustomer =1 OR DisconCustomer IS NULL) AND (DisconEmployee =1 OR DisconEmployee IS NULL)) "
                        Case eField.Person : fsFindDisconMasters = " AND (DisconBank =1 OR DisconSupplier =1 OR DisconCustomer =1 OR DisconEmployee =1) "
                        Case eField.PersonForAllOrganization : fsFindDisconMasters = " AND (DisconBank =1 OR DisconSupplier =1 OR DisconCustomer =1 OR DisconEmployee =1) "
                    End Select
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_Find"), System.ComponentModel.Description("Find by Expired for Quote, Offer")> _
    Public WriteOnly Property FindByExpired() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None clears the fragment and exits. Otherwise only the four quote and offer display
            ' fields produce a condition, and any other display field keeps the previous fragment.
            If Value = eBoolean.None Then
                fsFindExpired = ""
                Exit Property
            End If
            iExpired = IIf(Value = eBoolean.Yes, 1, 0)
            ' The validity column follows the document type: quote fields test QuoteWETill and
            ' offer fields test OfferWETill.
            Select Case _DisplayField
                Case eField.QuoteNo
                    Select Case Value
                        ' Today's date is captured as a quoted string when the property is set,
                        ' not when the fragment is used. Yes means the validity date is strictly
                        ' before today. No means on or after today, so a quote valid until today
                        ' still counts as not expired.
                        Case eBoolean.Yes : fsFindExpired = " AND QuoteWETill <'" & Today.ToString("yyy-MM-dd") & "' "
                        Case eBoolean.No : fsFindExpired = " AND QuoteWETill >='" & Today.ToString("yyy-MM-dd") & "' "
                        Case Else
                    End Select
                Case eField.OfferNo
                    Select Case Value
                        Case eBoolean.Yes : fsFindExpired = " AND OfferWETill <'" & Today.ToString("yyy-MM-dd") & "' "
                        Case eBoolean.No : fsFindExpired = " AND OfferWETill >='" & Today.ToString("yyy-MM-dd") & "' "
                        Case Else
                    End Select
                Case eField.SupplierWithQuote
                    Select Case Value
                        Case eBoolean.Yes : fsFindExpired = " AND QuoteWETill <'" & Today.ToString("yyy-MM-dd") & "' "
                        Case eBoolean.No : fsFindExpired = " AND QuoteWETill >='" & Today.ToString("yyy-MM-dd") & "' "
                        Case Else
                    End Select
                Case eField.CustomerWithOffer
                    Select Case Value
                        Case eBoolean.Yes : fsFindExpired = " AND OfferWETill <'" & Today.ToString("yyy-MM-dd") & "' "
                        Case eBoolean.No : fsFindExpired = " AND OfferWETill >='" & Today.ToString("yyy-MM-dd") & "' "
                        Case Else
                    End Select
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_Find"), System.ComponentModel.Description("Find by Printed")> _
    Public WriteOnly Property FindByPrint() As eBoolean
        Set(ByVal Value As eBoolean)
            ' None clears the fragment and exits. Yes becomes 1 and No becomes 0 in iPrint.
            If Value = eBoolean.None Then
                fsFindPrint = ""
                Exit Property
            End If
            iPrint = IIf(Value = eBoolean.Yes, 1, 0)
            ' A supplier-with-document field and the matching document-number field map to the
            ' same print flag; for example, both SupplierWithPurchase and PurchaseNo test
            ' PurchaseInstPrint.
            Select Case _DisplayField
                Case eField.SupplierWithPurchase : fsFindPrint = " AND PurchaseInstPrint =" & iPrint
                Case eField.SupplierWithReturn : fsFindPrint = " AND ReturnInstPrint =" & iPrint
                Case eField.SupplierWithBillDebit : fsFindPrint = " AND DebitInstPrint =" & iPrint
                Case eField.CustomerWithOrder : fsFindPrint = " AND OrderInstPrint =" & iPrint
                Case eField.CustomerWithDelivery : fsFindPrint = " AND DeliveryInstPrint =" & iPrint
                Case eField.CustomerWithInvoice : fsFindPrint = " AND InvoiceInstPrint =" & iPrint
                Case eField.CustomerWithSale : fsFindPrint = " AND SaleInstPrint =" & iPrint
                Case eField.PurchaseNo : fsFindPrint = " AND PurchaseInstPrint =" & iPrint
                Case eField.BillDebitNo : fsFindPrint = " AND DebitInstPrint =" & iPrint
                Case eField.MaterialReturnNo : fsFindPrint = " AND ReturnInstPrint =" & iPrint
                Case eField.OrderNo : fsFindPrint = " AND OrderInstPrint =" & iPrint
                Case eField.DeliveryNo : fsFindPrint = " AND DeliveryInstPrint =" & iPrint
                Case eField.InvoiceNo : fsFindPrint = " AND InvoiceInstPrint =" & iPrint
                Case eField.SaleNo : fsFindPrint = " AND SaleInstPrint =" & iPrint
                ' VoucherNo is the only case whose column does not follow the "InstPrint" pattern.
                ' Display fields not listed leave fsFindPrint unchanged.
                Case eField.VoucherNo : fsFindPrint = " AND VoucherPrint =" & iPrint
            End Select
        End Set
    End Property

End Class
