using System;
using System.Windows.Forms;

namespace ObvoVikControl
{
    /// <summary>
    /// Status Form for display status in split second
    /// </summary>
    /// <remarks>
    /// Version 6.4.1 - Created
    /// This Form is display in fraction of second.
    /// The Form is Exit when you code to VS code, but the Form still
    /// keep in Show state. This will cause the "Busy Sign" still display
    /// on mouse pointer, and even your VB code Exit.
    /// \n\nTo solve this problem, you can set a delay seconds on Form that will sleep in that number
    /// of seconds and give a chance to program to refresh the Form and display the
    /// mouse pointer back to default system pointer.
    /// It is because Closed() method will not released the mouse pointer back correctly,
    /// but Form display and sleep as delay seconds to allow the mouse pointer released.
    /// </remarks>
    public partial class stsStatus : Form
    {
        #region "Constructor list"
        /// <summary>
        /// Initialize a new instance of ObvoVikControl.stsStatus for display status in split second
        /// </summary>
        /// <remarks>
        /// For demonstrate:
        /// <code>
        /// new ObvoVikControl.stsStatus().Show(unpUnplaced.Text,"Save Data canceled");
        /// </code>
        /// </remarks>
        public stsStatus()
        {
            InitializeComponent();
        }

        #endregion
        #region "Return r/o"
        #endregion
        #region "Method list"
        /// <summary>
        /// Display Status Form and Close it in required seconds.
        /// </summary>
        /// <param name="Message">Message to tell result.
        /// Example: "Save Data canceled."
        /// </param>
        /// <param name="sCaption">Caption text. Default: "Status"
        /// Example: "There is an error,"
        /// </param>
        /// <param name="iDelaySecond">Required seconds before close Form. Default: 0 second
        /// </param>
        public new void Show(string Message, string sCaption = "Status", int iDelaySecond = 0)
        {
            // Show hides Form.Show with new, so only a call through an stsStatus reference sets
            // the caption, message and delay. A call through a Form reference runs the base
            // method.
            Text = sCaption;
            infStatus.Text = Message;

            // The form is modeless and Show returns at once. Application.DoEvents lets it paint
            // before the caller carries on.
            base.Show();
            Application.DoEvents();

            // Sleep blocks the UI thread, for example 3 gives 3000 ms. The form stays open after
            // the delay because this method never closes it.
            if (iDelaySecond > 0)
                System.Threading.Thread.Sleep(1000 * iDelaySecond);
        }
        #endregion
    }
}
