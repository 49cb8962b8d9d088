using System;
using System.Windows.Forms;

namespace ObvoVikControl
{
    /// <summary>
    /// Message Box for operator to select action
    /// </summary>
    /// <remarks>
    /// Maximum 3 button: NoAction/Add/Add&Close.
    /// \nUse to control STDN data operation, which require Add or Change(primary key)
    /// on different title caption on button depend on is existance.
    /// Version 6.3.1 : Create this form.
    /// </remarks>
    public partial class msgMessageBox : Form
    {
        #region "Special Method list"
        /// <summary>
        /// Initialize a new instance of ObvoVikControl.msgMessageBox for inform message
        /// and ask operator choose what to do
        /// </summary>
        /// <remarks>
        /// Required parameter is Message. Caption, Button Layout have default value.
        /// \n\nFor example:
        /// <code>
        /// ObvoVikControl.msgMessageBox msbDialoge = new ObvoVikControl.msgMessageBox();
        /// ObvoVikControl.msgMessageBox.ButtonClick = ObvoVikControl.msgMessageBox.eClick.NoAction;
        /// msbDialoge.Show(WarnMsg + "\r\n\r\nActually want to save this data?", 
        ///                 "Checking Warning", 
        ///                 ObvoVikControl.msgMessageBox.eLayout.NoActionAddCorrectCancel);
        /// switch (ObvoVikControl.msgMessageBox.ButtonClick)
        /// {
        ///     case ObvoVikControl.msgMessageBox.eClick.Cancel:
        ///         new ObvoVikControl.stsStatus().Show(unpUnplaced.Text, "Save Data canceled");
        ///         return;//not exit, just return
        ///     case ObvoVikControl.msgMessageBox.eClick.NoAction:
        ///         new ObvoVikControl.stsStatus().Show("Fix Warning first", "No any Data was Saved");
        ///         return;
        ///     case ObvoVikControl.msgMessageBox.eClick.Add:
        ///         rtnValue = vnmName_NM_Let(0, this.Text);//Add new Name
        ///         break;
        ///     case ObvoVikControl.msgMessageBox.eClick.Correct:
        ///         rtnValue = vnmName_NM_Let(1, this.Text);//Correct Name (update in primary key)
        ///         break;
        ///}
        ///</code>
        ///</remarks>
        public msgMessageBox()
        {
            // Every button except Cancel starts hidden, and Show makes visible the ones for the
            // chosen layout. The choice comes back through the static ButtonClick, not
            // DialogResult.
            InitializeComponent();
        }
        #endregion

        #region "Fixed choice(enum) list
        /// <summary>
        /// One properly action of eLayout combination. NoAction have Add&Correct.
        /// Add&Correct must have Close, Close skip checking and exit.
        /// </summary>
        public enum eLayout
        {
            /// <summary>
            /// Cancel depend on result to decided action. Caption is Add and Correct. 
            /// </summary>
            AddCorrectCancel,
            /// <summary>
            /// NoAction depend on result to decided whether to go next.
            /// Correct skip result value checking, mostly used when Any checking failed.
            /// </summary>
            NoActionAddCorrectCancel,
            /// <summary>
            /// Cancel depend on result to decided action. Caption is Change and Correct.
            /// </summary>
            ChangeCorrectCancel,
            /// <summary>
            /// Cancel depend on result to decided action. Caption is Correct.
            /// </summary>
            CorrectCancel,
            /// <summary>
            /// Cancel depend on result to decided action. Caption is Change.
            /// </summary>
            ChangeCancel,
            /// <summary>
            /// NoAction depend on result to decided whether to go next.
            /// Caption is Change and Correct.
            /// Correct skip result value checking, mostly used when Any checking failed.
            /// </summary>
            ChangeNoActionCancel
        }
        /// <summary>
        /// Operator`s click on This Form.
        /// </summary>
        public static eClick ButtonClick;
        /// <summary>
        /// Available choice on this Form.
        /// </summary>
        public enum eClick
        {
            /// <summary>
            /// Operator chooice will just exit without value change.
            /// </summary>
            NoAction,
            /// <summary>
            /// User agree apply Add Procedure.
            /// </summary>
            Add,
            /// <summary>
            /// User agree apply Change Procedure.
            /// </summary>
            Change,
            /// <summary>
            /// User agree apply Correct Procedure.
            /// </summary>
            Correct,
            /// <summary>
            /// User click exit this Form. 
            /// Operator chooice will just exit without value change.
            /// </summary>
            Cancel
        }
        #endregion

