/*
 * Runs a caller-built SQL write with image blobs bound as named binary parameters, and looks up
 * the highest stored integer ID of a table so callers can derive the last or next ID. 寫_含圖像 picks
 * the ADO.NET provider from NVar.ENUM_DATABASE_TYPE, binds the image parameters that belong to the
 * given table, executes the statement, and reports failures according to the POP mode. 取下證 calls
 * 取最後證, and 取最後證_依組織 is a filtered variant of it. All three ID methods write the shared static
 * fields EVar.sTableName, EVar.selQuery and EVar.sPopSub, so after any call those fields hold that
 * call's values, and 取下證 overwrites the sPopSub that 取最後證 just set. Unmapped tables get a message
 * box and the value -2.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SQLite;
using System.Data.SqlClient;
using CalvaFen;
using System.Windows.Forms;

namespace Eagle2CSClass
{
    /// <summary>
    /// EShare class 存放共用的 functions
    /// </summary>
    public static partial class EShare
    {
        /// <summary>
        /// 寫入其他表的圖像
        /// </summary>
        /// <param name="eTableName">表格名稱</param>
        /// <param name="sqlStatement">SQL 語句</ param>
        /// <param name="sPopName">表名</param>
        /// <param name="gImage1">圖像一</param>
        /// <param name="gImage2">圖像二</param>
        /// <param name="gImage3">圖像三</param>
        /// <param name="gImage4">圖像四</param>
        /// <param name="gImage5">圖像五</param>
        /// <param name="ePopMessage">POP反應</param>
        public static void 寫_含圖像(EEnum.Table eTableName, string sqlStatement, string sPopName, byte[] gImage1 = null, byte[] gImage2 = null, byte[] gImage3 = null, byte[] gImage4 = null, byte[] gImage5 = null, NEnum.POP ePopMessage = NEnum.POP.MSG)
        {
            // The provider type decides which connection, command and parameter classes are used;
            // a type not listed here falls through the switch, so nothing is executed and
            // NVar.SUCCESS is left untouched.
            switch (NVar.ENUM_DATABASE_TYPE)
            {
                case NEnum.DB_TYPE.SQLITE:
                    // The connection and command are created outside the try so the finally block
                    // can close the connection on every path, including the ERROR rethrow.
                    SQLiteConnection cn = new SQLiteConnection(NVar.CONNECTION_STRING);
                    SQLiteCommand cm = new SQLiteCommand(sqlStatement, cn);
                    try
                    {
                        cm.Parameters.Clear();

                        // Each parameter name must match a placeholder in sqlStatement; tables not
                        // listed here get no parameters, and the statement runs as given with no
                        // image bound.
                        switch (eTableName)
                        {
                            // gImage1 is the front image and gImage2 the back image; gImage3 to
                            // gImage5 are ignored for this table.
                            case EEnum.Table.DOCUMENT:
                                SQLiteParameter imageDoc0Param = new SQLiteParameter("@DocumentImageFront", DbType.Binary);
                                imageDoc0Param.Value = gImage1;
                                cm.Parameters.Add(imageDoc0Param);

                                SQLiteParameter imageDoc1Param = new SQLiteParameter("@DocumentImageBack", DbType.Binary);
                                imageDoc1Param.Value = gImage2;
                                cm.Parameters.Add(imageDoc1Param);
                                break;

                            // Only gImage1 is used for items.
                            case EEnum.Table.ITEM:
                                SQLiteParameter imageItem0Param = new SQLiteParameter("@ItemPhoto", DbType.Binary);
                                imageItem0Param.Value = gImage1;
                                cm.Parameters.Add(imageItem0Param);
                                break;

                            case EEnum.Table.EMPLOYEE:
                                // In this branch the photo is bound only when gImage1 is non-null,
                                // and there is no check of the statement text; the signature below
                                // is bound in either case.
                                if (gImage1 != null)
                                {
                                    SQLiteParameter imageEmp0Param = new SQLiteParameter("@EmployeePhoto", DbType.Binary);
                                    imageEmp0Param.Value = gImage1;
                                    cm.Parameters.Add(imageEmp0Param);
                                }
                                
                                SQLiteParameter imageEmp1Param = new SQLiteParameter("@Signature", DbType.Binary);
                                imageEmp1Param.Value = gImage2;
                                cm.Parameters.Add(imageEmp1Param);
                                break;

                            // ORGANIZATION is the only table that uses all five image arguments,
                            // mapped in order gImage1 to gImage5 onto @Logo, @ArtisticName,
                            // @Accreditor, @CertificationBody and @TradeMark.
                            case EEnum.Table.ORGANIZATION:
                                SQLiteParameter imageOrg0Param = new SQLiteParameter("@Logo", DbType.Binary);
                                imageOrg0Param.Value = gImage1;
                                cm.Parameters.Add(imageOrg0Param);

                                SQLiteParameter imageOrg1Param = new SQLiteParameter("@ArtisticName", DbType.Binary);
                                imageOrg1Param.Value = gImage2;
                                cm.Parameters.Add(imageOrg1Param);

                                SQLiteParameter imageOrg2Param = new SQLiteParameter("@Accreditor", DbType.Binary);
                                imageOrg2Param.Value = gImage3;
                                cm.Parameters.Add(imageOrg2Param);

                                SQLiteParameter imageOrg3Param = new SQLiteParameter("@CertificationBody", DbType.Binary);
                                imageOrg3Param.Value = gImage4;
                                cm.Parameters.Add(imageOrg3Param);

                                SQLiteParameter imageCom4Param = new SQLiteParameter("@TradeMark", DbType.Binary);
                                imageCom4Param.Value = gImage5;
                                cm.Parameters.Add(imageCom4Param);
                                break;
                        }

                        // The connection is opened only after every parameter is bound, so a
                        // failure while binding never reaches the database.
                        cn.Open();

                        cm.ExecuteNonQuery();

                        // This is reached only when ExecuteNonQuery returns without throwing. The
                        // method sets the flag to true but never sets it to false, so a failure
                        // leaves whatever value it held before the call.
                        NVar.SUCCESS = true;
                    }
                    catch (Exception ex)
                    {
                        // The POP mode decides how the failure is surfaced before the log write
                        // that follows.
                        switch (ePopMessage)
                        {
                            case NEnum.POP.ERROR:
                                // With ERROR the exception goes back to the caller at once, so the
                                // file log below is skipped for this mode; the finally block still
                                // closes the connection.
                                throw ex;
                            case NEnum.POP.LOG:
                                // LOG suppresses the message box and falls through to the file log
                                // only.
                                break;
                            // MSG, and any other mode, shows the error text in a box whose title
                            // is the translated sPopName, then continues to the log.
                            default:
                                MessageBox.Show(ex.Message, ESystem.譯句子(sPopName));
                                break;
                        }
                        // For MSG, LOG and any other non-ERROR mode, the error is written with the
                        // failing SQL text so the statement can be inspected later.
                        NFile.加程式錯誤至文件檔(sPopName, ex.Message, sqlStatement, false);
                    }
                    finally
                    {
                        cn.Close();
                    }
                    break;

                // Both provider types share this branch and use the SqlClient classes.
                case NEnum.DB_TYPE.MYSQL:
                case NEnum.DB_TYPE.SQLSERVER:
                    SqlConnection cn2 = new SqlConnection(NVar.CONNECTION_STRING);
                    SqlCommand cm2 = new SqlCommand(sqlStatement, cn2);

                    try
                    {
                        cm2.Parameters.Clear();

                        // The table-to-parameter mapping is the same as in the SQLite branch; here
                        // each value is passed through "?? DBNull.Value" because SqlClient only
                        // sends SQL NULL for DBNull, while a parameter whose Value is null counts
                        // as not supplied.
                        switch (eTableName)
                        {
                            case EEnum.Table.DOCUMENT:
                                SqlParameter imageDoc0Param = new SqlParameter("@DocumentImageFront", SqlDbType.Image);
                                // Example: a document with only a front image is written with
                                // gImage1 as its bytes and a NULL for @DocumentImageBack.
                                imageDoc0Param.Value = (object)gImage1 ?? DBNull.Value;
                                cm2.Parameters.Add(imageDoc0Param);

                                SqlParameter imageDoc1Param = new SqlParameter("@DocumentImageBack", SqlDbType.Image);
                                imageDoc1Param.Value = (object)gImage2 ?? DBNull.Value;
                                cm2.Parameters.Add(imageDoc1Param);
                                break;

                            case EEnum.Table.ITEM:
                                SqlParameter imageItem0Param = new SqlParameter("@ItemPhoto", SqlDbType.Image);
                                imageItem0Param.Value = (object)gImage1 ?? DBNull.Value;
                                cm2.Parameters.Add(imageItem0Param);
                                break;

                            case EEnum.Table.EMPLOYEE:
                                // The photo parameter is added when a photo is given or the
                                // statement uses it (a missing photo goes as NULL), so an
                                // EMPLOYEE statement without @EmployeePhoto can still run. The
                                // signature below is always bound.
                                if (gImage1 != null || sqlStatement.Contains("@EmployeePhoto"))
                                {
                                    SqlParameter imageEmp0Param = new SqlParameter("@EmployeePhoto", SqlDbType.Image);
                                    imageEmp0Param.Value = (object)gImage1 ?? DBNull.Value;
                                    cm2.Parameters.Add(imageEmp0Param);
                                }
                                    

                                SqlParameter imageEmp1Param = new SqlParameter("@Signature", SqlDbType.Image);
                                imageEmp1Param.Value = (object)gImage2 ?? DBNull.Value;
                                cm2.Parameters.Add(imageEmp1Param);
                                break;

                            case EEnum.Table.ORGANIZATION:
                                SqlParameter imageOrg0Param = new SqlParameter("@Logo", SqlDbType.Image);
                                imageOrg0Param.Value = (object)gImage1 ?? DBNull.Value;
                                cm2.Parameters.Add(imageOrg0Param);

                                SqlParameter imageOrg1Param = new SqlParameter("@ArtisticName", SqlDbType.Image);
                                imageOrg1Param.Value = (object)gImage2 ?? DBNull.Value;
                                cm2.Parameters.Add(imageOrg1Param);

                                SqlParameter imageOrg2Param = new SqlParameter("@Accreditor", SqlDbType.Image);
                                imageOrg2Param.Value = (object)gImage3 ?? DBNull.Value;
                                cm2.Parameters.Add(imageOrg2Param);

                                SqlParameter imageOrg3Param = new SqlParameter("@CertificationBody", SqlDbType.Image);
                                imageOrg3Param.Value = (object)gImage4 ?? DBNull.Value;
                                cm2.Parameters.Add(imageOrg3Param);

                                SqlParameter imageCom4Param = new SqlParameter("@TradeMark", SqlDbType.Image);
                                imageCom4Param.Value = (object)gImage5 ?? DBNull.Value;
                                cm2.Parameters.Add(imageCom4Param);
                                break;
                        }

                        // As in the SQLite branch, the connection opens only once every parameter
                        // is in place.
                        cn2.Open();

                        cm2.ExecuteNonQuery();

                        // Set to true only after a successful execute; as above, it is never reset
                        // here.
                        NVar.SUCCESS = true;
                    }
                    catch (Exception er)
                    {
                        // Error handling matches the SQLite branch: ERROR rethrows and skips
                        // logging, LOG logs silently, and any other mode shows a box and then
                        // logs.
                        switch (ePopMessage)
                        {
                            case NEnum.POP.ERROR:
                                throw er;
                            case NEnum.POP.LOG:
                                break;
                            default:
                                MessageBox.Show(er.Message, ESystem.譯句子(sPopName));
                                break;
                        }
                        // Reached for every mode except ERROR, which has already left the method.
                        NFile.加程式錯誤至文件檔(sPopName, er.Message, sqlStatement, false);
                    }
                    finally
                    {
                        // Closing in finally releases the connection whether the write succeeded,
                        // was logged, or was rethrown.
                        cn2.Close();
                    }
                    break;
            }
        }

        /// <summary>
        /// 取下ID
        /// </summary>
        /// <param name="eTableName">表格名稱</param>
        /// <returns></returns>
        public static int 取下證(EEnum.Table eTableName)
        {
            int iOut = 0; 
    
            // The last ID is the value 取最後證 returns for the table; that call also fills
            // EVar.sTableName, which the next line reads.
            iOut = 取最後證(eTableName);
            // This replaces the sPopSub that 取最後證 just set, adding the database alias. For
            // EMPLOYEE it becomes "Get Next EmployeeID - " followed by the alias; for an unmapped
            // table sTableName is empty, giving "Get Next ID - " and the alias.
            EVar.sPopSub = "Get Next " + EVar.sTableName + "ID - " + NVar.DATABASE_ALIAS;

            // Example: a last ID of 41 gives 42, and a last ID of 0 gives 1.
            if (iOut >= 0)
            {
               return iOut + 1;
            }
            else
            {
               // Any negative value, such as the -2 returned for an unmapped table, yields 1, so
               // the caller still gets a positive ID.
               return 1;
            }
        }

        /// <summary>
        /// 取最後ID
        /// </summary>
        /// <param name="eTableName">表格名稱</param>
        /// <returns></returns>
        public static int 取最後證(EEnum.Table eTableName)
        {
            // Each case stores the display table name and a max() query on that table's ID column;
            // the column is not always the table name plus "ID", as in JOB_TITLE, FOREX,
            // USER_LEVEL and PRINT_SETTING.
            switch (eTableName)
            {
                case EEnum.Table.AUTO_NUMBER:
                    EVar.sTableName = "AutoNumber";
                    EVar.selQuery = "SELECT max(NumberID) FROM AutoNumber ";
                    break;

                case EEnum.Table.OPTIONAL:
                    EVar.sTableName = "Optional";
                    EVar.selQuery = "SELECT max(OptionID) FROM Optional ";
                    break;

                case EEnum.Table.PAGE:
                    EVar.sTableName = "Page";
                    EVar.selQuery = "SELECT max(PageID) FROM Page ";
                    break;

                case EEnum.Table.REPORT_TYPE:
                    EVar.sTableName = "ReportType";
                    EVar.selQuery = "SELECT max(ReportTypeID) FROM ReportType ";
                    break;

                case EEnum.Table.MAIL_SERVER:
                    EVar.sTableName = "MailServer";
                    EVar.selQuery = "SELECT max(MailServerID) FROM MailServer ";
                    break;

                case EEnum.Table.SALUTE:
                    EVar.sTableName = "Salute";
                    EVar.selQuery = "SELECT max(SaluteID) FROM Salute ";
                    break;

                case EEnum.Table.GENDER:
                    EVar.sTableName = "Gender";
                    EVar.selQuery = "SELECT max(GenderID) FROM Gender ";
                    break;

                // The JobTitle ID column is TitleID.
                case EEnum.Table.JOB_TITLE:
                    EVar.sTableName = "JobTitle";
                    EVar.selQuery = "SELECT max(TitleID) FROM JobTitle ";
                    break;

                case EEnum.Table.DEPARTMENT:
                    EVar.sTableName = "Department";
                    EVar.selQuery = "SELECT max(DepartmentID) FROM Department ";
                    break;

                case EEnum.Table.CATEGORY:
                    EVar.sTableName = "Category";
                    EVar.selQuery = "SELECT max(CategoryID) FROM Category ";
                    break;

                case EEnum.Table.FIELD:
                    EVar.sTableName = "Field";
                    EVar.selQuery = "SELECT max(FieldID) FROM Field ";                    
                    break;

                case EEnum.Table.COUNTRY:
                    EVar.sTableName = "Country";
                    EVar.selQuery = "SELECT max(CountryID) FROM Country ";
                    break;
                
                case EEnum.Table.STATE:
                    EVar.sTableName = "State";
                    EVar.selQuery = "SELECT max(StateID) FROM State ";
                    break;
                
                case EEnum.Table.CITY:
                    EVar.sTableName = "City";
                    EVar.selQuery = "SELECT max(CityID) FROM City ";
                    break;
                
                case EEnum.Table.ACCOUNT_TYPE:
                    EVar.sTableName = "AccountType";
                    EVar.selQuery = "SELECT max(AccountTypeID) FROM AccountType ";
                    break;

                case EEnum.Table.UNIT:
                    EVar.sTableName = "Unit";
                    EVar.selQuery = "SELECT max(UnitID) FROM Unit ";
                    break;

                case EEnum.Table.CURRENCY:
                    EVar.sTableName = "Currency";
                    EVar.selQuery = "SELECT max(CurrencyID) FROM Currency ";
                    break;

                // The Forex ID column is RateID.
                case EEnum.Table.FOREX:
                    EVar.sTableName = "Forex";
                    EVar.selQuery = "SELECT max(RateID) FROM Forex ";
                    break;

                case EEnum.Table.PAYMENT:
                    EVar.sTableName = "Payment";
                    EVar.selQuery = "SELECT max(PaymentID) FROM Payment ";
                    break;

                case EEnum.Table.SHIP:
                    EVar.sTableName = "Ship";
                    EVar.selQuery = "SELECT max(ShipID) FROM Ship ";
                    break;

                case EEnum.Table.ORGANIZATION:
                    EVar.sTableName = "Organization";
                    EVar.selQuery = "SELECT max(OrganizationID) FROM Organization ";
                    break;

                case EEnum.Table.DOCUMENT:
                    EVar.sTableName = "Document";
                    EVar.selQuery = "SELECT max(DocumentID) FROM Document ";
                    break;

                case EEnum.Table.COMMUNICATION:
                    EVar.sTableName = "Communication";
                    EVar.selQuery = "SELECT max(CommunicationID) FROM Communication ";
                    break;
                
                case EEnum.Table.PERSON:
                    EVar.sTableName = "Person";
                    EVar.selQuery = "SELECT max(PersonID) FROM Person ";
                    break;

                case EEnum.Table.EMPLOYEE:
                    EVar.sTableName = "Employee";
                    EVar.selQuery = "SELECT max(EmployeeID) FROM Employee ";
                    break;
                
                case EEnum.Table.ITEM:
                    EVar.sTableName = "Item";
                    EVar.selQuery = "SELECT max(ItemID) FROM Item ";
                    break;

                case EEnum.Table.MATERIAL:
                    EVar.sTableName = "Material";
                    EVar.selQuery = "SELECT max(MaterialID) FROM Material ";
                    break;

                case EEnum.Table.PRODUCT:
                    EVar.sTableName = "Product";
                    EVar.selQuery = "SELECT max(ProductID) FROM Product ";
                    break;

                case EEnum.Table.COMPANY:
                    EVar.sTableName = "Company";
                    EVar.selQuery = "SELECT max(CompanyID) FROM Company ";
                    break;

                case EEnum.Table.BANK:
                    EVar.sTableName = "Bank";
                    EVar.selQuery = "SELECT max(BankID) FROM Bank ";
                    break;

                case EEnum.Table.SUPPLIER:
                    EVar.sTableName = "Supplier";
                    EVar.selQuery = "SELECT max(SupplierID) FROM Supplier ";
                    break;

                case EEnum.Table.CUSTOMER:
                    EVar.sTableName = "Customer";
                    EVar.selQuery = "SELECT max(CustomerID) FROM Customer ";
                    break;

                // The UserLevel maximum is taken over PersonID.
                case EEnum.Table.USER_LEVEL:
                    EVar.sTableName = "UserLevel";
                    EVar.selQuery = "SELECT max(PersonID) FROM UserLevel ";
                    break;

                // The PrintSetting maximum is taken over ReportObjectID.
                case EEnum.Table.PRINT_SETTING:
                    EVar.sTableName = "PrintSetting";
                    EVar.selQuery = "SELECT max(ReportObjectID) FROM PrintSetting ";
                    break;

                case EEnum.Table.ACCOUNT:
                    EVar.sTableName = "Account";
                    EVar.selQuery = "SELECT max(AccountID) FROM Account ";
                    break;

                case EEnum.Table.INCHARGE:
                    EVar.sTableName = "Incharge";
                    EVar.selQuery = "SELECT max(InchargeID) FROM Incharge ";
                    break;

                case EEnum.Table.JOB_POSITION:
                    EVar.sTableName = "JobPosition";
                    EVar.selQuery = "SELECT max(PositionID) FROM JobPosition ";
                    break;

                case EEnum.Table.QUOTATION:
                    EVar.sTableName = "Quotation";
                    EVar.selQuery = "SELECT max(QuoteID) FROM Quotation ";
                    break;

                case EEnum.Table.UNIT_COST:
                    EVar.sTableName = "UnitCost";
                    EVar.selQuery = "SELECT max(CostID) FROM UnitCost ";
                    break;

                case EEnum.Table.OFFER:
                    EVar.sTableName = "Offer";
                    EVar.selQuery = "SELECT max(OfferID) FROM Offer ";
                    break;

                case EEnum.Table.UNIT_PRICE:
                    EVar.sTableName = "UnitPrice";
                    EVar.selQuery = "SELECT max(PriceID) FROM UnitPrice ";
                    break;

                case EEnum.Table.PRODUCT_CONTENT:
                    EVar.sTableName = "ProductContent";
                    EVar.selQuery = "SELECT max(ProductContentID) FROM ProductContent ";
                    break;

                case EEnum.Table.PRODUCT_PAGE:
                    EVar.sTableName = "ProductPage";
                    EVar.selQuery = "SELECT max(ProductPageID) FROM ProductPage ";
                    break;

                case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
                    EVar.sTableName = "PurchaseOrderInstruction";
                    EVar.selQuery = "SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction ";
                    break;

                case EEnum.Table.PURCHASE_ORDER:
                    EVar.sTableName = "PurchaseOrder";
                    EVar.selQuery = "SELECT max(PurchaseID) FROM PurchaseOrder ";
                    break;

                case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
                    EVar.sTableName = "MaterialReceiveInstruction";
                    EVar.selQuery = "SELECT max(ReceiveInstID) FROM MaterialReceiveInstruction ";
                    break;

                case EEnum.Table.MATERIAL_RECEIVE:
                    EVar.sTableName = "MaterialReceive";
                    EVar.selQuery = "SELECT max(ReceiveID) FROM MaterialReceive ";
                    break;

                case EEnum.Table.WAREHOUSE:
                    EVar.sTableName = "Warehouse";
                    EVar.selQuery = "SELECT max(WarehouseID) FROM Warehouse ";
                    break;
                
                case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
                    EVar.sTableName = "SupplierBillInstruction";
                    EVar.selQuery = "SELECT max(BillInstID) FROM SupplierBillInstruction ";
                    break;

                case EEnum.Table.SUPPLIER_BILL:
                    EVar.sTableName = "SupplierBill";
                    EVar.selQuery = "SELECT max(BillID) FROM SupplierBill ";
                    break;

                case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
                    EVar.sTableName = "MaterialBuyInstruction";
                    EVar.selQuery = "SELECT max(BuyInstID) FROM MaterialBuyInstruction ";
                    break;

                case EEnum.Table.MATERIAL_BUY:
                    EVar.sTableName = "MaterialBuy";
                    EVar.selQuery = "SELECT max(BuyID) FROM MaterialBuy ";
                    break;

                case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
                    EVar.sTableName = "ReceiveDiscrepancyInstruction";
                    EVar.selQuery = "SELECT max(DiscrepancyInstID) FROM ReceiveDiscrepancyInstruction ";
                    break;

                case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
                    EVar.sTableName = "CustomerOrderInstruction";
                    EVar.selQuery = "SELECT max(OrderInstID) FROM CustomerOrderInstruction ";
                    break;

                case EEnum.Table.CUSTOMER_ORDER:
                    EVar.sTableName = "CustomerOrder";
                    EVar.selQuery = "SELECT max(OrderID) FROM CustomerOrder ";
                    break;

                case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
                    EVar.sTableName = "DeliveryOrderInstruction";
                    EVar.selQuery = "SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction ";
                    break;

                case EEnum.Table.DELIVERY_ORDER:
                    EVar.sTableName = "DeliveryOrder";
                    EVar.selQuery = "SELECT max(DeliveryID) FROM DeliveryOrder ";
                    break;

                case EEnum.Table.PRODUCT_STORE:
                    EVar.sTableName = "ProductStore";
                    EVar.selQuery = "SELECT max(ProductStoreID) FROM ProductStore ";
                    break;

                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                    EVar.sTableName = "CustomerInvoiceInstruction";
                    EVar.selQuery = "SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction ";
                    break;

                case EEnum.Table.CUSTOMER_INVOICE:
                    EVar.sTableName = "CustomerInvoice";
                    EVar.selQuery = "SELECT max(InvoiceID) FROM CustomerInvoice ";
                    break;

                case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
                    EVar.sTableName = "ProductSaleInstruction";
                    EVar.selQuery = "SELECT max(SaleInstID) FROM ProductSaleInstruction ";
                    break;

                case EEnum.Table.PRODUCT_SALE:
                    EVar.sTableName = "ProductSale";
                    EVar.selQuery = "SELECT max(SaleID) FROM ProductSale ";
                    break;

                // This counts every Voucher row; 取最後證_依組織 instead splits vouchers by IsReceipt.
                case EEnum.Table.VOUCHER:
                    EVar.sTableName = "Voucher";
                    EVar.selQuery = "SELECT max(VoucherID) FROM Voucher ";
                    break;

                case EEnum.Table.REMITTANCE:
                    EVar.sTableName = "Remittance";
                    EVar.selQuery = "SELECT max(RemitID) FROM Remittance ";
                    break;

                case EEnum.Table.TRANSACT:
                    EVar.sTableName = "Transact";
                    EVar.selQuery = "SELECT max(TransactID) FROM Transact ";
                    break;

                case EEnum.Table.INSTRUCTION_SUM:
                    EVar.sTableName = "InstructionSum";
                    EVar.selQuery = "SELECT max(InstSumID) FROM InstructionSum ";
                    break;

                case EEnum.Table.GROUP_INSTALMENT:
                    EVar.sTableName = "GroupInstalment";
                    EVar.selQuery = "SELECT max(GroupInstalmentID) FROM GroupInstalment ";
                    break;

                case EEnum.Table.INSTALMENT:
                    EVar.sTableName = "Instalment";
                    EVar.selQuery = "SELECT max(InstalmentID) FROM Instalment ";
                    break;

                case EEnum.Table.DEVICE:
                    EVar.sTableName = "Device";
                    EVar.selQuery = "SELECT max(DeviceID) FROM Device ";
                    break;

                case EEnum.Table.FORM_TYPE:
                    EVar.sTableName = "FormType";
                    EVar.selQuery = "SELECT max(FormTypeID) FROM FormType ";
                    break;

                case EEnum.Table.FORM:
                    EVar.sTableName = "Form";
                    EVar.selQuery = "SELECT max(FormID) FROM Form ";
                    break;

                // Both fields are cleared for unmapped tables, so a query left over from an
                // earlier call is never run for the wrong table.
                default:
                    EVar.sTableName = "";
                    EVar.selQuery = "";
                    break;
            }
            // For example, DEPARTMENT gives "Get Next DepartmentID"; 取下證 overwrites this right
            // after the call returns.
            EVar.sPopSub = "Get Next " + EVar.sTableName + "ID";

            // An empty query marks an unmapped table, detected by the default case above.
            if (!string.IsNullOrWhiteSpace(EVar.selQuery))
            {
               // The query runs with EVar.sPopTitle as its title argument, not the sPopSub built
               // just above, and its integer result is returned unchanged.
               return NSQL.取算整數(EVar.selQuery, EVar.sPopTitle);
            }
            else
            {
                // An unmapped table shows a box titled with the translated sPopSub and returns -2,
                // a negative value that 取下證 turns into 1.
                MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
                return -2;
            }
        }

        /// <summary>
        /// 取最後ID 因部份表格依組織設置ID 所以引用此 Function
        /// </summary>
        /// <param name="eTableName">表格名稱</param>
        /// <param name="ORGANIZATION_ID">組織代號</param>
        /// <returns></returns>
        public static int 取最後證_依組織(EEnum.Table eTableName, int ORGANIZATION_ID = -1)
        {
            string sWhere = null;

            // The default of -1 means no organization filter, so the maximum covers every row of
            // the table.
            if (ORGANIZATION_ID == -1)
            {
                sWhere = "";
            }
            else
            {
                // The ID is an int, so it is appended as a plain number; for example 7 gives "
                // WHERE OrganizationID=7".
                sWhere = " WHERE OrganizationID=" + ORGANIZATION_ID;
            }

            // Only the tables listed here support an organization filter, and every query appends
            // sWhere so the filter applies the same way.
            switch (eTableName)
            {
                case EEnum.Table.EMPLOYEE:
                    EVar.sTableName = "Employee";
                    EVar.selQuery = "SELECT max(EmployeeID) FROM Employee " + sWhere;
                    break;

                case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
                    EVar.sTableName = "DeliveryOrderInstruction";
                    EVar.selQuery = "SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction " + sWhere;
                    break;

                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                    EVar.sTableName = "CustomerInvoiceInstruction";
                    EVar.selQuery = "SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction " + sWhere;
                    break;

                // DEBIT_NO reads SupplierBillInstruction but counts only rows with a non-empty
                // DebitNo.
                case EEnum.Table.DEBIT_NO:
                    EVar.sTableName = "SupplierBillInstruction";
                    // The extra condition starts with WHERE when there is no organization filter
                    // and AND when there is; for example, with ORGANIZATION_ID 3 the query ends
                    // "WHERE OrganizationID=3 AND DebitNo <>''".
                    EVar.selQuery = "SELECT max(BillInstID) FROM SupplierBillInstruction " + sWhere + (sWhere == "" ? " WHERE" : " AND") + " DebitNo <>'' ";
                    break;

                case EEnum.Table.OFFER:
                    EVar.sTableName = "Offer";
                    EVar.selQuery = "SELECT max(OfferID) FROM Offer " + sWhere;
                    break;

                case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
                    EVar.sTableName = "PurchaseOrderInstruction";
                    EVar.selQuery = "SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction " + sWhere;
                    break;

                case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
                    EVar.sTableName = "ReceiveDiscrepancyInstruction";
                    EVar.selQuery = "SELECT max(DiscrepancyInstID) FROM ReceiveDiscrepancyInstruction " + sWhere;
                    break;

                case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
                    EVar.sTableName = "ProductSaleInstruction";
                    EVar.selQuery = "SELECT max(SaleInstID) FROM ProductSaleInstruction " + sWhere;
                    break;

                // RECEIPT and VOUCHER both read the Voucher table and differ only in the IsReceipt
                // value they match.
                case EEnum.Table.RECEIPT:
                    EVar.sTableName = "Receipt";
                    // With no filter this becomes "... FROM Voucher  WHERE IsReceipt=1"; with
                    // ORGANIZATION_ID 3 it becomes "... WHERE OrganizationID=3 AND IsReceipt=1".
                    EVar.selQuery = "SELECT max(VoucherID) FROM Voucher " + sWhere + (sWhere == "" ? " WHERE" : " AND") + " IsReceipt=1";
                    break;

                // Here VOUCHER means payment vouchers only (IsReceipt=0), unlike 取最後證, where
                // VOUCHER takes the maximum over all vouchers.
                case EEnum.Table.VOUCHER:
                    EVar.sTableName = "PaymentVoucher";
                    EVar.selQuery = "SELECT max(VoucherID) FROM Voucher " + sWhere + (sWhere == "" ? " WHERE" : " AND") + " IsReceipt=0";
                    break;

                // Clearing both fields keeps a previous call's query from running when the table
                // has no organization-aware mapping.
                default:
                    EVar.sTableName = "";
                    EVar.selQuery = "";
                    break;
            }
            // Unlike 取最後證, the title is translated when built, and that same text is passed to the
            // query and to the message box.
            EVar.sPopSub = ESystem.譯句子("Get Last " + EVar.sTableName + "ID");

            if (!string.IsNullOrWhiteSpace(EVar.selQuery))
            {
                // The result is the raw last ID; no +1 is applied here, so callers add it
                // themselves when they need the next number.
                return NSQL.取算整數(EVar.selQuery, EVar.sPopSub);
            }
            else
            {
                // An unmapped table shows the already translated title and returns -2.
                MessageBox.Show("Table Not available", EVar.sPopSub);
                return -2;
            }
        }
    }
}
