' Declares the enumerations and the one structure nested in NebulaClass, with no executable code.
' Option Strict Off lets this file use implicit narrowing conversions and late binding. No enum
' member is given a value, so each takes an Integer from 0 in declaration order. Any code that
' stores, casts or compares them numerically depends on that order. The structure is a flat record
' of public String and Boolean fields grouped by topic. As a value type it is copied whole on
' assignment or when passed ByVal.
Option Strict Off
Option Explicit On

Partial Public Class NebulaClass
    ''' <summary>
    ''' Values run from ALL = 0 to APPLICATION = 5. Adding a member anywhere but the end renumbers
    ''' every member after it, which changes the meaning of any integer already stored or cast from
    ''' this enum.
    ''' </summary>
    Enum ePOP
        ALL
        NONE
        SQL
        SYSTEM
        ''' <summary>
        ''' THROW_EX has the value 4.
        ''' </summary>
        THROW_EX
        APPLICATION
    End Enum
    '
    Enum eTimeUnit
        ''' <summary>
        ''' None = 0 and Auto = 1 come before the concrete units, so Tick = 2 through Day = 8 ascend
        ''' from the smallest unit to the largest. A numeric comparison between units holds only
        ''' while this order is kept.
        ''' </summary>
        None
        Auto
        Tick
        MicroSecond
        MilliSecond
        Second
        Minute
        Hour
        Day
    End Enum
    '
    Enum eExist
        ''' <summary>
        ''' Yes is 0 and No is 1. Under Option Strict Off an implicit or CBool conversion of
        ''' eExist.Yes gives False and of eExist.No gives True. Compare against the members instead
        ''' of treating the value as a Boolean.
        ''' </summary>
        Yes
        No
        Err
        Redirect
    End Enum
    '
    Enum eDateArrangement
        ''' <summary>
        ''' YMD = 0, DMY = 1 and MDY = 2. Each name spells the order of the year, month and day
        ''' parts.
        ''' </summary>
        YMD
        DMY
        MDY
    End Enum
    '
    Enum eOS
        ''' <summary>
        ''' Values follow listing order, from WIN95 = 0 to SVR12 = 12, with WINXP = 5 and WIN7 = 10.
        ''' A range test such as &gt;= WINXP only means something while new members are appended at
        ''' the end, not inserted.
        ''' </summary>
        WIN95
        NT4
        WIN98
        WINME
        WIN2K
        WINXP
        SVR03
        VISTA
        SVR08
        SVR08R2
        WIN7
        WIN8
        SVR12
    End Enum
    '
    Structure struPADContent
        ''' <summary>
        ''' Fields declared with Dim inside a Structure are Public. In a new instance every String
        ''' is Nothing and every Boolean is False, so readers must handle Nothing for any field not
        ''' yet filled.
        ''' </summary>
        Dim MASTER_PAD_VERSION As String
        Dim MASTER_PAD_EDITOR As String
        Dim MASTER_PAD_INFO As String

        ''' <summary>
        ''' Postal and web details are all free-text strings with no format enforced here.
        ''' </summary>
        Dim Company_Name As String
        Dim Address_1 As String
        Dim Address_2 As String
        Dim City_Town As String
        Dim State_Province As String
        Dim Zip_Postal_Code As String
        Dim Country As String
        Dim Company_WebSite_URL As String

        ''' <summary>
        ''' Names, mail addresses and phone numbers are stored as separate plain strings.
        ''' </summary>
        Dim Author_First_Name As String
        Dim Author_Last_Name As String
        Dim Author_Email As String
        Dim Contact_First_Name As String
        Dim Contact_Last_Name As String
        Dim Contact_Email As String
        Dim Sales_Email As String
        Dim Support_Email As String
        Dim General_Email As String
        Dim Sales_Phone As String
        Dim Support_Phone As String
        Dim General_Phone As String
        Dim Fax_Phone As String

        Dim Program_Name As String
        Dim Program_Version As String
        ''' <summary>
        ''' The release date is held both as separate month, day and year strings and as one
        ''' combined string. Nothing in this structure keeps the two forms in step, so code that
        ''' sets one form should also set the other.
        ''' </summary>
        Dim Program_Release_Month As String
        Dim Program_Release_Day As String
        Dim Program_Release_Year As String
        Dim Program_Release_Date As String
        ''' <summary>
        ''' Cost values are strings, so they must be parsed before any arithmetic or comparison.
        ''' </summary>
        Dim Program_Cost_Dollars As String
        Dim Program_Cost_Other_Code As String
        Dim Program_Cost_Other As String
        Dim Program_Type As String
        Dim Program_Release_Status As String
        Dim Program_Install_Support As String
        Dim Program_OS_Support As String
        Dim Program_Language As String
        Dim Program_Change_Info As String
        Dim Program_Specific_Category As String
        Dim Program_Category_Class As String
        Dim Program_System_Requirements As String

        ''' <summary>
        ''' The same size is kept in three unit forms, all as strings. Each must be parsed before
        ''' arithmetic, and all three should be updated together.
        ''' </summary>
        Dim File_Size_Bytes As String
        Dim File_Size_K As String
        Dim File_Size_MB As String

        ''' <summary>
        ''' Has_Expire_Info is a String, not a Boolean like the flags further down, so it is tested
        ''' by its text.
        ''' </summary>
        Dim Has_Expire_Info As String
        Dim Expire_Count As String
        Dim Expire_Based_On As String
        Dim Expire_Other_Info As String
        ''' <summary>
        ''' The expiry date uses the same split-plus-combined layout as the release date, with the
        ''' same need to keep both forms consistent.
        ''' </summary>
        Dim Expire_Month As String
        Dim Expire_Day As String
        Dim Expire_Year As String
        Dim Expire_Date As String
        Dim Expire_Information As String

        Dim Keywords As String
        Dim Char_Desc_45 As String
        Dim Char_Desc_80 As String
        Dim Char_Desc_250 As String
        Dim Char_Desc_450 As String
        Dim Char_Desc_2000 As String

        Dim Application_Info_URL As String
        Dim Application_Order_URL As String
        Dim Application_Screenshot_URL As String
        Dim Application_Icon_URL As String
        Dim Application_XML_File_URL As String
        Dim Primary_Download_URL As String
        Dim Secondary_Download_URL As String
        Dim Additional_Download_URL_1 As String
        Dim Additional_Download_URL_2 As String

        Dim Distribution_Permissions As String
        Dim EULA As String

        Dim Affiliates_FORM As String
        Dim Affiliates_VERSION As String
        Dim Affiliates_URL As String
        Dim Affiliates_Information_Page As String

        ''' <summary>
        ''' Each partner group repeats the same four string fields: order page, vendor ID, product
        ''' ID and maximum commission rate. A new partner following the pattern needs all four
        ''' fields plus a matching Use_ flag.
        ''' </summary>
        Dim Affiliates_Avangate_Order_Page As String
        Dim Affiliates_Avangate_Vendor_ID As String
        Dim Affiliates_Avangate_Product_ID As String
        Dim Affiliates_Avangate_Maximum_Commission_Rate As String

        Dim Affiliates_BMTMicro_Order_Page As String
        Dim Affiliates_BMTMicro_Vendor_ID As String
        Dim Affiliates_BMTMicro_Product_ID As String
        Dim Affiliates_BMTMicro_Maximum_Commission_Rate As String

        Dim Affiliates_Cleverbridge_Order_Page As String
        Dim Affiliates_Cleverbridge_Vendor_ID As String
        Dim Affiliates_Cleverbridge_Product_ID As String
        Dim Affiliates_Cleverbridge_Maximum_Commission_Rate As String

        Dim Affiliates_clixGalore_Order_Page As String
        Dim Affiliates_clixGalore_Vendor_ID As String
        Dim Affiliates_clixGalore_Product_ID As String
        Dim Affiliates_clixGalore_Maximum_Commission_Rate As String

        Dim Affiliates_CommissionJunction_Order_Page As String
        Dim Affiliates_CommissionJunction_Vendor_ID As String
        Dim Affiliates_CommissionJunction_Product_ID As String
        Dim Affiliates_CommissionJunction_Maximum_Commission_Rate As String

        Dim Affiliates_DigiBuy_Order_Page As String
        Dim Affiliates_DigiBuy_Vendor_ID As String
        Dim Affiliates_DigiBuy_Product_ID As String
        Dim Affiliates_DigiBuy_Maximum_Commission_Rate As String

        Dim Affiliates_DigitalCandle_Order_Page As String
        Dim Affiliates_DigitalCandle_Vendor_ID As String
        Dim Affiliates_DigitalCandle_Product_ID As String
        Dim Affiliates_DigitalCandle_Maximum_Commission_Rate As String

        Dim Affiliates_Emetrix_Order_Page As String
        Dim Affiliates_Emetrix_Vendor_ID As String
        Dim Affiliates_Emetrix_Product_ID As String
        Dim Affiliates_Emetrix_Maximum_Commission_Rate As String

        Dim Affiliates_eSellerate_Order_Page As String
        Dim Affiliates_eSellerate_Vendor_ID As String
        Dim Affiliates_eSellerate_Product_ID As String
        Dim Affiliates_eSellerate_Maximum_Commission_Rate As String

        Dim Affiliates_Kagi_Order_Page As String
        Dim Affiliates_Kagi_Vendor_ID As String
        Dim Affiliates_Kagi_Product_ID As String
        Dim Affiliates_Kagi_Maximum_Commission_Rate As String

        Dim Affiliates_LinkShare_Order_Page As String
        Dim Affiliates_LinkShare_Vendor_ID As String
        Dim Affiliates_LinkShare_Product_ID As String
        Dim Affiliates_LinkShare_Maximum_Commission_Rate As String

        Dim Affiliates_NorthStarSol_Order_Page As String
        Dim Affiliates_NorthStarSol_Vendor_ID As String
        Dim Affiliates_NorthStarSol_Product_ID As String
        Dim Affiliates_NorthStarSol_Maximum_Commission_Rate As String

        Dim Affiliates_OneNetworkDirect_Order_Page As String
        Dim Affiliates_OneNetworkDirect_Vendor_ID As String
        Dim Affiliates_OneNetworkDirect_Product_ID As String
        Dim Affiliates_OneNetworkDirect_Maximum_Commission_Rate As String

        Dim Affiliates_Order1_Order_Page As String
        Dim Affiliates_Order1_Vendor_ID As String
        Dim Affiliates_Order1_Product_ID As String
        Dim Affiliates_Order1_Maximum_Commission_Rate As String

        Dim Affiliates_Osolis_Order_Page As String
        Dim Affiliates_Osolis_Vendor_ID As String
        Dim Affiliates_Osolis_Product_ID As String
        Dim Affiliates_Osolis_Maximum_Commission_Rate As String

        Dim Affiliates_Plimus_Order_Page As String
        Dim Affiliates_Plimus_Vendor_ID As String
        Dim Affiliates_Plimus_Product_ID As String
        Dim Affiliates_Plimus_Maximum_Commission_Rate As String

        Dim Affiliates_Regnet_Order_Page As String
        Dim Affiliates_Regnet_Vendor_ID As String
        Dim Affiliates_Regnet_Product_ID As String
        Dim Affiliates_Regnet_Maximum_Commission_Rate As String

        Dim Affiliates_Regnow_Order_Page As String
        Dim Affiliates_Regnow_Vendor_ID As String
        Dim Affiliates_Regnow_Product_ID As String
        Dim Affiliates_Regnow_Maximum_Commission_Rate As String

        Dim Affiliates_Regsoft_Order_Page As String
        Dim Affiliates_Regsoft_Vendor_ID As String
        Dim Affiliates_Regsoft_Product_ID As String
        Dim Affiliates_Regsoft_Maximum_Commission_Rate As String

        Dim Affiliates_ShareIt_Order_Page As String
        Dim Affiliates_ShareIt_Vendor_ID As String
        Dim Affiliates_ShareIt_Product_ID As String
        Dim Affiliates_ShareIt_Maximum_Commission_Rate As String

        Dim Affiliates_Shareasale_Order_Page As String
        Dim Affiliates_Shareasale_Vendor_ID As String
        Dim Affiliates_Shareasale_Product_ID As String
        Dim Affiliates_Shareasale_Maximum_Commission_Rate As String

        Dim Affiliates_SWReg_Order_Page As String
        Dim Affiliates_SWReg_Vendor_ID As String
        Dim Affiliates_SWReg_Product_ID As String
        Dim Affiliates_SWReg_Maximum_Commission_Rate As String

        Dim Affiliates_VFree_Order_Page As String
        Dim Affiliates_VFree_Vendor_ID As String
        Dim Affiliates_VFree_Product_ID As String
        Dim Affiliates_VFree_Maximum_Commission_Rate As String

        ''' <summary>
        ''' These summary flags start False in a new instance, so a False value cannot tell "checked
        ''' and absent" from "never set".
        ''' </summary>
        Dim Has_PADRing As Boolean
        Dim Has_PADMap As Boolean
        Dim By_Robosoft As Boolean
        Dim Has_Affiliate As Boolean
        Dim Missing_Critical_Information As Boolean

        ''' <summary>
        ''' There is one Use_ flag per partner name. The list has 25 flags against 23 four-field
        ''' groups above, so two flags have no order-page fields to pair with.
        ''' </summary>
        Dim Use_Avangate As Boolean
        Dim Use_BMTMicro As Boolean
        Dim Use_Cleverbridge As Boolean
        Dim Use_clixGalore As Boolean
        Dim Use_CommissionJunction As Boolean
        Dim Use_DigiBuy As Boolean
        Dim Use_DigitalCandle As Boolean
        Dim Use_Emetrix As Boolean
        Dim Use_eSellerate As Boolean
        Dim Use_Kagi As Boolean
        Dim Use_LinkShare As Boolean
        Dim Use_NorthStarSol As Boolean
        Dim Use_OneNetworkDirect As Boolean
        Dim Use_Order1 As Boolean
        Dim Use_Osolis As Boolean
        Dim Use_Plimus As Boolean
        Dim Use_Regnet As Boolean
        Dim Use_Regnow As Boolean
        Dim Use_Regsoft As Boolean
        Dim Use_ShareIt As Boolean
        Dim Use_Shareasale As Boolean
        Dim Use_SWReg As Boolean
        Dim Use_VShare As Boolean
        Dim Use_VFree As Boolean
        Dim Use_Yaskifo As Boolean

        ''' <summary>
        ''' This location is stored as a plain string, with no structured path or URI type.
        ''' </summary>
        Dim PADmap_Location As String

        ''' <summary>
        ''' Membership details are strings, including the number field, so numeric use requires
        ''' parsing.
        ''' </summary>
        Dim ASP_FORM As String
        Dim ASP_Member As String
        Dim ASP_Member_Number As String
    End Structure
    '
    Enum eDatabaseRole
        ''' <summary>
        ''' Values run from DataReader = 0 to AccessAdmin = 5, so SecurityAdmin here is 4.
        ''' </summary>
        DataReader
        DenyDataReader
        DataWriter
        DenyDataWriter
        SecurityAdmin
        AccessAdmin
    End Enum
    '
    Enum eServerRole
        ''' <summary>
        ''' SecurityAdmin here is 1, while eDatabaseRole.SecurityAdmin is 4. The two same-named
        ''' members cannot be converted across enums through their integers, and each must be
        ''' qualified by its enum name.
        ''' </summary>
        SystemAdmin
        SecurityAdmin
    End Enum
End Class
