/*
 * Converts between table-name strings and EEnum.Table values, builds the SQL for copying, syncing,
 * selecting, filling and deleting table rows, and computes line-item totals. Every database method
 * calls 讀數據庫表名(EEnum.Table) first, which writes the caption and bracketed table name into shared
 * EVar fields that the method then reads. Those EVar fields keep whatever the last call wrote, so
 * they are shared state across calls, not per-call values. Each database method hands the finished
 * SQL to NSQL or 寫_含圖像 and shows a "Table Not available" box when it cannot build a statement. The
 * calculation methods chain into each other and report through NVar.DATA_READ.
 */
using System;
using System.Data;
using System.Windows.Forms;
using CalvaFen;

namespace Eagle2CSClass
{
    public static partial class EShare
    {
        #region 共用

        /// <summary>
        /// Writes rows for one table with up to five image byte arrays. An empty sDeleteID means a
        /// plain insert ("Copy"). Otherwise it deletes the rows whose Id is in sDeleteID and
        /// inserts in the same batch ("Synchronize"). sColumnList is appended right after the
        /// bracketed table name, so it must carry its own leading space and parentheses, e.g. "
        /// (Id,Name)". sValue is appended after "VALUES ". The image arrays are passed to 寫_含圖像
        /// unchanged, and ePopMessage is not read in this body.
        /// </summary>
        public static void 同抄資料_含圖像(EEnum.Table eTableName,
                                    string sColumnList,
                                    string sValue,
                                    string sDeleteID = "",
                                    byte[] gImage1   = null,
                                    byte[] gImage2   = null,
                                    byte[] gImage3   = null,
                                    byte[] gImage4   = null,
                                    byte[] gImage5   = null,
                                    NEnum.POP ePopMessage = NEnum.POP.Below)
        {
            // Must run first: it sets EVar.psTableName and EVar.psTableCaption, which the
            // statements and title below are built from.
            讀數據庫表名(eTableName);

            // Built on every call, but only sent when sDeleteID is non-empty. sDeleteID is placed
            // inside IN ( ) as given, so it must be a comma-separated Id list, e.g. "3,7,9" gives
            // "DELETE FROM [Bank] WHERE Id IN (3,7,9); ".
            EVar.sqlDelete = "DELETE FROM " + EVar.psTableName + " WHERE Id IN (" + sDeleteID + "); ";
            // Example: for Table.BANK with sColumnList " (Id,Name)", this gives "INSERT INTO
            // [Bank] (Id,Name) VALUES ", and sValue then completes it.
            EVar.sqlSQL    = "INSERT INTO " + EVar.psTableName + sColumnList + " VALUES ";

            // The title only distinguishes copy from synchronize. The same test picks which SQL is
            // sent below.
            if (sDeleteID == "")
            {
                EVar.sPopTitle = "Copy " + EVar.psTableCaption + " - " + NVar.DATABASE_ALIAS; 
            }
            else
            {
                EVar.sPopTitle = "Synchronize " + EVar.psTableCaption + " - " + NVar.DATABASE_ALIAS; 
            }

            // An empty sValue would leave a bare "VALUES " clause, so that case shows the message
            // instead of writing anything.
            if (EVar.sqlSQL != "" && sValue != "")
            {
                // The delete statement goes before the insert in one string, so old rows with
                // those Ids are removed before the new ones are inserted. In copy mode only the
                // insert is sent.
                EVar.sqlSQL += sValue; if (sDeleteID == "") 寫_含圖像(eTableName, EVar.sqlSQL, EVar.sPopTitle, gImage1, gImage2, gImage3, gImage4, gImage5);
                else 寫_含圖像(eTableName, EVar.sqlDelete + EVar.sqlSQL, EVar.sPopTitle, gImage1, gImage2, gImage3, gImage4, gImage5);
            }
            else
            {
                // The box title goes through ESystem.譯句子, and the body text is passed as is.
                MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopTitle));
            }
        }

        /// <summary>
        /// Reverse lookup: sets EVar.peTableName from a caption string and also resets
        /// EVar.piMaxRow. It does not touch EVar.psTableName, so the bracketed name still comes
        /// only from the enum overload. Matching is exact and case-sensitive, so "bank" falls to
        /// the default. Any caption not listed yields EEnum.Table.ALL.
        /// </summary>
        public static void 讀數據庫表名(string sTableCaption)
        {
                EVar.psTableCaption = sTableCaption;
                // The default row limit for every table. The Document, Employee, Item and
                // Organization cases below lower it to 1. Because it is reset on each call, a
                // limit of 1 never carries over to the next table.
                EVar.piMaxRow = 250;

                // The cases mirror the enum overload below: each caption here maps to the enum
                // whose case there writes the same caption back.
                switch (sTableCaption)
                {
                    case "AccessLevel":
                            EVar.peTableName = EEnum.Table.ACCESS_LEVEL;
                            break;
                    case "Account":
                            EVar.peTableName = EEnum.Table.ACCOUNT;
                            break;
                    case "AccountType":
                            EVar.peTableName = EEnum.Table.ACCOUNT_TYPE;
                            break;
                    case "AutoNumber":
                            EVar.peTableName = EEnum.Table.AUTO_NUMBER;
                            break;
                    case "Bank":
                            EVar.peTableName = EEnum.Table.BANK;
                            break;
                    case "Category":
                            EVar.peTableName = EEnum.Table.CATEGORY;
                            break;
                    case "City":
                            EVar.peTableName = EEnum.Table.CITY;
                            break;
                    case "Communication":
                            EVar.peTableName = EEnum.Table.COMMUNICATION;
                            break;
                    case "Company":
                            EVar.peTableName = EEnum.Table.COMPANY;
                            break;
                    case "Country":
                            EVar.peTableName = EEnum.Table.COUNTRY;
                            break;
                    case "Currency":
                            EVar.peTableName = EEnum.Table.CURRENCY;
                            break;
                    case "Customer":
                            EVar.peTableName = EEnum.Table.CUSTOMER;
                            break;
                    case "CustomerInvoice":
                            EVar.peTableName = EEnum.Table.CUSTOMER_INVOICE;
                            break;
                    case "CustomerInvoiceInstruction":
                            EVar.peTableName = EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION;
                            break;
                    case "CustomerOrder":
                            EVar.peTableName = EEnum.Table.CUSTOMER_ORDER;
                            break;
                    case "CustomerOrderInstruction":
                            EVar.peTableName = EEnum.Table.CUSTOMER_ORDER_INSTRUCTION;
                            break;
                    case "CustomerPage":
                            EVar.peTableName = EEnum.Table.CUSTOMER_PAGE;
                            break;
                    case "ProductPage":
                            EVar.peTableName = EEnum.Table.PRODUCT_PAGE;
                            break;
                    case "DBVersion":
                            EVar.peTableName = EEnum.Table.DB_VERSION;
                            break;
                    case "DeliveryOrder":
                            EVar.peTableName = EEnum.Table.DELIVERY_ORDER;
                            break;
                    case "DeliveryOrderInstruction":
                            EVar.peTableName = EEnum.Table.DELIVERY_ORDER_INSTRUCTION;
                            break;
                    case "DeliveryVarianceInstruction":
                            EVar.peTableName = EEnum.Table.DELIVERY_VARIANCE_INSTRUCTION;
                            break;
                    case "Department":
                            EVar.peTableName = EEnum.Table.DEPARTMENT;
                            break;
                    case "Device":
                            EVar.peTableName = EEnum.Table.DEVICE;
                            break;
                    case "DirectoryContent":
                            EVar.peTableName = EEnum.Table.DIRECTORY_CONTENT;
                            break;
                    case "DirectoryList":
                            EVar.peTableName = EEnum.Table.DIRECTORY_LIST;
                            break;
                    case "DirectoryRecord":
                            EVar.peTableName = EEnum.Table.DIRECTORY_RECORD;
                            break;
                    case "DirectoryType":
                            EVar.peTableName = EEnum.Table.DIRECTORY_TYPE;
                            break;
                    case "Document":
                            EVar.peTableName = EEnum.Table.DOCUMENT;
                            // Document is one of the four tables limited to a single row.
                            EVar.piMaxRow    = 1;
                            break;
                    case "Employee":
                            EVar.peTableName = EEnum.Table.EMPLOYEE;
                            EVar.piMaxRow    = 1;
                            break;
                    case "Field":
                            EVar.peTableName = EEnum.Table.FIELD;
                            break;
                    case "Forex":
                            EVar.peTableName = EEnum.Table.FOREX;
                            break;
                    case "Form":
                            EVar.peTableName = EEnum.Table.FORM;
                            break;
                    case "FormType":
                            EVar.peTableName = EEnum.Table.FORM_TYPE;
                            break;
                    case "Gender":
                            EVar.peTableName = EEnum.Table.GENDER;
                            break;
                    case "HelpTip":
                            EVar.peTableName = EEnum.Table.HELPTIP;
                            break;
                    case "Incharge":
                            EVar.peTableName = EEnum.Table.INCHARGE;
                            break;
                    case "Instalment":
                            EVar.peTableName = EEnum.Table.INSTALMENT;
                            break;
                    case "Item":
                            EVar.peTableName = EEnum.Table.ITEM;
                            EVar.piMaxRow    = 1;
                            break;
                    case "JobPosition":
                            EVar.peTableName = EEnum.Table.JOB_POSITION;
                            break;
                    case "JobTitle":
                            EVar.peTableName = EEnum.Table.JOB_TITLE;
                            break;
                    case "Language":
                            EVar.peTableName = EEnum.Table.LANGUAGE;
                            break;
                    case "MailServer":
                            EVar.peTableName = EEnum.Table.MAIL_SERVER;
                            break;
                    case "Material":
                            EVar.peTableName = EEnum.Table.MATERIAL;
                            break;
                    case "MaterialBuy":
                            EVar.peTableName = EEnum.Table.MATERIAL_BUY;
                            break;
                    case "MaterialBuyInstruction":
                            EVar.peTableName = EEnum.Table.MATERIAL_BUY_INSTRUCTION;
                            break;
                    case "MaterialDisposeInstruction":
                            EVar.peTableName = EEnum.Table.MATERIAL_DISPOSE_INSTRUCTION;
                            break;
                    case "MaterialReceive":
                            EVar.peTableName = EEnum.Table.MATERIAL_RECEIVE;
                            break;
                    case "MaterialReceiveInstruction":
                            EVar.peTableName = EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION;
                            break;
                    case "MaterialReplaceInstruction":
                            EVar.peTableName = EEnum.Table.MATERIAL_REPLACE_INSTRUCTION;
                            break;
                    case "MaterialReturnInstruction":
                            EVar.peTableName = EEnum.Table.MATERIAL_RETURN_INSTRUCTION;
                            break;
                    case "Offer":
                            EVar.peTableName = EEnum.Table.OFFER;
                            break;
                    case "Optional":
                            EVar.peTableName = EEnum.Table.OPTIONAL;
                            break;
                    case "Organization":
                            EVar.peTableName = EEnum.Table.ORGANIZATION;
                            EVar.piMaxRow    = 1;
                            break;
                    case "Page":
                            EVar.peTableName = EEnum.Table.PAGE;
                            break;
                    case "Payment":
                            EVar.peTableName = EEnum.Table.PAYMENT;
                            break;
                    case "Person":
                            EVar.peTableName = EEnum.Table.PERSON;
                            break;
                    case "PrintSetting":
                            EVar.peTableName = EEnum.Table.PRINT_SETTING;
                            break;
                    case "Product":
                            EVar.peTableName = EEnum.Table.PRODUCT;
                            break;
                    case "ProductContent":
                            EVar.peTableName = EEnum.Table.PRODUCT_CONTENT;
                            break;
                    case "ProductResendInstruction":
                            EVar.peTableName = EEnum.Table.PRODUCT_RESEND_INSTRUCTION;
                            break;
                    case "ProductSale":
                            EVar.peTableName = EEnum.Table.PRODUCT_SALE;
                            break;
                    case "ProductSaleInstruction":
                            EVar.peTableName = EEnum.Table.PRODUCT_SALE_INSTRUCTION;
                            break;
                    case "ProductScrapInstruction":
                            EVar.peTableName = EEnum.Table.PRODUCT_SCRAP_INSTRUCTION;
                            break;
                    case "ProductStore":
                            EVar.peTableName = EEnum.Table.PRODUCT_STORE;
                            break;
                    case "ProductWithdrawInstruction":
                            EVar.peTableName = EEnum.Table.PRODUCT_WITHDRAW_INSTRUCTION;
                            break;
                    case "PurchaseOrder":
                            EVar.peTableName = EEnum.Table.PURCHASE_ORDER;
                            break;
                    case "PurchaseOrderInstruction":
                            EVar.peTableName = EEnum.Table.PURCHASE_ORDER_INSTRUCTION;
                            break;
                    case "Quotation":
                            EVar.peTableName = EEnum.Table.QUOTATION;
                            break;
                    case "ReceiveDiscrepancyInstruction":
                            EVar.peTableName = EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION;
                            break;
                    case "Remittance":
                            EVar.peTableName = EEnum.Table.REMITTANCE;
                            break;
                    case "Report":
                            EVar.peTableName = EEnum.Table.REPORT;
                            break;
                    case "ReportType":
                            EVar.peTableName = EEnum.Table.REPORT_TYPE;
                            break;
                    case "Salute":
                            EVar.peTableName = EEnum.Table.SALUTE;
                            break;
                    case "Ship":
                            EVar.peTableName = EEnum.Table.SHIP;
                            break;
                    case "State":
                            EVar.peTableName = EEnum.Table.STATE;
                            break;
                    case "Supplier":
                            EVar.peTableName = EEnum.Table.SUPPLIER;
                            break;
                    case "SupplierBill":
                            EVar.peTableName = EEnum.Table.SUPPLIER_BILL;
                            break;
                    case "SupplierBillInstruction":
                            EVar.peTableName = EEnum.Table.SUPPLIER_BILL_INSTRUCTION;
                            break;
                    case "Transact":
                            EVar.peTableName = EEnum.Table.TRANSACT;
                            break;
                    case "Translate":
                            EVar.peTableName = EEnum.Table.TRANSLATE;
                            break;
                    case "Unit":
                            EVar.peTableName = EEnum.Table.UNIT;
                            break;
                    case "UnitCost":
                            EVar.peTableName = EEnum.Table.UNIT_COST;
                            break;
                    case "UnitPrice":
                            EVar.peTableName = EEnum.Table.UNIT_PRICE;
                            break;
                    case "UserLevel":
                            EVar.peTableName = EEnum.Table.USER_LEVEL;
                            break;
                    case "Voucher":
                            EVar.peTableName = EEnum.Table.VOUCHER;
                            break;
                    case "Warehouse":
                            EVar.peTableName = EEnum.Table.WAREHOUSE;
                            break;
                    // Unmatched captions, including an empty string, set ALL. The caption field
                    // still holds the unmatched text set above.
                    default:
                            EVar.peTableName = EEnum.Table.ALL;
                            break;
                }
        }

        /// <summary>
        /// Forward lookup: sets EVar.psTableCaption from the enum, then derives EVar.psTableName by
        /// wrapping the caption in square brackets. It does not set peTableName or piMaxRow. Any
        /// value not listed, including EEnum.Table.ALL, gives an empty caption, and every caller
        /// checks for that to reject the table.
        /// </summary>
        public static void 讀數據庫表名(EEnum.Table eTableName)
        {
                switch (eTableName)
                {
                    case EEnum.Table.ACCESS_LEVEL:
                            EVar.psTableCaption = "AccessLevel";
                            break;
                    case EEnum.Table.ACCOUNT:
                            EVar.psTableCaption = "Account";
                            break;
                    case EEnum.Table.ACCOUNT_TYPE:
                            EVar.psTableCaption = "AccountType";
                            break;
                    case EEnum.Table.AUTO_NUMBER:
                            EVar.psTableCaption = "AutoNumber";
                            break;
                    case EEnum.Table.BANK:
                            EVar.psTableCaption = "Bank";
                            break;
                    case EEnum.Table.CATEGORY:
                            EVar.psTableCaption = "Category";
                            break;
                    case EEnum.Table.CITY:
                            EVar.psTableCaption = "City";
                            break;
                    case EEnum.Table.COMMUNICATION:
                            EVar.psTableCaption = "Communication";
                            break;
                    case EEnum.Table.COMPANY:
                            EVar.psTableCaption = "Company";
                            break;
                    case EEnum.Table.COUNTRY:
                            EVar.psTableCaption = "Country";
                            break;
                    case EEnum.Table.CURRENCY:
                            EVar.psTableCaption = "Currency";
                            break;
                    case EEnum.Table.CUSTOMER:
                            EVar.psTableCaption = "Customer";
                            break;
                    case EEnum.Table.CUSTOMER_INVOICE:
                            EVar.psTableCaption = "CustomerInvoice";
                            break;
                    case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                            EVar.psTableCaption = "CustomerInvoiceInstruction";
                            break;
                    case EEnum.Table.CUSTOMER_ORDER:
                            EVar.psTableCaption = "CustomerOrder";
                            break;
                    case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
                            EVar.psTableCaption = "CustomerOrderInstruction";
                            break;
                    case EEnum.Table.CUSTOMER_PAGE:
                            EVar.psTableCaption = "CustomerPage";
                            break;
                    case EEnum.Table.DB_VERSION:
                            EVar.psTableCaption = "DBVersion";
                            break;
                    case EEnum.Table.DELIVERY_ORDER:
                            EVar.psTableCaption = "DeliveryOrder";
                            break;
                    case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
                            EVar.psTableCaption = "DeliveryOrderInstruction";
                            break;
                    case EEnum.Table.DELIVERY_VARIANCE_INSTRUCTION:
                            EVar.psTableCaption = "DeliveryVarianceInstruction";
                            break;
                    case EEnum.Table.DEPARTMENT:
                            EVar.psTableCaption = "Department";
                            break;
                    case EEnum.Table.DEVICE:
                            EVar.psTableCaption = "Device";
                            break;
                    case EEnum.Table.DIRECTORY_CONTENT:
                            EVar.psTableCaption = "DirectoryContent";
                            break;
                    case EEnum.Table.DIRECTORY_LIST:
                            EVar.psTableCaption = "DirectoryList";
                            break;
                    case EEnum.Table.DIRECTORY_RECORD:
                            EVar.psTableCaption = "DirectoryRecord";
                            break;
                    case EEnum.Table.DIRECTORY_TYPE:
                            EVar.psTableCaption = "DirectoryType";
                            break;
                    case EEnum.Table.DOCUMENT:
                            EVar.psTableCaption = "Document";
                            break;
                    case EEnum.Table.EMPLOYEE:
                            EVar.psTableCaption = "Employee";
                            break;
                    case EEnum.Table.FIELD:
                            EVar.psTableCaption = "Field";
                            break;
                    case EEnum.Table.FOREX:
                            EVar.psTableCaption = "Forex";
                            break;
                    case EEnum.Table.FORM:
                            EVar.psTableCaption = "Form";
                            break;
                    case EEnum.Table.FORM_TYPE:
                            EVar.psTableCaption = "FormType";
                            break;
                    case EEnum.Table.GENDER:
                            EVar.psTableCaption = "Gender";
                            break;
                    case EEnum.Table.HELPTIP:
                            EVar.psTableCaption = "HelpTip";
                            break;
                    case EEnum.Table.INCHARGE:
                            EVar.psTableCaption = "Incharge";
                            break;
                    case EEnum.Table.INSTALMENT:
                            EVar.psTableCaption = "Instalment";
                            break;
                    case EEnum.Table.ITEM:
                            EVar.psTableCaption = "Item";
                            break;
                    case EEnum.Table.JOB_POSITION:
                            EVar.psTableCaption = "JobPosition";
                            break;
                    case EEnum.Table.JOB_TITLE:
                            EVar.psTableCaption = "JobTitle";
                            break;
                    case EEnum.Table.LANGUAGE:
                            EVar.psTableCaption = "Language";
                            break;
                    case EEnum.Table.MAIL_SERVER:
                            EVar.psTableCaption = "MailServer";
                            break;
                    case EEnum.Table.MATERIAL:
                            EVar.psTableCaption = "Material";
                            break;
                    case EEnum.Table.MATERIAL_BUY:
                            EVar.psTableCaption = "MaterialBuy";
                            break;
                    case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
                            EVar.psTableCaption = "MaterialBuyInstruction";
                            break;
                    case EEnum.Table.MATERIAL_DISPOSE_INSTRUCTION:
                            EVar.psTableCaption = "MaterialDisposeInstruction";
                            break;
                    case EEnum.Table.MATERIAL_RECEIVE:
                            EVar.psTableCaption = "MaterialReceive";
                            break;
                    case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
                            EVar.psTableCaption = "MaterialReceiveInstruction";
                            break;
                    case EEnum.Table.MATERIAL_REPLACE_INSTRUCTION:
                            EVar.psTableCaption = "MaterialReplaceInstruction";
                            break;
                    case EEnum.Table.MATERIAL_RETURN_INSTRUCTION:
                            EVar.psTableCaption = "MaterialReturnInstruction";
                            break;
                    case EEnum.Table.OFFER:
                            EVar.psTableCaption = "Offer";
                            break;
                    case EEnum.Table.OPTIONAL:
                            EVar.psTableCaption = "Optional";
                            break;
                    case EEnum.Table.ORGANIZATION:
                            EVar.psTableCaption = "Organization";
                            break;
                    case EEnum.Table.PAGE:
                            EVar.psTableCaption = "Page";
                            break;
                    case EEnum.Table.PAYMENT:
                            EVar.psTableCaption = "Payment";
                            break;
                    case EEnum.Table.PERSON:
                            EVar.psTableCaption = "Person";
                            break;
                    case EEnum.Table.PRINT_SETTING:
                            EVar.psTableCaption = "PrintSetting";
                            break;
                    case EEnum.Table.PRODUCT:
                            EVar.psTableCaption = "Product";
                            break;
                    case EEnum.Table.PRODUCT_CONTENT:
                            EVar.psTableCaption = "ProductContent";
                            break;
                    case EEnum.Table.PRODUCT_PAGE:
                            EVar.psTableCaption = "ProductPage";
                            break;
                    case EEnum.Table.PRODUCT_RESEND_INSTRUCTION:
                            EVar.psTableCaption = "ProductResendInstruction";
                            break;
                    case EEnum.Table.PRODUCT_SALE:
                            EVar.psTableCaption = "ProductSale";
                            break;
                    case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
                            EVar.psTableCaption = "ProductSaleInstruction";
                            break;
                    case EEnum.Table.PRODUCT_SCRAP_INSTRUCTION:
                            EVar.psTableCaption = "ProductScrapInstruction";
                            break;
                    case EEnum.Table.PRODUCT_STORE:
                            EVar.psTableCaption = "ProductStore";
                            break;
                    case EEnum.Table.PRODUCT_WITHDRAW_INSTRUCTION:
                            EVar.psTableCaption = "ProductWithdrawInstruction";
                            break;
                    case EEnum.Table.PURCHASE_ORDER:
                            EVar.psTableCaption = "PurchaseOrder";
                            break;
                    case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
                            EVar.psTableCaption = "PurchaseOrderInstruction";
                            break;
                    case EEnum.Table.QUOTATION:
                            EVar.psTableCaption = "Quotation";
                            break;
                    case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
                            EVar.psTableCaption = "ReceiveDiscrepancyInstruction";
                            break;
                    case EEnum.Table.REMITTANCE:
                            EVar.psTableCaption = "Remittance";
                            break;
                    case EEnum.Table.REPORT:
                            EVar.psTableCaption = "Report";
                            break;
                    case EEnum.Table.REPORT_TYPE:
                            EVar.psTableCaption = "ReportType";
                            break;
                    case EEnum.Table.SALUTE:
                            EVar.psTableCaption = "Salute";
                            break;
                    case EEnum.Table.SHIP:
                            EVar.psTableCaption = "Ship";
                            break;
                    case EEnum.Table.STATE:
                            EVar.psTableCaption = "State";
                            break;
                    case EEnum.Table.SUPPLIER:
                            EVar.psTableCaption = "Supplier";
                            break;
                    case EEnum.Table.SUPPLIER_BILL:
                            EVar.psTableCaption = "SupplierBill";
                            break;
                    case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
                            EVar.psTableCaption = "SupplierBillInstruction";
                            break;
                    case EEnum.Table.TRANSACT:
                            EVar.psTableCaption = "Transact";
                            break;
                    case EEnum.Table.TRANSLATE:
                            EVar.psTableCaption = "Translate";
                            break;
                    case EEnum.Table.UNIT:
                            EVar.psTableCaption = "Unit";
                            break;
                    case EEnum.Table.UNIT_COST:
                            EVar.psTableCaption = "UnitCost";
                            break;
                    case EEnum.Table.UNIT_PRICE:
                            EVar.psTableCaption = "UnitPrice";
                            break;
                    case EEnum.Table.USER_LEVEL:
                            EVar.psTableCaption = "UserLevel";
                            break;
                    case EEnum.Table.VOUCHER:
                            EVar.psTableCaption = "Voucher";
                            break;
                    case EEnum.Table.WAREHOUSE:
                            EVar.psTableCaption = "Warehouse";
                            break;
                    // An empty caption is the failure signal the select and fill methods test with
                    // IsNullOrWhiteSpace.
                    default:
                            EVar.psTableCaption   = "";
                            break;
                }

            // Runs for every case, including the default. For example, CUSTOMER_INVOICE gives
            // "[CustomerInvoice]", and an unknown value gives "[]". The square brackets quote the
            // identifier in the SQL text.
            EVar.psTableName = "[" + EVar.psTableCaption + "]";

        }

        /// <summary>
        /// Returns the whole table as a DataTable from NSQL.選數據表, or null after showing a message
        /// when the enum has no caption. Callers must handle the null.
        /// </summary>
        public static DataTable 選全部資料(EEnum.Table eTableName)
        {
            讀數據庫表名(eTableName);

            // The query and title are stored in EVar before validation, so they are overwritten
            // even when the table is rejected.
            EVar.selQuery = "SELECT * FROM " + EVar.psTableName;

            EVar.sPopTitle = "Select All " + EVar.psTableCaption + " - " + NVar.DATABASE_ALIAS;

            // An empty caption means the enum fell to the default case, so the SQL would name "[]"
            // and is not sent.
            if (!string.IsNullOrWhiteSpace(EVar.psTableCaption))
                return NSQL.選數據表(EVar.selQuery, EVar.sPopTitle);

            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopTitle));
            return null;
        }

        /// <summary>
        /// Returns table structure information from NSQL.選資料庫表構造, which receives the unbracketed
        /// caption rather than EVar.psTableName. Returns null, after a message, for an unknown
        /// table.
        /// </summary>
        public static DataTable 選資料庫表資料(EEnum.Table eTableName)
        {
            讀數據庫表名(eTableName);

            // The title is only used in the failure message here and is not passed to NSQL.
            EVar.sPopTitle = "Select " + EVar.psTableCaption + " Database Information - " + NVar.DATABASE_ALIAS;

            if (!string.IsNullOrWhiteSpace(EVar.psTableCaption))
                return NSQL.選資料庫表構造(EVar.psTableCaption);

            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopTitle));
            return null;
        }

        /// <summary>
        /// Loads every row of the table into dsReport through NSQL.填數據集. The DataTable is named
        /// after the caption unless sDataTableName gives another name. This lets a report dataset
        /// expect a different table name than the database uses.
        /// </summary>
        public static void 填資料數據集(EEnum.Table eTableName, DataSet dsReport, string sDataTableName = "")
        {
            讀數據庫表名(eTableName);

            EVar.sPopTitle = "Fill " + EVar.psTableCaption + " to DataSet - " + NVar.DATABASE_ALIAS;

            if (!string.IsNullOrWhiteSpace(EVar.psTableCaption))
            {
                // A blank or whitespace-only sDataTableName counts as not given. For example,
                // Table.CUSTOMER with sDataTableName "" fills a DataTable named "Customer", and
                // "Cust" fills one named "Cust".
                if (string.IsNullOrWhiteSpace(sDataTableName))
                    NSQL.填數據集(dsReport, EVar.psTableCaption, "SELECT * FROM " + EVar.psTableName, "Fill DataTable for " + EVar.psTableCaption);
                else
                    NSQL.填數據集(dsReport, sDataTableName, "SELECT * FROM " + EVar.psTableName, "Fill DataTable for " + sDataTableName);

                // Returns early so the "Table Not available" box is reached only when the caption
                // is empty.
                return;
            }

            // Nothing is written to dsReport in this case.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopTitle));

        }

        #endregion

        #region 算

        /// <summary>
        /// Line amount before tax. dCharge is a fractional rate applied as (1 + dCharge) by the
        /// pre-increment on the local copy. GOOD applies it to cost plus fee, and SERVICE applies
        /// it to cost only and then adds the fee. Example with cost 10, fee 2, charge 0.1, quantity
        /// 3: GOOD gives (10+2)*1.1*3 = 39.6, and SERVICE gives (10*1.1+2)*3 = 39.0.
        /// </summary>
        public static decimal 算項目_稅前小計(decimal mCostPrice, decimal mFee, decimal dCharge, decimal dQuantity, EEnum.TaxType eTaxFor=EEnum.TaxType.GOOD)
        {
            // NVar.DATA_READ starts false and becomes true only after the inputs pass checking.
            // Callers can read it afterwards to tell a real 0 from a rejected input.
            NVar.DATA_READ = false;

            // If any argument fails NVerify.查是數字, a message box is shown and 0 is returned with
            // DATA_READ still false.
            if (NVerify.查是數字(mCostPrice) && NVerify.查是數字(mFee) && NVerify.查是數字(dCharge) && NVerify.查是數字(dQuantity))
            {
                // A negative quantity returns 0 silently with DATA_READ false. A zero quantity is
                // accepted and gives 0 with DATA_READ true.
                if (dQuantity >= 0)
                {
                    NVar.DATA_READ = true;
                    switch (eTaxFor)
                    {
                        // ++dCharge changes only the parameter copy, so the caller's value is
                        // untouched. A charge of 0 leaves the sum unscaled.
                        case EEnum.TaxType.GOOD:    return ((mCostPrice + mFee) * ++dCharge * dQuantity);
                        // Here the fee is added after the charge factor, so the fee is not raised
                        // by the charge rate.
                        case EEnum.TaxType.SERVICE: return ((mCostPrice * ++dCharge + mFee) * dQuantity);
                        // Any other tax type returns 0 while DATA_READ is already true, so the
                        // flag alone cannot tell this case from a valid zero.
                        default:                    return 0;
                    }
                }
                else return 0;
            }
            else MessageBox.Show("Cost/Price, Fee, Charge and Quantity MUST be number.", "Calculate Extended", MessageBoxButtons.OK, MessageBoxIcon.Hand);

            return 0;

        }

        /// <summary>
        /// Applies a discount and a tax rate to the pre-tax subtotal: subtotal * (1 + cDiscount) *
        /// (1 + cTax + cGST). A discount is therefore a negative fraction. Example: subtotal 39.6,
        /// discount -0.1, tax 0.06, GST 0 gives 39.6*0.9*1.06 = 37.7784. The subtotal is always
        /// computed with the GOOD formula, because eTaxFor is not passed on.
        /// </summary>
        public static decimal 算項目_稅後折扣小計(decimal mCostPrice, decimal mFee, decimal dCharge, decimal dQuantity, decimal cDiscount, decimal cTax, decimal cGST)
        {
            NVar.DATA_READ = false;

            // Only the discount and tax arguments are checked here. Cost, fee, charge and quantity
            // are checked by the inner call.
            if (NVerify.查是數字(cDiscount) && NVerify.查是數字(cTax) && NVerify.查是數字(cGST))
            {
                // cDiscount of -1 or more keeps the discount factor (1 + cDiscount) at zero or
                // above. A cDiscount of -1 gives 0, which is a full discount.
                if (cDiscount >= -1)
                {
                    NVar.DATA_READ = true;
                    // The inner call resets DATA_READ itself, so after this returns the flag
                    // reflects the subtotal check. For example, a negative quantity leaves
                    // DATA_READ false and the result 0, even though the line above set it true.
                    return (算項目_稅前小計(mCostPrice, mFee, dCharge, dQuantity) * ++cDiscount * (++cTax + cGST));
                }
                else MessageBox.Show("Discount MUST greater than 100%.", "Calculate After Tax and Discount", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            else MessageBox.Show("Discount, Tax and GST MUST be number.", "Calculate After Tax and Discount", MessageBoxButtons.OK, MessageBoxIcon.Hand);

            return 0;

        }

        /// <summary>
        /// Grand total built from raw line values: the discounted, taxed subtotal plus a flat
        /// mSurcharge. Only mSurcharge is checked here, and the other arguments are validated down
        /// the call chain. Example: continuing the 37.7784 case with surcharge 5 gives 42.7784.
        /// </summary>
        public static decimal 算項目_稅後總額(decimal mCostPrice, decimal mFee, decimal dCharge, decimal dQuantity, decimal cDiscount, decimal cTax, decimal cGST, decimal mSurcharge)
        {
            NVar.DATA_READ = false;

            // A non-numeric surcharge shows a box and returns 0 without running the inner
            // calculation.
            if (NVerify.查是數字(mSurcharge))
            {
                NVar.DATA_READ = true;
                // DATA_READ ends up holding whatever the innermost failing or succeeding check
                // set. The value set on the line above is overwritten by the nested calls.
                return 算項目_稅後折扣小計(mCostPrice, mFee, dCharge, dQuantity, cDiscount, cTax, cGST) + mSurcharge;
            }
            else MessageBox.Show("Discount, Tax, GST and Surcharge MUST be number.", "Calculate Grand Total", MessageBoxButtons.OK, MessageBoxIcon.Hand);

            return 0;

        }

        /// <summary>
        /// Same grand total as above, but it starts from an already computed pre-tax amount instead
        /// of cost, fee, charge and quantity. Only mSurcharge goes through NVerify. cDiscount, cTax
        /// and cGST are not range-checked here, unlike the cDiscount &gt;= -1 check in the method
        /// above.
        /// </summary>
        public static decimal 算項目_稅後總額(decimal mExtendedTotal, decimal cDiscount, decimal cTax, decimal cGST, decimal mSurcharge)
        {
            NVar.DATA_READ = false;

            if (NVerify.查是數字(mSurcharge))
            {
                NVar.DATA_READ = true;
                // Example: extended total 100, discount -0.2, tax 0.05, GST 0.01, surcharge 3
                // gives 100*0.8*1.06 + 3 = 87.8. The pre-increments change only local copies.
                return mExtendedTotal * ++cDiscount * (++cTax + cGST) + mSurcharge; 

            }
            else MessageBox.Show("Discount, Tax, GST and Surcharge MUST be number.", "Calculate Grand Total", MessageBoxButtons.OK, MessageBoxIcon.Hand);

            return 0;

        }

        /// <summary>
        /// Grand total for an amount that already includes tax: mTaxedTotal * (1 + cDiscount) +
        /// mSurcharge. Example: 200 with discount -0.25 and surcharge 10 gives 160.
        /// </summary>
        public static decimal 算項目_稅後總額(decimal mTaxedTotal, decimal cDiscount, decimal mSurcharge)
        {
            NVar.DATA_READ = false;

            if (NVerify.查是數字(mSurcharge))
            {
                NVar.DATA_READ = true;
                // As in the other overloads, a cDiscount of 0 leaves the total unchanged apart
                // from the surcharge.
                return mTaxedTotal * ++cDiscount + mSurcharge;

            }
            else MessageBox.Show("Discount and Surcharge MUST be number.", "Calculate Grand Total", MessageBoxButtons.OK, MessageBoxIcon.Hand);

            return 0;

        }


        #endregion

        #region 除

        /// <summary>
        /// Deletes every row belonging to one organization (i1stID) from the Page or ProductPage
        /// table through NSQL.寫. Any other table is not handled: selQuery stays empty and only a
        /// message box is shown.
        /// </summary>
        public static void 除資料(EEnum.Table eTableName, int i1stID, int i2ndID = 0)
        {
            // Clearing selQuery first is what makes an unhandled table reach the "Table Not
            // available" branch, instead of reusing a query left from an earlier call.
            EVar.selQuery = "";
            NVar.SUCCESS  = false;

            // EVar.sTableName is assigned only in the two cases. For any other table, the text
            // built below uses whatever value an earlier call left there.
            switch (eTableName)
            {
                case EEnum.Table.PAGE:          EVar.sTableName = "Page";
                                                // Removes the organization's Page rows whose PageID
                                                // is positive. i1stID is concatenated as an integer,
                                                // so it can only add digits to the SQL.
                                                EVar.selQuery   = "DELETE FROM Page WHERE PageID >0 AND OrganizationID=" + i1stID;
                                                break;
                case EEnum.Table.PRODUCT_PAGE:  EVar.sTableName = "ProductPage";
                                                // ProductPage rows are linked to the organization
                                                // through Product. The subquery picks that
                                                // organization's ProductIDs, so rows for other
                                                // organizations' products are kept.
                                                EVar.selQuery   = "DELETE FROM ProductPage WHERE ProductPageID >0 AND ProductID IN (SELECT ProductID FROM Product WHERE OrganizationID=" + i1stID + ")";
                                                break;
                              
            }

            // The translated text is used both as the NSQL.寫 caption and as the failure box title.
            EVar.sPopSub = ESystem.譯句子("Remove all " + EVar.sTableName + "'s data");

            // An empty query here means the table had no case above. NVar.SUCCESS stays false on
            // that path.
            if (!string.IsNullOrWhiteSpace(EVar.selQuery))
                NSQL.寫(EVar.selQuery, EVar.sPopSub);
            else 
                MessageBox.Show("Table Not available", EVar.sPopSub);
        }

        #endregion

        #region 檢

        /// <summary>
        /// Checks a view by passing " * FROM " plus the view name to NSQL.查有無 with "Verify View"
        /// and false. The result of that call is returned as is. sViewName is inserted unquoted, so
        /// a name with spaces must arrive already bracketed.
        /// </summary>
        public static bool 檢景物無誤(string sViewName)
        {
            return NSQL.查有無(" * FROM " + sViewName, "Verify View", false);

        }

        #endregion

        #region 委... internal functions

        /// <summary>
        /// Returns the next number in a code laid out as prefix, then an optional 2-character
        /// organization code, then a zero-padded counter. The prefix and organization code are
        /// kept, and the counter goes up by one at the same width. Example: prefix 2, digits 4, by
        /// organization, "INAB0042" gives "INAB0043". sPresentNumber must not be null, since
        /// .Length is read without a check.
        /// </summary>
        private static string fxNextNumber(int iPrefixLen, int iDigitLen, string sPresentNumber, bool bByOrganization)
        {
            var iByOrgLen = 0;
            string sPrefix = null, sOrgCode = null;
            var iCurrent = 0;

            // The organization code is always exactly two characters when bByOrganization is set.
            // Otherwise it is empty and the counter follows the prefix directly.
            if (bByOrganization) iByOrgLen = 2;

            // The length must match exactly. For example, "INAB042" with 4 digits expected is
            // rejected, and the input comes back with "a" appended ("INAB042a"). That suffix then
            // makes any later call on the result fail the same test again.
            if (sPresentNumber.Length == (iPrefixLen + iByOrgLen + iDigitLen))
            {
                // Substring(iPrefixLen, 0) yields an empty string when bByOrganization is false,
                // so sOrgCode drops out of the result.
                sPrefix = sPresentNumber.Substring(0, iPrefixLen);
                sOrgCode = sPresentNumber.Substring(iPrefixLen, iByOrgLen);
                // A counter that is not numeric, such as "INAB00X2", also returns the input plus
                // "a". iDigitLen must stay small enough for Convert.ToInt32 on the next line,
                // which throws OverflowException beyond the Int32 range.
                if (NVerify.查是數字(sPresentNumber.Substring(iPrefixLen + iByOrgLen, iDigitLen)))
                {
                    iCurrent = Convert.ToInt32(sPresentNumber.Substring(iPrefixLen + iByOrgLen, iDigitLen));
                    // PadLeft only widens the number and never cuts it. At "INAB9999" the result
                    // is "INAB10000", one character longer, so the next call on it fails the
                    // length check and appends "a".
                    return (sPrefix + sOrgCode + (iCurrent + 1).ToString().PadLeft(iDigitLen, '0'));
                }
                else return (sPresentNumber + "a");  //invalid number format
            }
            else return (sPresentNumber + "a");  //invalid number format
        }

        #endregion

    }
}
