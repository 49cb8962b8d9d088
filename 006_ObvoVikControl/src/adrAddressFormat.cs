using System;
using System.Windows.Forms;
namespace ObvoVikControl
{
    /// <summary>
    /// Address Format ComboBox used episode
    /// </summary>
    /// <remarks>
    /// User select Address Format in ComboBox
    /// Get Format from Text, Show in TextBox
    /// </remarks>
    public partial class adrAddressFormat : ComboBox
    {
        #region "Constructor list"
        /// <summary>
        /// Pick-only combo of address layouts. psDescription holds the chosen layout, with "\n"
        /// between lines.
        /// </summary>
        public adrAddressFormat()
        {
            InitializeComponent();
        }
        #endregion


        #region "Property list"
        bool _AllowEdit;
        /// <summary>
        /// (r/w) Allow operator to edit combo value
        /// </summary>
        public bool AllowEdit
        {
            get { return _AllowEdit; }
            set
            {
                _AllowEdit = value;
                if (_AllowEdit)
                    ForeColor = System.Drawing.SystemColors.WindowText;
                else
                    ForeColor = System.Drawing.Color.Blue;
            }
        }
        #endregion

        #region "Method list"
        /// <summary>
        /// Refresh address format option
        /// </summary>
        /// <remarks>
        /// Call this procedure after Form.Show and before get the combo value.
        /// 
        /// \n\nFor example:
        /// <code>
        /// adrAddressFormat.LoadAddressFormat();
        /// sAddressTitle = adrAddressFormat.psDescription;
        ///</code>
        /// </remarks>
        public void LoadAddressFormat()
        {
            sbrFillAddressFormat();
        }

        private void sbrFillAddressFormat()
        {
            Items.Clear();

            // Order must match the cases in Me_SelectedIndexChanged.
            Items.Add("Europe");
            Items.Add("US");
            Items.Add("China");
            Items.Add("Japan");

            SelectedIndex = 0;
            sLastText = Text;
        }

        #endregion

        #region "Instruct ManipulateData"

        public string psDescription;
        private string sLastText;
        #endregion

        #region "Event list"
        #region Me_SelectedIndexChanged()
        private void Me_SelectedIndexChanged(object sender, EventArgs e)
        {
            // There is no default case. With no selection psDescription keeps its previous value,
            // which is null before any pick.
            switch (SelectedIndex)
            {
                case 0:
                    psDescription = "Place\nPostal Code + City\nState/Province\nCountry";
                    break;
                // Example: "US" gives three lines: Place, then City + State/Province + Postal
                // Code, then Country.
                case 1:
                    psDescription = "Place\nCity + State/Province + Postal Code\nCountry";
                    break;
                case 2:
                    psDescription = "Country + State/Province + City + Place\nPostal Code";
                    break;
                case 3:
                    psDescription = "Postal Code\nCountry + State/Province + City + Place";
                    break;
            }
            sLastText = this.Text;

        }
        #endregion
        #region Me_KeyUp()
        private void Me_KeyUp(object sender, KeyEventArgs e)
        {
            // Typing is undone on every key release by restoring the last selected text. A
            // selection change updates sLastText first.
            this.Text = sLastText;
        }
        #endregion

        #endregion

    }
}
