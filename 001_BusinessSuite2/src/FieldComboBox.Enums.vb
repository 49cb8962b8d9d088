' Declares the option enumerations nested in the FieldComboBox partial class, which extends the
' Windows Forms ComboBox. The code here holds only type declarations and no behaviour. Except for
' eLicenseFor.Deny, no member is given an explicit value, so each takes the next integer in
' declaration order, starting at 0. Any code that stores or compares these as integers therefore
' depends on the order in which the members are written.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class FieldComboBox
    Inherits System.Windows.Forms.ComboBox

#Region "Combo Box Enumerations"

    '= Field ======================
    Enum eField
        ''' <summary>
        ''' NONE comes first and so equals 0, which makes it the value of any eField variable that
        ''' has not been assigned.
        ''' </summary>
        NONE

        '= Commone Field ==============
        AccessLevel
        Salute
        Gender
        Field
        FieldWithCompany

        '= Category ===================
        Category
        CategoryWithItem

        '= Country ====================
        CountryWithEmployee
        CountryWithCompany
        CountryWithPerson
        CountryName
        StateName
        CityName

        '= Department =================
        DepartmentName
        DepartmentWithEmployee

        '= Title =======================
        TitleName
        TitleWithEmployee

        '= Form =========================
        FormTypeName
        ReportTypeName

        '= Account =======================
        AccountTypeName
        AccountTypeWithAccount

        '= Software =================
        SoftwareGroup
        SoftwareCategory

        '= Unit ======================
        UnitSign

        '= Currency =================
        CurrencyName

        '= Payment Mode ================
        PaymentMode

        '= Ship Method =================
        ShipMethod

        '= Contact
        OrganizationWithPerson

        '= Simplify =====================
        Company
        Person
        PersonForAllOrganization
        Bank
        CompanyWithAccount
        AccountNo
        AccountWithTransact

        '= Employee ==================
        Employee
        Position

        '= Form ========================
        FormName                   '= All Form that categorize by Type (Module Defined)
        ReportName

        '= Document ==============
        Document
        DirectoryContent
        '= Software
        Software

        ''' <summary>
        ''' Members are numbered straight through the whole enum, so adding or moving one here
        ''' shifts the integer of every member below it, up to DirectoryType.
        ''' </summary>
        Supplier
        SupplierWithQuote
        SupplierWithQuotePurchase
        SupplierWithPurchaseUnBill
        SupplierWithPurchase
        SupplierWithReceiveUnPaid
        SupplierWithReceive
        SupplierWithBuy
        SupplierWithDiscrepancyUnPaid
        SupplierWithDiscrepancy
        SupplierWithReturn
        SupplierWithBillDebit
        Customer
        CustomerWithOffer
        CustomerWithOfferOrder
        CustomerWithOrderUnPrint
        CustomerWithOrder
        CustomerWithDeliveryUnCollect
        CustomerWithDelivery
        CustomerWithInvoice
        CustomerWithSale
        Item
        Material
        Product

        '======== Simplified for Purchasing ==========
        QuoteNo
        OfferNo

        PurchaseNo
        PurchaseNoToBill
        PurchaseNoBillPaymentDone

        ReceiveNo
        ReceiveNoToBill

        BuyNo

        DiscrepancyNo

        MaterialReturnNo
        MaterialDisposeNo
        MaterialReplaceNo
        BillDebitNo

        '======== Selling =======================
        OrderNo
        OrderNoToInvoice
        OrderNoCollectionDone
        OrderNoInvoiceInstPrint

        DeliveryNo
        DeliveryNoToInvoice

        InvoiceNo
        SaleNo
        VoucherNo

        DirectoryType
    End Enum

    '= Category ======================
    Public Enum eItemGroup
        ''' <summary>
        ''' All is 0 and therefore the default for an unassigned eItemGroup, ahead of Unspecified
        ''' (1), Material (2) and Product (3).
        ''' </summary>
        All
        Unspecified
        Material
        Product
    End Enum

    '= Company, etc ==============
    Public Enum eCompanyGroup
        ''' <summary>
        ''' None (0) is kept separate from All (1), so an unassigned eCompanyGroup is not read as a
        ''' request for every group.
        ''' </summary>
        None
        All
        Unspecified
        Bank
        Supplier
        Customer
        Organization
    End Enum

    'Enum eEditable (declared in FieldComboBox.vb)
    '    Never
    '    OnlyIDZero
    '    Always
    '    NotAtIDZero
    'End Enum

    Enum ePersonGroup
        All
        Employee
        Incharge
    End Enum

    Public Enum eVoucherType
        All
        Receipt
        PaymentVoucher
    End Enum

    Enum eLicenseFor
        ''' <summary>
        ''' Deny is pinned to 0, and Incharge, Employee and Designer follow as 1, 2 and 3.
        ''' </summary>
        Deny = 0
        Incharge
        Employee
        Designer
    End Enum

    Public Enum eBoolean
        ''' <summary>
        ''' None sits at 0 so that an unset value is neither Yes nor No, which gives this enum a
        ''' third, undecided state that a plain Boolean cannot hold.
        ''' </summary>
        None
        Yes
        No
    End Enum

#End Region

End Class
