/*
 * Holds the nested enums that EShare's lookup methods take to pick a table, the value to read, and
 * which record a passed key belongs to. Each method switches on a Table member first and then on
 * one of the narrower enums. A pairing it does not handle leaves its query empty, so it shows a
 * "Table Not available" notice and returns a marker value instead of querying. No member has an
 * explicit value, so each enum numbers its members from 0 in declaration order, and inserting a
 * member shifts the numbers of those after it.
 */
namespace Eagle2CSClass
{
    /// <summary>
    /// 列舉: the kinds the Eagle2CSClass methods take (tables, checks, values to get), after 001's
    /// EagleClass enums of the near names.
    /// </summary>
    public static class EEnum
    {
        public enum AutoNumber
        {
            DEBIT_NO,
            DELIVERY_NO,
            DISCREPANCY_NO,
            DISPOSE_NO,
            EMPLOYEE_NO,
            INVOICE_NO,
            ITEM_CODE,
            OFFER_NO,
            PAYMENT_VOUCHER_NO,
            PURCHASE_NO,
            RECEIPT_NO,
            RETURN_NO,
            SALE_NO
        }

        /// <summary>
        /// Tells 取數值_依證 whose key i1stID is. BILL_INST_ID and INVOICE_INST_ID read the instruction
        /// row directly, and BILL_ID and INVOICE_ID join one step. The remaining members join
        /// through receives, deliveries or orders and ask for a single row.
        /// </summary>
        public enum ByInteger
        {
            BILL_ID,
            BILL_INST_ID,
            RECEIVE_INST_ID,
            PURHASE_INST_ID,
            INVOICE_ID,
            INVOICE_INST_ID,
            DELIVERY_INST_ID,
            ORDER_INST_ID
        }

        public enum Decimal
        {
            QUANTITY,
            MATERIAL_QUANTITY,
            PRODUCT_QUANTITY,
            CURRENCY,
            SMALLER_UNIT,
            UNIT_PRICE,
            UNIT_COST,
            PERCENT,
            EXCHANGE_RATE
        }

        public enum Done
        {
            STANDARD,
            COLLECTION,
            DISCREPANCY_CLEAR,
            INST_BILL,
            INST_CLEAR,
            INST_INVOICED,
            PAYMENT
        }

        public enum Exist
        {
            LEAD_ID,
            EMPLOYEE_ID,
            FORM_NAME_FILE,
            FULL_NAME,
            ITEM_BARCODE,
            ITEM_CODE,
            ITEM_NAME_NO,
            MATERIAL_ID,
            MENU_TEXT,
            OFFER_ID,
            PRODUCT_ID,
            QUOTE_ID,
            REPORT_ID,
            USER_NAME
        }

        public enum GetBoolean
        {
            STANDARD,
            BILLED,
            BILL_AFTER_INST_CLEAR,
            CHEQUE_BOOK,
            CLEARED,
            COLLECTION_DONE,
            INVOICE_AFTER_INST_CLEAR,
            INVOICED,
            PAYMENT_DONE,
            PRINTED,
            TO_CREDIT,
            TO_DEBIT
        }

        /// <summary>
        /// In 取數值_依證, INST_PAID is handled only with SUPPLIER_BILL_INSTRUCTION and INST_RECEIVED
        /// only with CUSTOMER_INVOICE_INSTRUCTION. Any other pairing builds no query and gives 0.
        /// </summary>
        public enum GetDecimal
        {
            INST_PAID,
            INST_RECEIVED
        }

        /// <summary>
        /// In 取證_依證 the member names the column returned, and the table sets the direction. On
        /// ORGANIZATION, COMPANY_ID reads an organisation's company, while ORGANIZATION_ID finds a
        /// company's organisation. BANK_ID, CUSTOMER_ID, SUPPLIER_ID and EMPLOYEE_ID also filter by
        /// the organisation passed in i2ndID.
        /// </summary>
        public enum GetInteger
        {
            ADDRESS_FORMAT,
            BANK_ID,
            COMPANY_ID,
            CURRENCY_ID,
            CUSTOMER_ID,
            EMPLOYEE_ID,
            ITEM_ID,
            MATERIAL_ID,
            ORGANIZATION_ID,
            PERSON_ID,
            PRODUCT_ID,
            REMIT_ID,
            SUPPLIER_ID,
            RECEIVE_ID
        }

