/*
 * Builds and runs one existence query against a chosen database table, either to fetch a row by
 * its ID or to find a different row that would clash with the one being saved. 查存在 switches on
 * EEnum.Table and, for some tables, on EEnum.Exist. It writes the query text, table name, optional
 * field label and dialog caption into static EVar fields, then passes the query to NSQL.查有無 and
 * returns that result. Because these fields are shared static state, a caller can read them after
 * the call, and each call overwrites them. When no query text is set, it shows a message box and
 * returns true without querying.
 */
using System;
using System.Windows.Forms;

using CalvaFen;

namespace Eagle2CSClass
    {
    public static partial class EShare
        {
        /// <summary>
        /// iLeadID is usually the ID of the row itself. sKeyText and sSubText are text keys, and
        /// i1stID to i4thID are foreign IDs; what each one means depends on the table branch. yDate
        /// defaults to new DateTime(), which is DateTime.MinValue, and the
        /// SUPPLIER_BILL_INSTRUCTION branch reads that value as "no date given". eExistName picks
        /// one query variant for tables that have several checks, and it defaults to LEAD_ID. The
        /// bool comes straight from NSQL.查有無, except when no query text is set, where it is true.
        /// </summary>
        public static bool 查存在(EEnum.Table eTableName, int iLeadID, String sKeyText ="", String sSubText = "", int i1stID = 0, int i2ndID=0, int i3rdID=0, int i4thID=0, DateTime yDate = new DateTime() , EEnum.Exist eExistName = EEnum.Exist.LEAD_ID)
            {
            // Resets the field label. Only the PERSON FULL_NAME and USER_NAME branches set a new
            // one, so without this reset a label from an earlier call would leak into this call's
            // caption.
            EVar.sStringName = "";
            // Single quotes are doubled so the text can sit inside a quoted SQL literal; "Men's
            // Wear" becomes "Men''s Wear". Trim runs after that, so " Tools " becomes "Tools", and
            // text made only of spaces becomes empty. In most branches empty text selects the
            // plain ID lookup. Passing null throws a NullReferenceException here, because Replace
            // is called on it.
            sKeyText = sKeyText.Replace("'", "''").Trim();
            // The second text key gets the same quote doubling and trimming. It is read by the
            // MAIL_SERVER, PERSON FULL_NAME, ITEM_NAME_NO, COMPANY, ACCOUNT, ACCESS_LEVEL, FORM
            // and REPORT branches.
            sSubText = sSubText.Replace("'", "''").Trim();
            // Stored in shared state and passed as the third argument of NSQL.查有無 on every path
            // that runs a query.
            EVar.bErrorReturnValue = true;
            
            // Most branches follow one pattern. With an empty key they build a lookup, "ID
            // =iLeadID". With a key they build a clash check, "ID <>iLeadID AND field=key", which
            // skips the row being edited so that it does not match itself. Each query text starts
            // at " * FROM" and is handed unchanged to NSQL.查有無. Each text literal is opened by
            // NVar.SQL_N and closed by a single quote.
            switch (eTableName)
                {
                // A number name must be unique within one organization, given by i1stID. If i1stID
                // is left at 0, the check is made against OrganizationID=0.
                case EEnum.Table.AUTO_NUMBER:
                    EVar.sTableName = "AutoNumber";
                    // Example: iLeadID 5 and an empty key give " * FROM AutoNumber WHERE NumberID
                    // =5".
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM AutoNumber WHERE NumberID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM AutoNumber WHERE NumberID <>" + iLeadID.ToString() + " AND OrganizationID=" + i1stID.ToString() + " AND NumberName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // Same shape as AutoNumber: OptionKey must be unique within organization i1stID,
                // excluding row iLeadID.
                case EEnum.Table.OPTIONAL:
                    EVar.sTableName = "Optional";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Optional WHERE OptionID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Optional WHERE OptionID <>" + iLeadID.ToString() + " AND OrganizationID=" + i1stID.ToString() + " AND OptionKey=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // ReportTypeName is checked across the whole table, with no organization filter.
                case EEnum.Table.REPORT_TYPE:
                    EVar.sTableName = "ReportType";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM ReportType WHERE ReportTypeID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM ReportType WHERE ReportTypeID <>" + iLeadID.ToString() + " AND ReportTypeName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // A clash here is either the same server name, or the same port (i1stID) together
                // with the same URL (sSubText). Example: key "Main", port 25 → rows other than
                // iLeadID named Main, or rows on port 25 with that URL.
                case EEnum.Table.MAIL_SERVER:
                    EVar.sTableName = "MailServer";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM MailServer WHERE MailServerID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM MailServer WHERE MailServerID <>" + iLeadID.ToString() + " AND (MailServerName=" + NVar.SQL_N + sKeyText + "' OR (PortNo=" + i1stID.ToString() + " AND MailServerURL=" + NVar.SQL_N + sSubText + "')) "; }
                    break;
                // The branches from here to CITY share the lookup-or-name pattern. Each one
                // compares its own name column to the key, with no scoping by any other ID.
                case EEnum.Table.SALUTE:
                    EVar.sTableName = "Salute";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Salute WHERE SaluteID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Salute WHERE SaluteID <>" + iLeadID.ToString() + " AND SaluteName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.GENDER:
                    EVar.sTableName = "Gender";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Gender WHERE GenderID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Gender WHERE GenderID <>" + iLeadID.ToString() + " AND GenderName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.JOB_TITLE:
                    EVar.sTableName = "JobTitle";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM JobTitle WHERE TitleID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM JobTitle WHERE TitleID <>" + iLeadID.ToString() + " AND TitleName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.DEPARTMENT:
                    EVar.sTableName = "Department";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Department WHERE DepartmentID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Department WHERE DepartmentID <>" + iLeadID.ToString() + " AND DepartmentName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.CATEGORY:
                    EVar.sTableName = "Category";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Category WHERE CategoryID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Category WHERE CategoryID <>" + iLeadID.ToString() + " AND CategoryName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.FIELD:
                    EVar.sTableName = "Field";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Field WHERE FieldID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Field WHERE FieldID <>" + iLeadID.ToString() + " AND FieldName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.COUNTRY:
                    EVar.sTableName = "Country";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Country WHERE CountryID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Country WHERE CountryID <>" + iLeadID.ToString() + " AND CountryName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.STATE:
                    EVar.sTableName = "State";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM State WHERE StateID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM State WHERE StateID <>" + iLeadID.ToString() + " AND StateName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.CITY:
                    EVar.sTableName = "City";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM City WHERE CityID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM City WHERE CityID <>" + iLeadID.ToString() + " AND CityName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.ACCOUNT_TYPE:
                    EVar.sTableName = "AccountType";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM AccountType WHERE AccountTypeID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM AccountType WHERE AccountTypeID <>" + iLeadID.ToString() + " AND AccountTypeName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // For units the clash key is the UnitSign column, not a name column.
                case EEnum.Table.UNIT:
                    EVar.sTableName = "Unit";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Unit WHERE UnitID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Unit WHERE UnitID <>" + iLeadID.ToString() + " AND UnitSign=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // For currencies the clash key is the Symbol column.
                case EEnum.Table.CURRENCY:
                    EVar.sTableName = "Currency";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Currency WHERE CurrencyID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Currency WHERE CurrencyID <>" + iLeadID.ToString() + " AND Symbol=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // Forex picks its mode from i1stID, not from the key. A non-zero i1stID, the
                // currency, looks for another rate of that currency starting on yDate's date.
                // yDate.Date drops the time, and "yyy-MM-dd" writes the year with at least three
                // digits, so four-digit years appear in full. The currency ID is compared as
                // quoted text.
                case EEnum.Table.FOREX:
                    EVar.sTableName = "Forex";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Forex WHERE RateID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Forex WHERE RateID <>" + iLeadID.ToString() + " AND CurrencyID='" + i1stID.ToString() + "' AND RateWEFrom='" + yDate.Date.ToString("yyy-MM-dd")+ "' "; }
                    break;
                // Payment modes are unique by PaymentMode text.
                case EEnum.Table.PAYMENT:
                    EVar.sTableName = "Payment";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Payment WHERE PaymentID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Payment WHERE PaymentID <>" + iLeadID.ToString() + " AND PaymentMode=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // Ship methods are unique by ShipMethod text.
                case EEnum.Table.SHIP:
                    EVar.sTableName = "Ship";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Ship WHERE ShipID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Ship WHERE ShipID <>" + iLeadID.ToString() + " AND ShipMethod=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // A non-zero i1stID matches any other organization row with CompanyID i1stID. No
                // name is compared, so any second organization under that company counts as
                // existing.
                case EEnum.Table.ORGANIZATION:
                    EVar.sTableName = "Organization";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Organization WHERE OrganizationID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Organization WHERE OrganizationID <>" + iLeadID.ToString() + " AND CompanyID='" + i1stID.ToString() + "' "; }
                    break;
                // Document has three variants: lookup by iLeadID, a REPORT_ID pair test (both
                // chosen by an empty key), and a DocumentName clash when a key is given.
                case EEnum.Table.DOCUMENT:
                    EVar.sTableName = "Document";
                    if (String.IsNullOrWhiteSpace(sKeyText))
                        {
                        // With an empty key, eExistName chooses the query. Any value other than
                        // LEAD_ID or REPORT_ID reaches default, which assigns no query in this
                        // branch.
                        switch (eExistName)
                            {
                            case EEnum.Exist.LEAD_ID: EVar.selQuery = " * FROM Document WHERE DocumentID =" + iLeadID.ToString(); break;
                            // REPORT_ID reads i1stID and i2ndID as document IDs. If i2ndID is 0,
                            // it looks up document i1stID. Otherwise it matches document i2ndID
                            // only when that differs from i1stID. Example: 4 and 9 test row 9,
                            // while 4 and 4 can never match.
                            case EEnum.Exist.REPORT_ID: if (i2ndID==0) { EVar.selQuery = " * FROM Document WHERE DocumentID =" + i1stID.ToString(); } else { EVar.selQuery = " * FROM Document WHERE DocumentID <>" + i1stID.ToString() + " AND DocumentID =" + i2ndID.ToString(); } break;
                            default: break;
                            }
                        }
                    else { EVar.selQuery = " * FROM Document WHERE DocumentID <>" + iLeadID.ToString() + " AND DocumentName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                // Lookup only. The key and the other IDs are ignored.
                case EEnum.Table.COMMUNICATION:
                    EVar.sTableName = "Communication";
                    EVar.selQuery = " * FROM Communication WHERE CommunicationID =" + iLeadID.ToString(); 
                    break;
                // Person's mode comes only from eExistName, and the key is not tested for
                // emptiness. An eExistName outside the three cases assigns no query here.
                case EEnum.Table.PERSON:
                    EVar.sTableName = "Person";
                    switch (eExistName)
                        {
                        case EEnum.Exist.LEAD_ID: EVar.selQuery = " * FROM Person WHERE PersonID =" + iLeadID.ToString(); break;
                        // A clash is the same FullName, or the same IdentityNo taken from
                        // sSubText. The IdentityNo<>'' guard stops rows with a blank identity
                        // number from matching an empty sSubText.
                        case EEnum.Exist.FULL_NAME:
                            // Setting the label changes the caption to "Verify Person FullName
                            // Existance", both for the dialog and for NSQL.查有無.
                            EVar.sStringName = "FullName";
                            EVar.selQuery = " * FROM Person WHERE PersonID <>" + iLeadID.ToString() + " AND (FullName=" + NVar.SQL_N + sKeyText + "' OR (IdentityNo <>'' AND IdentityNo=" + NVar.SQL_N + sSubText + "')) ";
                            break;
                        // The user name must be unique among persons other than iLeadID. The
                        // caption becomes "Verify Person UserName Existance".
                        case EEnum.Exist.USER_NAME:
                            EVar.sStringName = "UserName";
                            EVar.selQuery = " * FROM Person WHERE PersonID <>" + iLeadID.ToString() + " AND UserName=" + NVar.SQL_N + sKeyText + "' "; 
                            break;
                        }
                    break;
                // Employee has three modes. An empty key with i1stID 0 gives a lookup. A key with
                // i1stID 0 gives an EmployeeNo clash. A non-zero i1stID checks whether person
                // i1stID is already employed in organization i2ndID, whatever the key. The single
                // & evaluates both sides, but on bools it gives the same result as &&.
                case EEnum.Table.EMPLOYEE:
                    EVar.sTableName = "Employee";
                    if (String.IsNullOrWhiteSpace(sKeyText) & i1stID == 0) { EVar.selQuery = " * FROM Employee WHERE EmployeeID =" + iLeadID.ToString(); }
                    else if (i1stID == 0){ EVar.selQuery = " * FROM Employee WHERE EmployeeID <>" + iLeadID.ToString() + " AND EmployeeNo=" + NVar.SQL_N + sKeyText + "' "; }
                    else { EVar.selQuery = " * FROM Employee WHERE EmployeeID <>" + iLeadID.ToString() + " AND PersonID=" + i1stID.ToString() +" AND OrganizationID=" + i2ndID.ToString(); }
                    break;
                // Item has four checks selected by eExistName. Values outside them assign no query
                // in this branch.
                case EEnum.Table.ITEM:
                    EVar.sTableName = "Item";
                    switch (eExistName)
                        {
                        case EEnum.Exist.LEAD_ID: EVar.selQuery = " * FROM Item WHERE ItemID =" + iLeadID.ToString(); break;
                        // Name and number must both match (AND), so an item with the same name but
                        // a different ItemNo is not a clash.
                        case EEnum.Exist.ITEM_NAME_NO: EVar.selQuery = " * FROM Item WHERE ItemID <>" + iLeadID.ToString() + " AND ItemName=" + NVar.SQL_N + sKeyText + "' AND ItemNo=" + NVar.SQL_N + sSubText + "' "; break;
                        // The ItemCode<>'' guard keeps items without a code from matching one
                        // another.
                        case EEnum.Exist.ITEM_CODE: EVar.selQuery = " * FROM Item WHERE ItemID <>" + iLeadID.ToString() + " AND (ItemCode<>'' AND ItemCode=" + NVar.SQL_N + sKeyText + "') "; break;
                        // Same guard for barcodes: a blank ItemBarCode never counts as a clash.
                        case EEnum.Exist.ITEM_BARCODE: EVar.selQuery = " * FROM Item WHERE ItemID <>" + iLeadID.ToString() + " AND (ItemBarCode<>'' AND ItemBarCode='" + sKeyText + "') "; break;
                        }
                    break;
                // A non-zero i1stID checks whether item i1stID is already a material in
                // organization i2ndID.
                case EEnum.Table.MATERIAL:
                    EVar.sTableName = "Material";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Material WHERE MaterialID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Material WHERE MaterialID <>" + iLeadID.ToString() + " AND ItemID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); }
                    break;
                // Same pair check as Material, for ItemID i1stID in organization i2ndID.
                case EEnum.Table.PRODUCT:
                    EVar.sTableName = "Product";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Product WHERE ProductID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM Product WHERE ProductID <>" + iLeadID.ToString() + " AND ItemID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); }
                    break;
                // A clash needs the same name AND the same non-empty RegistrationNo (sSubText). A
                // company with a matching name but a different or blank registration number does
                // not count.
                case EEnum.Table.COMPANY:
                    EVar.sTableName = "Company";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Company WHERE CompanyID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Company WHERE CompanyID <>" + iLeadID.ToString() + " AND CompanyName=" + NVar.SQL_N + sKeyText + "' AND (RegistrationNo <> '' AND RegistrationNo=" + NVar.SQL_N + sSubText + "') "; }
                    break;
                // Bank, Supplier and Customer each test whether company i1stID is already linked
                // in organization i2ndID, skipping row iLeadID.
                case EEnum.Table.BANK:
                    EVar.sTableName = "Bank";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Bank WHERE BankID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM Bank WHERE BankID <>" + iLeadID.ToString() + " AND CompanyID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); }
                    break;
                case EEnum.Table.SUPPLIER:
                    EVar.sTableName = "Supplier";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Supplier WHERE SupplierID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM Supplier WHERE SupplierID <>" + iLeadID.ToString() + " AND CompanyID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); }
                    break;
                case EEnum.Table.CUSTOMER:
                    EVar.sTableName = "Customer";
                    if (i1stID == 0) { EVar.selQuery = " * FROM Customer WHERE CustomerID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Customer WHERE CustomerID <>" + iLeadID.ToString() + " AND CompanyID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); }
                    break;
                // UserLevel rows are looked up by PersonID taken from iLeadID, not by a UserLevel
                // ID of their own.
                case EEnum.Table.USER_LEVEL:
                    EVar.sTableName = "UserLevel";
                    EVar.selQuery = " * FROM UserLevel WHERE PersonID =" + iLeadID.ToString();
                    break;
                // sysusers is SQL Server's compatibility view of database users. This looks up a
                // user by name from the key. sTableName only shapes the caption.
                case EEnum.Table.sysusers:
                    EVar.sTableName = "SysUsers";
                    EVar.selQuery = " * FROM sysusers WHERE name =" + NVar.SQL_N + sKeyText + "' ";
                    break;
                // A zero i1stID gives a lookup by ReportObjectID. Otherwise eExistName chooses
                // between the two variants below.
                case EEnum.Table.PRINT_SETTING:
                    EVar.sTableName = "PrintSetting";
                    if (i1stID == 0) { EVar.selQuery = " * FROM PrintSetting WHERE ReportObjectID =" + iLeadID.ToString(); }
                    else
                        {
                        switch (eExistName)
                            {
                            // The report object name must be unique for the combination of report
                            // i1stID, document i2ndID and organization i3rdID.
                            case EEnum.Exist.LEAD_ID:
                                 EVar.selQuery = " * FROM PrintSetting WHERE ReportObjectID <>" + iLeadID.ToString() + " AND ReportObject=" + NVar.SQL_N + sKeyText + "' AND ReportID=" + i1stID.ToString() + " AND DocumentID=" + i2ndID.ToString() + " AND OrganizationID=" + i3rdID.ToString();
                                break;
                            // Same pair logic as the Document REPORT_ID case, applied to ReportID
                            // values.
                            case EEnum.Exist.REPORT_ID:
                                 if (i2ndID==0) { EVar.selQuery = " * FROM PrintSetting WHERE ReportID =" + i1stID.ToString(); }
                                 else { EVar.selQuery = " * FROM PrintSetting WHERE ReportID <>" + i1stID.ToString() + " AND ReportID =" + i2ndID.ToString(); }
                                break;
                            }
                        }
                    break;
                // The switch is entered when i1stID is 0 or when eExistName is REPORT_ID.
                // REPORT_ID therefore always takes the ReportID queries, even with a non-zero
                // i1stID. In every other case the check is for an account with the same name and
                // number in company i1stID and organization i2ndID.
                case EEnum.Table.ACCOUNT:
                    EVar.sTableName = "Account";
                    if (i1stID == 0 || eExistName == EEnum.Exist.REPORT_ID) 
                        {
                        switch (eExistName)
                            {
                            case EEnum.Exist.LEAD_ID: EVar.selQuery = " * FROM Account WHERE AccountID =" + iLeadID.ToString(); break;
                            // Example: i1stID 3 and i2ndID 0 give "Account WHERE ReportID =3".
                            // i1stID 3 and i2ndID 8 give "ReportID <>3 AND ReportID =8".
                            case EEnum.Exist.REPORT_ID: if (i2ndID==0) { EVar.selQuery = " * FROM Account WHERE ReportID =" + i1stID.ToString(); } else { EVar.selQuery = " * FROM Account WHERE ReportID <>" + i1stID.ToString() + " AND ReportID =" + i2ndID.ToString(); } break;
                            default: break;
                            }
                        }
                    else { EVar.selQuery = " * FROM Account WHERE AccountID <>" + iLeadID.ToString() + " AND CompanyID=" + i1stID.ToString() +" AND OrganizationID=" + i2ndID.ToString() +" AND AccountName=" + NVar.SQL_N + sKeyText + "' AND AccountNo=" + NVar.SQL_N + sSubText + "' "; }
                    break;
                // Incharge has no lookup mode. It always looks for another row with the same
                // person (i1stID), company (i2ndID), department (i3rdID) and title (i4thID).
                case EEnum.Table.INCHARGE:
                    EVar.sTableName = "Incharge";
                    EVar.selQuery = " * FROM Incharge WHERE InchargeID <>" + iLeadID.ToString() + " AND PersonID=" + i1stID.ToString() + " AND CompanyID=" + i2ndID.ToString() + " AND DepartmentID=" + i3rdID.ToString() + " AND TitleID=" + i4thID.ToString() ;
                    break;
                case EEnum.Table.JOB_POSITION:
                    EVar.sTableName = "JobPosition";
                    switch (eExistName)
                        {
                        // With i1stID set, it looks for another position with the same employee,
                        // department and title. OldPosition='0' limits the check to rows not
                        // marked as old.
                        case EEnum.Exist.LEAD_ID: 
                            if (i1stID==0) { EVar.selQuery = " * FROM JobPosition WHERE PositionID=" + iLeadID.ToString(); }
                            else{ EVar.selQuery = " * FROM JobPosition WHERE PositionID<>" + iLeadID.ToString() + " AND EmployeeID=" + i1stID.ToString() + " AND DepartmentID=" +i2ndID.ToString() + " AND TitleID=" +i3rdID.ToString() + " AND OldPosition='0' "; }
                            break;
                        // Matches any position of employee i1stID. iLeadID is not used here.
                        case EEnum.Exist.EMPLOYEE_ID: EVar.selQuery = " * FROM JobPosition WHERE EmployeeID=" + i1stID.ToString(); break;
                        }
                    break;
                // QuoteNo must be unique per supplier, given by i1stID.
                case EEnum.Table.QUOTATION:
                    EVar.sTableName = "Quotation";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Quotation WHERE QuoteID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Quotation WHERE QuoteID <>" + iLeadID.ToString() + " AND QuoteNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.UNIT_COST:
                    EVar.sTableName = "UnitCost";
                    switch (eExistName)
                        {
                        case EEnum.Exist.LEAD_ID: EVar.selQuery = " * FROM UnitCost WHERE CostID =" + iLeadID.ToString(); break;
                        // Matches any other cost line, besides iLeadID, under quote i1stID.
                        case EEnum.Exist.QUOTE_ID: EVar.selQuery = " * FROM UnitCost WHERE CostID <>" + iLeadID.ToString() + " AND QuoteID=" + i1stID.ToString(); break;
                        }
                    break;
                // OfferNo is checked across all offers, with no supplier or customer scope.
                case EEnum.Table.OFFER:
                    EVar.sTableName = "Offer";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Offer WHERE OfferID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Offer WHERE OfferID <>" + iLeadID.ToString() + " AND OfferNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.UNIT_PRICE:
                    EVar.sTableName = "UnitPrice";
                    switch (eExistName)
                        {
                        case EEnum.Exist.LEAD_ID: EVar.selQuery = " * FROM UnitPrice WHERE PriceID =" + iLeadID.ToString(); break;
                        // Matches any other price line, besides iLeadID, under offer i1stID.
                        case EEnum.Exist.OFFER_ID: EVar.selQuery = " * FROM UnitPrice WHERE PriceID <>" + iLeadID.ToString() + " AND OfferID=" + i1stID.ToString(); break;
                        }
                    break;
                case EEnum.Table.PRODUCT_CONTENT:
                    EVar.sTableName = "ProductContent";
                    switch (eExistName)
                        {
                        // With i1stID set, checks whether product i1stID already contains material
                        // i2ndID in another row.
                        case EEnum.Exist.LEAD_ID: 
                            if (i1stID==0) { EVar.selQuery = " * FROM ProductContent WHERE ProductContentID =" + iLeadID.ToString(); }
                            else { EVar.selQuery = " * FROM ProductContent WHERE ProductContentID <>" + iLeadID.ToString() + " AND ProductID=" + i1stID.ToString() + " AND MaterialID=" + i2ndID.ToString(); }
                            break;
                        // These two cases test whether a material, or a product, given in i1stID
                        // is used by any content row other than iLeadID.
                        case EEnum.Exist.MATERIAL_ID: EVar.selQuery = " * FROM ProductContent WHERE ProductContentID <>" + iLeadID.ToString() + " AND MaterialID=" + i1stID.ToString(); break;
                        case EEnum.Exist.PRODUCT_ID:  EVar.selQuery = " * FROM ProductContent WHERE ProductContentID <>" + iLeadID.ToString() + " AND ProductID=" + i1stID.ToString(); break;
                        }
                    break;
                // ProductPage, PurchaseOrder, MaterialReceive, MaterialBuy, CustomerOrder,
                // DeliveryOrder, CustomerInvoice, ProductSale and InstructionSum branches are
                // lookup only, by iLeadID.
                case EEnum.Table.PRODUCT_PAGE:
                    EVar.sTableName = "ProductPage";
                    EVar.selQuery = " * FROM ProductPage WHERE ProductPageID =" + iLeadID.ToString();
                    break;
                // PurchaseNo is checked across all instructions, with no supplier filter.
                case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
                    EVar.sTableName = "PurchaseOrderInstruction";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM PurchaseOrderInstruction WHERE PurchaseInstID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM PurchaseOrderInstruction WHERE PurchaseInstID <>" + iLeadID.ToString() + " AND PurchaseNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.PURCHASE_ORDER:
                    EVar.sTableName = "PurchaseOrder";
                    EVar.selQuery = " * FROM PurchaseOrder WHERE PurchaseID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
                    EVar.sTableName = "MaterialReceiveInstruction";
                    // ReceiveNo must be unique per supplier, given by i1stID.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM MaterialReceiveInstruction WHERE ReceiveInstID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM MaterialReceiveInstruction WHERE ReceiveInstID <>" + iLeadID.ToString() + " AND ReceiveNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.MATERIAL_RECEIVE:
                    EVar.sTableName = "MaterialReceive";
                    EVar.selQuery = " * FROM MaterialReceive WHERE ReceiveID =" + iLeadID.ToString();
                    break;
                // The lookup is used only when both IDs are 0. Otherwise it looks for another row
                // with the same ReceiveID and BuyID pair, even if one of them is 0.
                case EEnum.Table.WAREHOUSE:
                    EVar.sTableName = "Warehouse";
                    if (i1stID == 0 & i2ndID==0) { EVar.selQuery = " * FROM Warehouse WHERE WarehouseID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Warehouse WHERE WarehouseID <>" + iLeadID.ToString() + " AND ReceiveID=" + i1stID.ToString() + " AND BuyID=" + i2ndID.ToString(); }
                    break;
                // The default yDate acts as a flag. An empty key with no date gives a lookup. A
                // key with no date gives a BillNo clash for supplier i1stID. Any date set gives a
                // check for bill instructions of supplier i1stID whose PaymentDate is on or before
                // that date, ignoring iLeadID and the key.
                case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
                    EVar.sTableName = "SupplierBillInstruction";
                    if (String.IsNullOrWhiteSpace(sKeyText) & yDate == new DateTime()) { EVar.selQuery = " * FROM SupplierBillInstruction WHERE BillInstID =" + iLeadID.ToString(); }
                    else if (yDate == new DateTime())
                        { EVar.selQuery = " * FROM SupplierBillInstruction WHERE BillInstID <>" + iLeadID.ToString() + " AND BillNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID.ToString(); }
                    else
                        { EVar.selQuery = " * FROM SupplierBillInstruction WHERE SupplierID=" + i1stID.ToString() + " AND PaymentDate<='" + yDate.Date.ToString("yyy-MM-dd") + "' "; }
                    break;
                case EEnum.Table.SUPPLIER_BILL:
                    EVar.sTableName = "SupplierBill";
                    // A non-zero i1stID matches any bill for receive i1stID, whatever iLeadID is.
                    if (i1stID == 0) { EVar.selQuery = " * FROM SupplierBill WHERE BillID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM SupplierBill WHERE ReceiveID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
                    EVar.sTableName = "MaterialBuyInstruction";
                    // BuyNo must be unique per supplier, given by i1stID.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM MaterialBuyInstruction WHERE BuyInstID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM MaterialBuyInstruction WHERE BuyInstID <>" + iLeadID.ToString() + " AND BuyNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.MATERIAL_BUY:
                    EVar.sTableName = "MaterialBuy";
                    EVar.selQuery = " * FROM MaterialBuy WHERE BuyID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
                    EVar.sTableName = "ReceiveDiscrepancyInstruction";
                    // With an empty key and either ID set, the query targets MaterialReceive rows
                    // that carry discrepancy instruction iLeadID together with receive instruction
                    // i1stID and purchase i2ndID. The caption still names
                    // ReceiveDiscrepancyInstruction.
                    if (String.IsNullOrWhiteSpace(sKeyText)) 
                        { if (i1stID == 0 & i2ndID==0) 
                                { EVar.selQuery = " * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID =" + iLeadID.ToString(); }
                            else 
                                { EVar.selQuery = " * FROM MaterialReceive WHERE DiscrepancyInstID =" + iLeadID.ToString() + " AND ReceiveInstID=" + i1stID.ToString() + " AND PurchaseID=" + i2ndID.ToString(); }
                        }
                    else 
                        { EVar.selQuery = " * FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID <>" + iLeadID.ToString() + " AND DiscrepancyNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
                    EVar.sTableName = "CustomerOrderInstruction";
                    // OrderNo must be unique per customer, given by i1stID.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM CustomerOrderInstruction WHERE OrderInstID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM CustomerOrderInstruction WHERE OrderInstID <>" + iLeadID.ToString() + " AND OrderNo=" + NVar.SQL_N + sKeyText + "' AND CustomerID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.CUSTOMER_ORDER:
                    EVar.sTableName = "CustomerOrder";
                    EVar.selQuery = " * FROM CustomerOrder WHERE OrderID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
                    EVar.sTableName = "DeliveryOrderInstruction";
                    // DeliveryNo is checked across all delivery instructions.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM DeliveryOrderInstruction WHERE DeliveryInstID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM DeliveryOrderInstruction WHERE DeliveryInstID <>" + iLeadID.ToString() + " AND DeliveryNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.DELIVERY_ORDER:
                    EVar.sTableName = "DeliveryOrder";
                    EVar.selQuery = " * FROM DeliveryOrder WHERE DeliveryID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.PRODUCT_STORE:
                    EVar.sTableName = "ProductStore";
                    // Either ID set gives a check for another store row with the same DeliveryID
                    // and SaleID pair.
                    if (i1stID == 0 & i2ndID == 0) { EVar.selQuery = " * FROM ProductStore WHERE ProductStoreID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM ProductStore WHERE ProductStoreID <>" + iLeadID.ToString() + " AND DeliveryID=" + i1stID.ToString() + " AND SaleID=" + i2ndID.ToString(); }
                    break;
                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                    EVar.sTableName = "CustomerInvoiceInstruction";
                    // InvoiceNo, SaleNo, VoucherNo and TransactNo in the branches that follow are
                    // each checked across their whole table.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM CustomerInvoiceInstruction WHERE InvoiceInstID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM CustomerInvoiceInstruction WHERE InvoiceInstID <>" + iLeadID.ToString() + " AND InvoiceNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.CUSTOMER_INVOICE:
                    EVar.sTableName = "CustomerInvoice";
                    EVar.selQuery = " * FROM CustomerInvoice WHERE InvoiceID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
                    EVar.sTableName = "ProductSaleInstruction";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM ProductSaleInstruction WHERE SaleInstID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM ProductSaleInstruction WHERE SaleInstID <>" + iLeadID.ToString() + " AND SaleNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.PRODUCT_SALE:
                    EVar.sTableName = "ProductSale";
                    EVar.selQuery = " * FROM ProductSale WHERE SaleID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.VOUCHER:
                    EVar.sTableName = "Voucher";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Voucher WHERE VoucherID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Voucher WHERE VoucherID <>" + iLeadID.ToString() + " AND VoucherNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.REMITTANCE:
                    EVar.sTableName = "Remittance";
                    // Either ID set gives a check for another remittance between the same from and
                    // to transactions.
                    if (i1stID == 0 & i2ndID == 0) { EVar.selQuery = " * FROM Remittance WHERE RemitID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Remittance WHERE RemitID <>" + iLeadID.ToString() + " AND FromTransactID=" + i1stID.ToString() + " AND ToTransactID=" + i2ndID.ToString(); }
                    break;
                case EEnum.Table.TRANSACT:
                    EVar.sTableName = "Transact";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Transact WHERE TransactID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Transact WHERE TransactID <>" + iLeadID.ToString() + " AND TransactNo=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.INSTRUCTION_SUM:
                    EVar.sTableName = "InstructionSum";
                    EVar.selQuery = " * FROM InstructionSum WHERE InstSumID =" + iLeadID.ToString();
                    break;
                case EEnum.Table.GROUP_INSTALMENT:
                    EVar.sTableName = "GroupInstalment";
                    // A non-zero i1stID matches any other group instalment under instruction sum
                    // i1stID.
                    if (i1stID == 0) { EVar.selQuery = " * FROM GroupInstalment WHERE GroupInstalmentID =" + iLeadID.ToString(); }
                    else{ EVar.selQuery = " * FROM GroupInstalment WHERE GroupInstalmentID <>" + iLeadID.ToString() + " AND InstSumID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.INSTALMENT:
                    EVar.sTableName = "Instalment";
                    // The clash mode is entered when either ID is non-zero, but the query reads
                    // i1stID only, matching it as the from side or the to side. The <>0 guards
                    // keep rows with an unset side from matching when i1stID is 0.
                    if (i1stID == 0 & i2ndID==0) { EVar.selQuery = " * FROM Instalment WHERE InstalmentID =" + iLeadID.ToString(); }
                    else 
                        { EVar.selQuery = " * FROM Instalment WHERE InstalmentID <>" + iLeadID.ToString() 
                            + " AND ((FromTransactID <>0 AND FromTransactID=" + i1stID.ToString() + ") OR (ToTransactID <>0 AND ToTransactID=" + i1stID.ToString() + ")) "; }
                    break;
                case EEnum.Table.ACCESS_LEVEL:
                    // The space in this name affects only the caption, "Verify Access Level
                    // Existance". The query uses AccessLevel.
                    EVar.sTableName = "Access Level";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM AccessLevel WHERE AccessID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM AccessLevel WHERE AccessID <>" + iLeadID.ToString() + " AND (UserLevel=" + NVar.SQL_N + sKeyText + "' OR  Privilege=" + NVar.SQL_N + sSubText + "') "; }
                    break;
                case EEnum.Table.FORM_TYPE:
                    EVar.sTableName = "FormType";
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM FormType WHERE FormTypeID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM FormType WHERE FormTypeID <>" + iLeadID.ToString() + " AND FormTypeName=" + NVar.SQL_N + sKeyText + "' "; }
                    break;
                case EEnum.Table.FORM:
                    EVar.sTableName = "Form";
                    // With a key, eExistName picks a check on name or file, or on menu text. Other
                    // values assign no query in this branch.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Form WHERE FormID =" + iLeadID.ToString(); }
                    else
                        {
                        switch (eExistName)
                            {
                            case EEnum.Exist.FORM_NAME_FILE: EVar.selQuery = " * FROM Form WHERE FormID <>" + iLeadID.ToString() + " AND (FormName=" + NVar.SQL_N + sKeyText + "' OR  FormFile=" + NVar.SQL_N + sSubText + "') "; break;
                            case EEnum.Exist.MENU_TEXT: EVar.selQuery = " * FROM Form WHERE FormID <>" + iLeadID.ToString() + " AND MenuText=" + NVar.SQL_N + sKeyText + "' "; break;
                            }
                        }
                    break;
                case EEnum.Table.REPORT:
                    EVar.sTableName = "Report";
                    // A clash is the same report name or the same report file.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM Report WHERE ReportID =" + iLeadID.ToString(); }
                    else { EVar.selQuery = " * FROM Report WHERE ReportID <>" + iLeadID.ToString() + " AND (ReportName=" + NVar.SQL_N + sKeyText + "' OR ReportFile=" + NVar.SQL_N + sSubText + "') "; }
                    break;
                case EEnum.Table.HELPTIP:
                    EVar.sTableName = "HelpTip";
                    // HelpTip is keyed by form i1stID, and iLeadID is not used. An empty key
                    // matches any tip on that form, and a key matches that control's tip on the
                    // form.
                    if (String.IsNullOrWhiteSpace(sKeyText)) { EVar.selQuery = " * FROM HelpTip WHERE FormID=" + i1stID.ToString(); }
                    else { EVar.selQuery = " * FROM HelpTip WHERE ControlName=" + NVar.SQL_N + sKeyText + "' AND FormID=" + i1stID.ToString(); }
                    break;
                case EEnum.Table.TRANSLATE:
                    EVar.sTableName = "Translate";
                    // Looks up a translation row for the control name within organization i1stID.
                    EVar.selQuery = " * FROM Translate WHERE ControlName=" + NVar.SQL_N + sKeyText + "' AND OrganizationID=" + i1stID.ToString(); 
                    break;
                // Unlisted tables clear both fields, so the empty-query path below shows the
                // message box.
                default:
                    EVar.sTableName = "";
                    EVar.selQuery = "";
                    break;
                }

            // The caption takes the form "Verify <table> Existance", or "Verify <table> <label>
            // Existance" when a PERSON branch set a label. It is kept in EVar.sPopSub for the
            // message box path.
            if (EVar.sStringName == "") { EVar.sPopSub = "Verify " + EVar.sTableName + " Existance"; } else { EVar.sPopSub = "Verify " + EVar.sTableName + " " + EVar.sStringName + " Existance"; }
            // With query text set, NSQL.查有無 runs it with the same caption text and
            // bErrorReturnValue, and its bool is returned. With whitespace-only or empty text, a
            // "Table Not available" box is shown, captioned by ESystem.譯句子 of sPopSub, and true is
            // returned.
            if (!String.IsNullOrWhiteSpace(EVar.selQuery))
                {
                if (EVar.sStringName == "") { return NSQL.查有無(EVar.selQuery, "Verify " + EVar.sTableName +" Existance", EVar.bErrorReturnValue); }
                else { return NSQL.查有無(EVar.selQuery, "Verify " + EVar.sTableName + " " + EVar.sStringName +" Existance", EVar.bErrorReturnValue); }
                }
            else { MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub)); return true; }
            }
        }
    }