        #region "Method list"
        /// <summary>
        /// Display Status Form with information that let user to
        /// NoAction or Add new one or Correct wrong action.
        /// </summary>
        /// <param name="Message">Message to tell information
        /// Example: "This Product_code already existed on File ProductImage."
        /// </param>
        /// <param name="sCaption">Caption text. Default: "Message"
        /// Example: "Duplicated Checking Found!"
        /// </param>
        /// <param name="ButtonLayout">Button Side layout. Default: AddCorrectCancel
        /// </param>
        public new void Show
        (
            string Message,
            string sCaption = "Message",
            eLayout ButtonLayout = eLayout.AddCorrectCancel
        )
        {
            // Buttons sit in slots at x 32, 113, 194, 275 and 356, each 75 wide with 6 between
            // them, and Cancel keeps 356. Show only ever makes buttons visible and moved locations
            // stay moved. Calling it twice on one instance with different layouts therefore keeps
            // the earlier layout's buttons too.
            switch (ButtonLayout)
            {
                // Add sits at 194 and Correct at 275, in their designer positions.
                case eLayout.AddCorrectCancel:
                    {
                        btnAdd.Visible = true;
                        btnCorrect.Visible = true;
                        break;
                    }
                // No Action sits at 113, Add at 194 and Correct at 275.
                case eLayout.NoActionAddCorrectCancel:
                    {
                        btnNoAction.Visible = true;
                        btnAdd.Visible = true;
                        btnCorrect.Visible = true;
                        break;
                    }
                // Change moves to 194 and Correct stays at 275.
                case eLayout.ChangeCorrectCancel:
                    {
                        btnAdd.Location = new System.Drawing.Point(32, 14);

                        btnChange.Visible = true;
                        btnChange.Location = new System.Drawing.Point(194, 14);

                        btnCorrect.Visible = true;
                        break;
                    }
                // Correct stays at 275, next to Cancel.
                case eLayout.CorrectCancel:
                    {
                        btnCorrect.Visible = true;
                        break;
                    }
                // Change moves to 275, next to Cancel.
                case eLayout.ChangeCancel:
                    {
                        btnCorrect.Location = new System.Drawing.Point(194, 14);

                        btnChange.Visible = true;
                        btnChange.Location = new System.Drawing.Point(275, 14);

                        break;
                    }
                // Change moves to 194 and No Action to 275.
                case eLayout.ChangeNoActionCancel:
                    {
                        btnCorrect.Location = new System.Drawing.Point(32, 14);

                        btnChange.Visible = true;
                        btnChange.Location = new System.Drawing.Point(194, 14);

                        btnNoAction.Visible = true;
                        btnNoAction.Location = new System.Drawing.Point(275, 14);

                        break;
                    }
            }

            // ShowDialog below blocks until a button calls Close, so ButtonClick is already set
            // when Show returns.
            this.Text = sCaption;
            infMessage.Text = Message;

            //prevent program auto exit.
            this.ShowDialog();
        }
        #endregion
        #region "Process list"
        /// <summary>
        /// Operator agree to NoAction this time
        /// </summary>
        /// <remarks>
        /// Not rule out data process, just simply come back.
        /// </remarks>
        private void btnNoAction_Click(object sender, EventArgs e)
        {
            // Each handler sets ButtonClick before Close so the value is in place when ShowDialog
            // returns. ButtonClick is static and shared by every instance. Closing the form any
            // other way leaves the previous value, so callers reset it before Show, as the example
            // does.
            ButtonClick = eClick.NoAction;
            Close();
        }

        /// <summary>
        /// Operator agree new Add data, rule out checking.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            ButtonClick = eClick.Add;
            Close();
        }

        /// <summary>
        /// Operator agree Change data, rule out rule out any those primary key.
        /// </summary>
        private void btnChange_Click(object sender, EventArgs e)
        {
            ButtonClick = eClick.Change;
            Close();
        }

        /// <summary>
        /// Operator agree Correct data, change current code to new Key.
        /// </summary>
        /// <remarks>
        /// Not rule out data checking, it depend on Action on checking process.
        /// </remarks>
        private void btnCorrect_Click(object sender, EventArgs e)
        {
            ButtonClick = eClick.Correct;
            Close();
        }

        /// <summary>
        /// Operator cancel any action of this message form
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // CancelButton points at btnCancel, so Escape also comes here and returns Cancel.
            ButtonClick = eClick.Cancel;
            Close();
        }
        #endregion
    }
}
