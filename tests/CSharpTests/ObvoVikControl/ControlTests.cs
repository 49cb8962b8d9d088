/*
 * Drives the ObvoVikControl controls the way the program's forms do: load a control's items,
 * change its selection or value, then check what a reader or event handler sees afterwards. The
 * number-box tests set the box either through its inner TextBox or through Value and the spin
 * buttons, then read its error flags and BackColor. The task-grid test writes a Task.xml into a
 * temporary data directory, points NVar.DIRECTORY_DATA at it, and puts the old value back in
 * finally. Being in the named xUnit collection keeps these tests from running in parallel with
 * each other.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CalvaFen;
using ObvoVikControl;
using Xunit;

namespace CSharpTests.ObvoVikControl
{
    /// <summary>
    /// 006's controls as the program uses them (WinForms; run under Xvfb).
    /// </summary>
    [Collection("ObvoVikControl")]
    public class ControlTests
    {
        [Fact]
        public void AddressFormat_PickGivesItsLayoutToTheReaderAfterIt()
        {
            using (adrAddressFormat adrFormat = new adrAddressFormat())
            {
                // A form's own SelectedIndexChanged handler (the tooltip in frmOption) reads
                // psDescription after the control has set it.
                string sSeen = null;
                // The handler is attached before LoadAddressFormat, so the check below shows that
                // psDescription already holds the new layout when SelectedIndexChanged fires, both
                // on the first load and on a later pick.
                adrFormat.SelectedIndexChanged += (s, e) => sSeen = adrFormat.psDescription;
                adrFormat.LoadAddressFormat();
                Assert.Equal("Europe", adrFormat.Text);
                Assert.Equal("Place\nPostal Code + City\nState/Province\nCountry", sSeen);
                // Picking item 3 raises SelectedIndexChanged again, so sSeen is replaced with that
                // item's layout.
                adrFormat.SelectedIndex = 3;
                Assert.Equal("Japan", adrFormat.Text);
                Assert.Equal("Postal Code\nCountry + State/Province + City + Place", sSeen);
            }
        }

        [Fact]
        public void DateFormat_EachItemShowsTodayInThePatternItGives()
        {
            using (dtfDateFormat dtfFormat = new dtfDateFormat())
            {
                dtfFormat.LoadDate();
                Assert.Equal(8, dtfFormat.Items.Count);
                // The first item is the culture's short date: no fixed pattern.
                Assert.Equal("", dtfFormat.psDateFormat);
                // Item 0 has an empty pattern and so no fixed text to compare against, so the loop
                // starts at item 1. Each later item's Text must equal the current time formatted
                // with its own psDateFormat.
                for (int i = 1; i < dtfFormat.Items.Count; i++)
                {
                    dtfFormat.SelectedIndex = i;
                    Assert.Equal(DateTime.Now.ToString(dtfFormat.psDateFormat), dtfFormat.Text);
                }
                dtfFormat.SelectedIndex = 3;
                Assert.Equal("MMM d, yy", dtfFormat.psDateFormat);
            }
        }

        [Fact]
        public void NumberBox_FlagsNotNumberOverflowAndDisallowedZero()
        {
            using (nudNumber nudAmount = new nudNumber())
            {
                // With the range 0 to 10 and zero disallowed, "5" passes, "0" is in range but
                // refused (LightPink), and "12" is above Maximum and so an overflow (Orange).
                nudAmount.Minimum = 0;
                nudAmount.Maximum = 10;
                nudAmount.AllowZero = false;
                // The box judges its Text whenever it is disabled or enabled again.
                Judge(nudAmount, "5");
                Assert.True(nudAmount.NotError);
                Assert.Equal(System.Drawing.SystemColors.Window, nudAmount.BackColor);

                Judge(nudAmount, "0");
                Assert.True(nudAmount.IsZero);
                Assert.True(nudAmount.IsError);
                Assert.Equal(System.Drawing.Color.LightPink, nudAmount.BackColor);

                Judge(nudAmount, "12");
                Assert.True(nudAmount.IsOverflow);
                Assert.True(nudAmount.IsError);
                Assert.Equal(System.Drawing.Color.Orange, nudAmount.BackColor);
            }
        }

        [Fact]
        public void NumberBox_JudgesAValueSetByCode()
        {
            using (nudNumber nudAmount = new nudNumber())
            {
                nudAmount.DecimalPlaces = 2;
                nudAmount.AllowZero = false;
                // No range is set here, so only the zero rule can fail. 12.5 passes, and setting 0
                // from code must be judged just as typed text is.
                nudAmount.Value = 12.5m;
                Assert.True(nudAmount.NotZero);
                Assert.True(nudAmount.NotError);
                Assert.Equal(System.Drawing.SystemColors.Window, nudAmount.BackColor);

                nudAmount.Value = 0;
                Assert.True(nudAmount.IsError);
                Assert.Equal(System.Drawing.Color.LightPink, nudAmount.BackColor);
            }
        }

        [Fact]
        public void NumberBox_ValueChangedReadersSeeTheNewValueJudged()
        {
            using (nudNumber nudAmount = new nudNumber())
            {
                nudAmount.AllowZero = false;
                // Starting at 1, the step down must leave the box in error and the step back up
                // must clear it. The handler reads IsError inside ValueChanged, so judging has to
                // happen before that event is raised.
                nudAmount.Value = 1;
                // A form's ValueChanged handler checks IsError to enable its buttons.
                bool bErrorSeen = false;
                nudAmount.ValueChanged += (s, e) => bErrorSeen = nudAmount.IsError;
                nudAmount.DownButton();
                Assert.True(bErrorSeen);
                nudAmount.UpButton();
                Assert.False(bErrorSeen);
            }
        }

        [Fact]
        public void NumberBox_ShowsItsTextBesideTheButtonsAndTakesAKeyTypedOverAnEntry()
        {
            using (Form frmHost = new Form())
            using (nudNumber nudAmount = new nudNumber())
            {
                nudAmount.DecimalPlaces = 2;
                frmHost.Controls.Add(nudAmount);
                // The host form is shown so the child controls get their real bounds before their
                // positions are compared.
                frmHost.Show();
                TextBox txtEntry = nudAmount.Controls.OfType<TextBox>().Single();
                // Every child other than the entry box must start at or to the right of the entry
                // box's right edge.
                foreach (Control ctlButtons in nudAmount.Controls)
                    Assert.True(ctlButtons == txtEntry || txtEntry.Right <= ctlButtons.Left);
                // The user types 7.25 and leaves, comes back and types 0 over it.
                txtEntry.Text = "7.25";
                Assert.Equal(7.25m, nudAmount.Value);
                // Typing 0 over the selected text must update Value at once, without the focus
                // leaving the box.
                txtEntry.SelectAll();
                txtEntry.SelectedText = "0";
                Assert.Equal(0m, nudAmount.Value);
            }
        }

        /// <summary>
        /// Order matters: the text is written first, and the Enabled toggle then makes the box
        /// judge that new text.
        /// </summary>
        private static void Judge(nudNumber nudBox, string sText)
        {
            // Typed: setting Text would bring it into range.
            nudBox.Controls.OfType<TextBox>().Single().Text = sText;
            nudBox.Enabled = false;
            nudBox.Enabled = true;
        }

        [Fact]
        public void TaskGrid_LoadsTaskXmlAndTransfersTheCurrentTaskID()
        {
            // A GUID-named folder keeps repeated runs apart. Task.xml goes under its bin
            // subfolder, which is where this test expects the grid to read it.
            string sDataDir = Path.Combine(Path.GetTempPath(), "obvtask_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(sDataDir, "bin"));
            // The old value is saved before the try, so finally can always put it back.
            string sOldDataDir = NVar.DIRECTORY_DATA;
            try
            {
                DataSet dsTask = new DataSet("Task");
                DataTable dtTask = dsTask.Tables.Add("Task");
                dtTask.Columns.Add("TaskID", typeof(int));
                dtTask.Columns.Add("TaskName", typeof(string));
                dtTask.Columns.Add("TaskSet", typeof(bool));
                dtTask.Columns.Add("TaskDetail", typeof(string));
                dtTask.Rows.Add(7, "Back up database", true, "Nightly");
                dtTask.Rows.Add(9, "Send invoices", false, "");
                // WriteSchema stores the int and bool column types in the file along with the
                // rows.
                dsTask.WriteXml(Path.Combine(sDataDir, "bin", "Task.xml"), XmlWriteMode.WriteSchema);
                // NVar.DIRECTORY_DATA is set only after the file exists, and the path is given
                // with a trailing separator.
                NVar.DIRECTORY_DATA = sDataDir + Path.DirectorySeparatorChar;

                using (Form frmHost = new Form())
                using (dgvTask dgvTasks = new dgvTask())
                {
                    frmHost.Controls.Add(dgvTasks);
                    frmHost.Show();
                    // The grid is set up in the same order a form uses: columns, then data, then
                    // column display.
                    dgvTasks.InitiateColumn();
                    dgvTasks.LoadDataGrid();
                    dgvTasks.DisplayColumn();

                    // Both rows fit on one page, so piLastPage is 1. After loading, piTaskID holds
                    // the first row's TaskID, 7.
                    Assert.Equal(2, dgvTasks.piRowCount);
                    Assert.Equal(1, dgvTasks.piLastPage);
                    Assert.Equal("Back up database", dgvTasks.Rows[0].Cells["TaskName"].Value);
                    Assert.Equal(7, dgvTasks.piTaskID);

                    // Moving the current cell to row 1 and calling TransferToVariable must copy
                    // that row's TaskID, 9, into piTaskID.
                    dgvTasks.CurrentCell = dgvTasks.Rows[1].Cells["TaskName"];
                    dgvTasks.TransferToVariable();
                    Assert.Equal(9, dgvTasks.piTaskID);
                    frmHost.Close();
                }
            }
            finally
            {
                NVar.DIRECTORY_DATA = sOldDataDir;
                // The recursive delete also removes the bin folder and Task.xml.
                Directory.Delete(sDataDir, true);
            }
        }
    }
}
