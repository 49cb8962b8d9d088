/*
 * Fills a ComboBox with today's date written in eight ways and keeps the format string of the
 * chosen item in psDateFormat. LoadDate rebuilds the list and selects the first item. Each
 * selection change then writes psDateFormat and sLastText. Any key released in the box puts back
 * the last selected text, so typed text never stays.
 */
using System;
using System.Windows.Forms;

namespace ObvoVikControl
{
    /// <summary>
    /// Date Format ComboBox used episode
    /// </summary>
    /// <remarks>
    /// User select date format and value in ComboBox
    /// Get Format from psDateFormat
    /// </remarks>
    public partial class dtfDateFormat : ComboBox
    {
        #region Special
        public dtfDateFormat()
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
            // AllowEdit only changes the text colour. The KeyUp handler reverts typed text whether
            // this flag is true or false.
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


        #region "Event list"

        #endregion

        #region "Method list"
        /// <summary>
        /// Refresh date options
        /// </summary>
        /// <remarks>
        /// Call this procedure after Form.Show and before get the combo value.
        /// 
        /// \n\nFor example:
        /// <code>
        /// dtfDate.LoadDate();
        /// EMailDateFormat = dtfDate.psDateFormat;
        ///</code>
        /// </remarks>
        public void LoadDate()
        {
            // Must run before psDateFormat is read, since the list is empty and psDateFormat is
            // null until the first selection.
            sbrFillDated();
        }

        private void sbrFillDated()
        {
            Items.Clear();

            // The first item uses the culture's short date pattern, which has no fixed string.
            // That is why the switch below maps index 0 to an empty psDateFormat.
            Items.Add(DateTime.Today.ToShortDateString());
            // Items 1 to 7 must stay in the same order as the cases in Me_SelectedIndexChanged,
            // because the switch matches by index, not by text.
            Items.Add(DateTime.Now.ToString("d MMM yy"));
            Items.Add(DateTime.Now.ToString("d MMM yyy"));
            Items.Add(DateTime.Now.ToString("MMM d, yy"));
            Items.Add(DateTime.Now.ToString("MMM d yyy"));
            Items.Add(DateTime.Now.ToString("ddMMyy"));
            Items.Add(DateTime.Now.ToString("MMddyy"));
            Items.Add(DateTime.Now.ToString("yyMMdd"));

            // Going from -1 to 0 raises SelectedIndexChanged, which sets psDateFormat to empty and
            // stores sLastText.
            SelectedIndex = 0;
            sLastText = Text;
        }
        #endregion

        #region "Instruct ManipulateData"

        public string psDateFormat;
        private string sLastText;

        #endregion


        #region Event

        #region Me_SelectedIndexChanged()
        private void Me_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Index 0 and -1 (no selection) both fall to default and give an empty string.
            switch (SelectedIndex)
            {
                case 1:
                    psDateFormat = "d MMM yy"; ;
                    break;
                case 2:
                    psDateFormat = "d MMM yyy";
                    break;
                case 3:
                    psDateFormat = "MMM d, yy";
                    break;
                case 4:
                    psDateFormat = "MMM d yyy";
                    break;
                case 5:
                    psDateFormat = "ddMMyy";
                    break;
                case 6:
                    psDateFormat = "MMddyy";
                    break;
                case 7:
                    psDateFormat = "yyMMdd";
                    break;

                default:
                    psDateFormat = "";
                    break;
            }
            sLastText = Text;

        }
        #endregion
        #region Me_KeyUp()
        private void Me_KeyUp(object sender, KeyEventArgs e)
        {
            // Replaces anything typed with the text of the last selection, undoing each keystroke
            // as it is released.
            Text = sLastText;
        }
        #endregion

        #endregion

    }
}
