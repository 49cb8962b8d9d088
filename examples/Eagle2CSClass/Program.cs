using System;
using CalvaFen;
using Eagle2CSClass;

namespace Eagle2CSClass.Example
{
    /// <summary>
    /// A caller's part: connects to the Eagle2 database, adds a customer (its address and company first)
    /// and reads it back. Argument: a connection string; without one, the NEBULA08 instance on this computer.
    /// </summary>
    internal static class Program
    {
        private static int Main(string[] args)
        {
            NVar.IS_WINFORM = false;    // a console: NSQL leaves a failure in NVar.ERROR_MESSAGE instead of a dialog
            NVar.DATABASE_NAME = "Eagle2";
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLServer);
            NVar.CONNECTION_STRING = args.Length > 0 ? args[0]
                : "Server=(local)\\NEBULA08; DataBase =" + NVar.DATABASE_NAME + "; User ID=sa; Password=" + NVar.SA_PASSWORD + "; ";
            NVar.ORGANIZATION_ID = 1;

            // A company and customer made by an earlier run are taken as they are.
            int iCompanyID = EShare.取證(EEnum.Table.COMPANY, "Example Trading", "Main");
            if (iCompanyID < 0)
            {
                EMaster.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "03-1234567", "", "", "sales@example.com", "1 Harbour Road, 10000", 0);
                EMaster.增公司(EVar.piCommunicationID, 0, "EXA", "Example Trading", "Main", "REG-1", "", false);
                iCompanyID = EVar.piCompanyID;
            }
            int iCustomerID = EShare.取證(EEnum.Table.CUSTOMER, "", "", iCompanyID, NVar.ORGANIZATION_ID);
            if (iCustomerID < 0)
            {
                EMaster.增客戶(iCompanyID, 0, 0, "Pays by cheque", false);
                iCustomerID = EVar.piCustomerID;
            }

            EMaster.讀客戶(iCustomerID);
            if (!NVar.DATA_READ)
            {
                Console.WriteLine("Customer " + iCustomerID + " could not be read. " + NVar.ERROR_MESSAGE);
                return 1;
            }
            Console.WriteLine("Customer " + iCustomerID + ": " + EVar.psCompanyCode + " " + EVar.psCompanyName + " (" + EVar.psCompanyBranch + ")");
            Console.WriteLine("  Note: " + EVar.ptCustomerNote);
            Console.WriteLine("  Address: " + EVar.ptMailAddress);
            return 0;
        }
    }
}
