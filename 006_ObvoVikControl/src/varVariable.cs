/*
 * Shows the settings read from CalvaFen.NVar as a two-column list of name and value rows, built
 * when the form loads.
 */
using System;
using System.Windows.Forms;

namespace ObvoVikControl
{
    using DrabeNix = CalvaFen; // DrabeNix keeps no NVar: the settings it names are CalvaFen.NVar's.
    public partial class varVariable : Form
    {
        /// <summary>
        /// This first instance is never shown. sbrAddLine replaces it with a new item on every
        /// call.
        /// </summary>
        private ListViewItem lviItem = new ListViewItem();

        public varVariable()
        {
            InitializeComponent();
        }

        private void varVariable_Load(object sender, EventArgs e)
        {
            // The rows appear in the order of these calls, and each label is typed by hand beside
            // the value it names.
            sbrAddLine("DATABASE_CAPTION", DrabeNix.NVar.DATABASE_CAPTION);
            sbrAddLine("DATABASE_TYPE", DrabeNix.NVar.DATABASE_TYPE);
            sbrAddLine("DATABASE_ALIAS", DrabeNix.NVar.DATABASE_ALIAS);
            sbrAddLine("DATABASE", DrabeNix.NVar.DATABASE);
            sbrAddLine("WEBSERVER_CODE", DrabeNix.NVar.WEBSERVER_CODE);
            sbrAddLine("HOST_COMPANY", DrabeNix.NVar.HOST_COMPANY);
            sbrAddLine("URL_MAIL_SERVER", DrabeNix.NVar.URL_MAIL_SERVER);
            sbrAddLine("URL_ROOT_DOMAIN", DrabeNix.NVar.URL_ROOT_DOMAIN);
            sbrAddLine("SUBDOMAIN_NAME", DrabeNix.NVar.SUBDOMAIN_NAME);
            sbrAddLine("SITE_NAME", DrabeNix.NVar.SITE_NAME);
            sbrAddLine("SITE_CODE", DrabeNix.NVar.SITE_CODE);
            sbrAddLine("DIRECTORY_SYSTEM", DrabeNix.NVar.DIRECTORY_SYSTEM);
            sbrAddLine("DIRECTORY_PROGRAM", DrabeNix.NVar.DIRECTORY_PROGRAM);
            sbrAddLine("DIRECTORY_APPLICATION_DATA", DrabeNix.NVar.DIRECTORY_APPLICATION_DATA);
            sbrAddLine("DIRECTORY_DATA", DrabeNix.NVar.DIRECTORY_DATA);
            sbrAddLine("DIRECTORY_DATABASE", DrabeNix.NVar.DIRECTORY_DATABASE);
            sbrAddLine("DIRECTORY_LOCAL_WEB", DrabeNix.NVar.DIRECTORY_LOCAL_WEB);
            sbrAddLine("DIRECTORY_REMOTE_WEB", DrabeNix.NVar.DIRECTORY_REMOTE_WEB);
            sbrAddLine("DIRECTORY_DB_DUPLICATE_TO_SD", DrabeNix.NVar.DIRECTORY_DB_DUPLICATE_TO_SD);
            sbrAddLine("DIRECTORY_DB_DUPLICATE_TO_DISK", DrabeNix.NVar.DIRECTORY_DB_DUPLICATE_TO_DISK);
            // The three flags are turned into text with ToString, so they show as True or False.
            sbrAddLine("IS_WINFORM", DrabeNix.NVar.IS_WINFORM.ToString());
            sbrAddLine("IS_LOCAL_SERVER", DrabeNix.NVar.IS_LOCAL_SERVER.ToString());
            sbrAddLine("IS_MOBILE_DEVICE", DrabeNix.NVar.IS_MOBILE_DEVICE.ToString());
            sbrAddLine("CONNECTION_STRING", DrabeNix.NVar.CONNECTION_STRING);
        }
        private void sbrAddLine(string sKey, string sValue)
        {
            // A new item is made each time because a ListViewItem can belong to only one list at a
            // time. Adding the same instance again would throw.
            this.lviItem = new ListViewItem();
            this.lviItem.Text = sKey;
            // The sub-item fills the Value column, while Text fills the Variable column.
            this.lviItem.SubItems.Add(sValue);
            this.lvwVariable.Items.Add(this.lviItem);
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
