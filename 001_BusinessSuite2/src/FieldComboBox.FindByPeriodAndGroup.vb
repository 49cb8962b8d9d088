#Region "   Developer's Developer Note"

'In this code, we may find many similar codes for colors and fonts, sure it could
'be written in their functions and sure code would be few hundred lines shorter,
'but I "Code To Style" it.
#End Region '"Developer Note"

#Region "   Option Statements and Imports"
Imports System.ComponentModel
#End Region '"Imports"

Partial Public Class FieldComboBox
    Inherits ComboBox

#Region "Class FieldComboBox Temp Properties"
    ''--Not used can use FindFromDate and FindTillDate
    ''-- IF ANY THEN BOTH DATES SPECIFIED
    ''' <summary>
    ''' Setting only the start date gives an open-ended range. For example, 2020-03-01 with no
    ''' end date gives BETWEEN '2020-03-01' AND '2078-12-31'.
    ''' </summary>
    <Category("_Find"), Description("Find From particular date, till 12/31/2078 if unspecified")> _
    Public WriteOnly Property FindFromDate() As Date
        Set(ByVal value As Date)
            ' The value is stored before the Nothing test. Clearing the start therefore leaves
            ' _FindFromDate at Date.MinValue, and a later FindTillDate treats the start as unset
            ' and falls back to 1920-01-01.
            _FindFromDate = value
            ' For a Date, Nothing is Date.MinValue. Assigning it empties the period fragment and
            ' clears _FindByDate, and the stored end date is left as it was.
            If value = Nothing Then
                fsFindPeriod = ""
                _FindByDate = Nothing
                Exit Property
            End If
            ' An unset end date is Date.MinValue, which is earlier than any real start, so it also
            ' enters this block; the inner test then tells "unset" apart from "earlier than
            ' start". An end on or after the start is kept. Example: start 2020-03-10 with end
            ' 2020-03-05 pulls the end up to 2020-03-10, giving a one-day range.
            If _FindTillDate < _FindFromDate Then
                If _FindTillDate = Nothing Then
                    _FindTillDate = New Date(2078, 12, 31)
                Else
                    _FindTillDate = _FindFromDate
                End If
            End If
            With Me
                ' The date column is chosen from _DisplayField at the moment this setter runs.
                ' Paired fields such as PurchaseNo and PurchaseNoToBill share one column. For a
                ' field not listed here, fsFindPeriod keeps its previous text. Each fragment
                ' starts with " AND", so it is appended to a condition that already exists.
                Select Case _DisplayField
                    Case eField.PurchaseNo
                        ' Both dates are cut to their date part and written as quoted text. A
                        ' start of 2020-03-01 and an end of 2020-06-30 give " AND PurchaseDate
                        ' BETWEEN '2020-03-01' AND '2020-06-30' ".
                        .fsFindPeriod = " AND PurchaseDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.PurchaseNoToBill
                        .fsFindPeriod = " AND PurchaseDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.ReceiveNo
                        .fsFindPeriod = " AND ReceiveDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.ReceiveNoToBill
                        .fsFindPeriod = " AND ReceiveDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.BuyNo
                        .fsFindPeriod = " AND BuyDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DiscrepancyNo
                        .fsFindPeriod = " AND DiscrepancyDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialReturnNo
                        .fsFindPeriod = " AND ReturnDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialDisposeNo
                        .fsFindPeriod = " AND DisposeDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialReplaceNo
                        .fsFindPeriod = " AND ReplaceDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.BillDebitNo
                        .fsFindPeriod = " AND BillDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.OrderNo
                        .fsFindPeriod = " AND OrderDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.OrderNoToInvoice
                        .fsFindPeriod = " AND OrderDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DeliveryNo
                        .fsFindPeriod = " AND DeliveryDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DeliveryNoToInvoice
                        .fsFindPeriod = " AND DeliveryDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.InvoiceNo
                        .fsFindPeriod = " AND InvoiceDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.SaleNo
                        .fsFindPeriod = " AND SaleDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.VoucherNo
                        .fsFindPeriod = " AND VoucherDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "

                End Select
            End With
            ' Setting the start always clears _FindByDate, so a range set last replaces whatever
            ' _FindByDate held.
            _FindByDate = Nothing
        End Set
    End Property
    <Category("_Find"), Description("Find Till particular date, from 1/1/1920 if unspecified")> _
    Public WriteOnly Property FindTillDate() As Date
        Set(ByVal value As Date)
            ' As with the start date, the new end is stored even when it is Nothing. A cleared end
            ' stays at Date.MinValue, and a later FindFromDate fills it with 2078-12-31.
            _FindTillDate = value
            If value = Nothing Then
                fsFindPeriod = ""
                _FindByDate = Nothing
                Exit Property
            End If
            ' An unset start is MinValue and is never greater than a real till date, so it is
            ' tested on its own. The inner test tells "unset" apart from "later than till".
            If _FindFromDate > _FindTillDate OrElse _FindFromDate = Nothing Then
                ' Example: end 2021-06-30 with no start gives start 1920-01-01. End 2020-03-05
                ' with start 2020-03-10 moves the start down to 2020-03-05.
                If _FindFromDate = Nothing Then
                    _FindFromDate = New Date(1920, 1, 1)
                Else
                    _FindFromDate = _FindTillDate
                End If
            End If
            ' The two setters reach the same range in either order. Start 2020-03-01 then end
            ' 2020-06-30 first fills the end with 2078-12-31 and then replaces it. The reverse
            ' order first fills the start with 1920-01-01 and then replaces it. Both end as
            ' BETWEEN '2020-03-01' AND '2020-06-30'.
            With Me
                ' This is the same column table as in FindFromDate. A new document type must be
                ' added to both Select blocks, or one setter will leave fsFindPeriod unchanged for
                ' that type.
                Select Case _DisplayField
                    Case eField.PurchaseNo
                        .fsFindPeriod = " AND PurchaseDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.PurchaseNoToBill
                        .fsFindPeriod = " AND PurchaseDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.ReceiveNo
                        .fsFindPeriod = " AND ReceiveDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.ReceiveNoToBill
                        .fsFindPeriod = " AND ReceiveDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.BuyNo
                        .fsFindPeriod = " AND BuyDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DiscrepancyNo
                        .fsFindPeriod = " AND DiscrepancyDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialReturnNo
                        .fsFindPeriod = " AND ReturnDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialDisposeNo
                        .fsFindPeriod = " AND DisposeDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialReplaceNo
                        .fsFindPeriod = " AND ReplaceDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.BillDebitNo
                        .fsFindPeriod = " AND BillDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.OrderNo
                        .fsFindPeriod = " AND OrderDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.OrderNoToInvoice
                        .fsFindPeriod = " AND OrderDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DeliveryNo
                        .fsFindPeriod = " AND DeliveryDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DeliveryNoToInvoice
                        .fsFindPeriod = " AND DeliveryDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.InvoiceNo
                        .fsFindPeriod = " AND InvoiceDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.SaleNo
                        .fsFindPeriod = " AND SaleDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.VoucherNo
                        .fsFindPeriod = " AND VoucherDate BETWEEN '" & _FindFromDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDate.Date.ToString("yyy-MM-dd") & "' "

                End Select
            End With
            ' This matches FindFromDate, so whichever end of the range is set last, _FindByDate
            ' ends up cleared.
            _FindByDate = Nothing
        End Set
    End Property

    '************* Specific to Some Binding Source
    ''' <summary>
    ''' Unlike the other fragments, this one has no leading AND, so it must open the condition
    ''' or be joined by the caller. Levels widen in steps: Incharge allows 0–2, Employee 0–5,
    ''' Designer any non-negative ID, and Deny matches only 8. Values not listed keep the
    ''' previous fragment.
    ''' </summary>
    Public WriteOnly Property FindByLicenseFor() As eLicenseFor
        Set(ByVal value As eLicenseFor)
            With Me
                Select Case value
                    Case eLicenseFor.Deny
                        ' The Deny value 8 lies outside the Incharge and Employee ranges but
                        ' inside the open Designer range.
                        .fsFindLicenseFor = " AccessID =8 "
                    Case eLicenseFor.Incharge
                        .fsFindLicenseFor = " AccessID >=0 AND AccessID <=2 "
                    Case eLicenseFor.Employee
                        .fsFindLicenseFor = " AccessID >=0 AND AccessID <=5 "
                    Case eLicenseFor.Designer
                        ' Designer has no upper bound, so it matches every ID the other levels
                        ' allow, including 8.
                        .fsFindLicenseFor = " AccessID >=0 "
                End Select
            End With  'eLicenseFor
        End Set
    End Property

    ''' <summary>
    ''' These fragments start with " AND", unlike FindByLicenseFor, so they are appended after
    ''' another condition. All empties the fragment, and values not listed keep the previous one.
    ''' </summary>
    Public WriteOnly Property FindByPersonGroup() As ePersonGroup
        Set(ByVal value As ePersonGroup)
            With Me
                Select Case value
                    Case ePersonGroup.All
                        .fsFindPersonGroup = ""
                    Case ePersonGroup.Employee
                        .fsFindPersonGroup = " AND EmployeePerID >0 "
                    Case ePersonGroup.Incharge
                        ' All three person IDs must be positive at the same time, so a row with
                        ' only SupplierPerID set does not match Incharge.
                        .fsFindPersonGroup = " AND (BankPerID >0 AND SupplierPerID >0 AND CustomerPerID >0) "
                End Select
            End With  'ePersonGroup
        End Set
    End Property
    ''' <summary>
    ''' None matches rows whose four IDs are all 0, while Unspecified matches rows whose four IDs
    ''' are all NULL. In SQL a NULL is never equal to 0, so a row with a NULL ID never matches None.
    ''' Bank, Supplier and Customer require a positive ID, while Organization accepts 0 as well.
    ''' </summary>
    Public WriteOnly Property FindByCompanyGroup() As eCompanyGroup
        Set(ByVal value As eCompanyGroup)
            With Me
                Select Case value
                    Case eCompanyGroup.None
                        .fsFindCompanyGroup = " AND (BankID =0 AND SupplierID =0 AND CustomerID =0 AND OrganizationOrgID =0) "
                    Case eCompanyGroup.All
                        .fsFindCompanyGroup = ""
                    Case eCompanyGroup.Unspecified
                        .fsFindCompanyGroup = " AND (BankID IS NULL AND SupplierID IS NULL AND CustomerID IS NULL AND OrganizationOrgID IS NULL) "
                    Case eCompanyGroup.Bank
                        .fsFindCompanyGroup = " AND (BankID >0) "
                    Case eCompanyGroup.Supplier
                        .fsFindCompanyGroup = " AND (SupplierID >0) "
                    Case eCompanyGroup.Customer
                        .fsFindCompanyGroup = " AND (CustomerID >0) "
                    Case eCompanyGroup.Organization
                        .fsFindCompanyGroup = " AND (OrganizationOrgID >=0) "

                End Select
            End With  'eCompanyGroup
        End Set
    End Property

    ''' <summary>
    ''' This takes the same eCompanyGroup values as FindByCompanyGroup but writes fs濾PersonGroup and
    ''' tests EmployeeOrgID in place of OrganizationOrgID. It has no None case, so passing None
    ''' leaves the previous fragment in place.
    ''' </summary>
    Public WriteOnly Property 濾PersonGroup() As eCompanyGroup
        Set(ByVal value As eCompanyGroup)
            With Me
                Select Case value
                    Case eCompanyGroup.All
                        .fs濾PersonGroup = ""
                    Case eCompanyGroup.Unspecified
                        .fs濾PersonGroup = " AND (BankID IS NULL AND SupplierID IS NULL AND CustomerID IS NULL AND EmployeeOrgID IS NULL) "
                    Case eCompanyGroup.Bank
                        .fs濾PersonGroup = " AND (BankID >0) "
                    Case eCompanyGroup.Supplier
                        .fs濾PersonGroup = " AND (SupplierID >0) "
                    Case eCompanyGroup.Customer
                        .fs濾PersonGroup = " AND (CustomerID >0) "
                    Case eCompanyGroup.Organization
                        .fs濾PersonGroup = " AND (EmployeeOrgID >=0) "

                End Select
            End With  'eCompanyGroup
        End Set
    End Property

    ''' <summary>
    ''' Unspecified needs both item IDs to be NULL. Material and Product each check only their own
    ''' ID, so a row with both IDs positive matches either choice.
    ''' </summary>
    Public WriteOnly Property FindByItemGroup() As eItemGroup
        Set(ByVal value As eItemGroup)
            With Me
                Select Case value
                    Case eItemGroup.All
                        .fsFindItemGroup = ""
                    Case eItemGroup.Unspecified
                        .fsFindItemGroup = " AND (MaterialItmID IS NULL AND ProductItmID IS NULL) "
                    Case eItemGroup.Material
                        .fsFindItemGroup = " AND (MaterialItmID >0) "
                    Case eItemGroup.Product
                        .fsFindItemGroup = " AND (ProductItmID >0) "
                End Select
            End With  'eItemGroup
        End Set
    End Property

    ''' <summary>
    ''' IsReceipt is compared with 1 and 0, so a row where it is NULL matches neither Receipt nor
    ''' PaymentVoucher. Such a row appears only under All, which empties the fragment.
    ''' </summary>
    Public WriteOnly Property FindByVoucherType() As eVoucherType
        Set(ByVal value As eVoucherType)
            With Me
                Select Case value
                    Case eVoucherType.All
                        .fsFindVoucherType = ""
                    Case eVoucherType.Receipt
                        .fsFindVoucherType = " AND IsReceipt =1  "
                    Case eVoucherType.PaymentVoucher
                        .fsFindVoucherType = " AND IsReceipt =0 "
                End Select
            End With  'eVoucherType
        End Set
    End Property

    ''------------------------ Viewing Only
    ''-- Popular English Prefixes as G.C, Ph.D, H.E and FONT
    ''          G.C arrives in front of the name
    ''           Ph.D arrives at the back of the name
    ''            H.E is coined in front with "His Excellency" the whole as in
    ''           H.E The President
    ''            FONT is a leading and a trailing prefix
    ''Popular English Suffixes as Jr, Sr. III,
    ''' <summary>
    ''' The value is a SaluteID or a code. 0 means any non-negative ID, -2 means exactly 0, and
    ''' -3 means any positive ID. Every other value, -1 included, becomes an exact match, such
    ''' as " SaluteID = 7 ". The fragment has no leading AND.
    ''' </summary>
    <Category("_View"), Description("View by SaluteID - Leading")> _
    Public WriteOnly Property ViewBySaluteID() As Integer
        Set(ByVal value As Integer)
            ' The codes 0, -2 and -3 are tested before Case Else, so they can never be used as
            ' exact SaluteID values.
            Select Case value
                Case 0 : vsViewBySaluteID = " SaluteID >=0 "
                Case -2 : vsViewBySaluteID = " SaluteID =0 "
                Case -3 : vsViewBySaluteID = " SaluteID >0 "
                Case Else : vsViewBySaluteID = " SaluteID = " & value.ToString
            End Select
            ' The fragment is stored whatever the display field is, but sbrViewSalute runs only
            ' when _DisplayField is Salute. For any other field the setter just records the new
            ' fragment.
            Select Case _DisplayField
                Case eField.Salute : sbrViewSalute()
            End Select
        End Set
    End Property

    <Category("_View"), Description("View by GenderID - Leading")> _
    Public WriteOnly Property ViewByGenderID() As Integer
        Set(ByVal value As Integer)
            ' The codes are the same as in ViewBySaluteID: 0 means any non-negative GenderID, -2
            ' exactly 0, and -3 any positive ID. Any other value becomes an exact match, so 5
            ' gives " GenderID = 5 ". As with that property, the fragment has no leading AND.
            Select Case value
                Case 0 : vsViewByGenderID = " GenderID >=0 "
                Case -2 : vsViewByGenderID = " GenderID =0 "
                Case -3 : vsViewByGenderID = " GenderID >0 "
                Case Else : vsViewByGenderID = " GenderID = " & value.ToString
            End Select
            ' sbrViewGender is called only when _DisplayField is Gender. Otherwise the new
            ' fragment is only stored.
            Select Case _DisplayField
                Case eField.Gender : sbrViewGender()
            End Select
        End Set
    End Property
#End Region '"Class FieldComboBox Temp Properties"

End Class