        /// <summary>
        /// KEY is the default argument of 取字串_依證 and reads each table's main display text, which
        /// for ITEM and COMPANY is built from two columns. Only CURRENCY_NAME and SYMBOL get a
        /// non-empty fallback text, "Dollar" and "$".
        /// </summary>
        public enum GetString
        {
            KEY,
            BARCODE,
            COMPANY_NAME,
            CURRENCY_NAME,
            FORM_FILE,
            FORM_NAME,
            ITEM_NAME,
            LOCATION_CONTACT,
            MAIL_ADDRESS,
            SYMBOL,
            UNIT_NAME
        }

        public enum Row
        {
            First,
            Previous,
            Next,
            SecondLast,
            Last
        }

        public enum Started
        {
            STANDARD,
            BILL,
            CLEAR,
            COLLECTION,
            DELIVERY,
            INVENTORY,
            INVOICE,
            OFFER,
            PAYMENT,
            RECEIVE,
            QUOTE
        }

        /// <summary>
        /// Each lookup method handles only some of these members, and a member it does not handle
        /// builds no query. For example, 取組織最後證 handles nine members.
        /// </summary>
        public enum Table
        {
            ACCOUNT,
            ACCOUNT_TYPE,
            AUTO_NUMBER,
            BANK,
            CATEGORY,
            CITY,
            CHARGE,
            COMMUNICATION,
            COMPANY,
            COUNTRY,
            CURRENCY,
            CUSTOMER,
            CUSTOMER_INVOICE,
            CUSTOMER_INVOICE_INSTRUCTION,
            CUSTOMER_ORDER,
            CUSTOMER_ORDER_INSTRUCTION,
            CUSTOMER_PAGE,
            DELIVERY_ORDER,
            DELIVERY_ORDER_INSTRUCTION,
            DEPARTMENT,
            DEVICE,
            DIRECTORY_CONTENT,
            DIRECTORY_LIST,
            DIRECTORY_RECORD,
            DISCOUNT,
            DOCUMENT,
            EMPLOYEE,
            FEE,
            FIELD,
            FOREX,
            FORM,
            GENDER,
            GST,
            HELPTIP,
            INCHARGE,
            INSTALMENT,
            ITEM,
            JOB_POSITION,
            JOB_TITLE,
            LANGUAGE,
            MAIL_SERVER,
            MATERIAL,
            MATERIAL_BUY,
            MATERIAL_BUY_INSTRUCTION,
            MATERIAL_RECEIVE,
            MATERIAL_RECEIVE_INSTRUCTION,
            OFFER,
            OPTIONAL,
            ORGANIZATION,
            PAGE,
            PAYMENT,
            PRINT_SETTING,
            PERSON,
            PRODUCT,
            PRODUCT_CONTENT,
            PRODUCT_PAGE,
            PRODUCT_SALE,
            PRODUCT_SALE_INSTRUCTION,
            PRODUCT_STORE,
            PURCHASE_ORDER,
            PURCHASE_ORDER_INSTRUCTION,
            QUOTATION,
            RECEIPT,
            REMITTANCE,
            REPORT,
            REPORT_TYPE,
            SALUTE,
            SHIP,
            STATE,
            SUPPLIER,
            SUPPLIER_BILL,
            SUPPLIER_BILL_INSTRUCTION,
            sysusers,
            TAX,
            TRANSACT,
            TRANSLATE,
            UNIT,
            UNIT_COST,
            UNIT_PRICE,
            USER_LEVEL,
            VOUCHER,
            WAREHOUSE,
            ACCESS_LEVEL,
            ALL,
            DB_VERSION,
            DEBIT_NO,
            DELIVERY_VARIANCE_INSTRUCTION,
            DIRECTORY_TYPE,
            DISPOSE_NO,
            FORM_TYPE,
            GROUP_INSTALMENT,
            INSTRUCTION_SUM,
            MATERIAL_DISPOSE_INSTRUCTION,
            MATERIAL_REPLACE_INSTRUCTION,
            MATERIAL_RETURN_INSTRUCTION,
            PRODUCT_RESEND_INSTRUCTION,
            PRODUCT_SCRAP_INSTRUCTION,
            PRODUCT_WITHDRAW_INSTRUCTION,
            RECEIVE_DISCREPANCY,
            RECEIVE_DISCREPANCY_INSTRUCTION,
            RETURN_NO
        }

        public enum TaxType
        {
            GOOD,
            SERVICE
        }
    }
}
