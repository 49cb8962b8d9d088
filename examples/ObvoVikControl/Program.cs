using System;
using System.Windows.Forms;
using ObvoVikControl;

namespace ObvoVikControl.Example
{
    /// <summary>
    /// A form with three buttons: a status note that closes itself, the Add/Correct/Cancel
    /// message box with the choice read back, and the list of the settings (NVar) in force.
    /// </summary>
    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            Application.EnableVisualStyles();
            Form frmMain = new Form { Text = "ObvoVikControl example", Width = 420, Height = 140 };
            Label lblResult = new Label { Left = 12, Top = 60, Width = 380, Text = "Pick a button." };
            Button btnStatus = new Button { Text = "Status", Left = 12, Top = 20, Width = 120 };
            Button btnMessage = new Button { Text = "Message box", Left = 142, Top = 20, Width = 120 };
            Button btnVariable = new Button { Text = "Variables", Left = 272, Top = 20, Width = 120 };

            btnStatus.Click += (s, e) =>
            {
                stsStatus stsSave = new stsStatus();
                stsSave.Show("Saving the example data...", "Status", 1);
                stsSave.Close();
                lblResult.Text = "The status form showed for one second.";
            };
            btnMessage.Click += (s, e) =>
            {
                // ButtonClick is shared: reset it before showing, then read the user's choice.
                msgMessageBox.ButtonClick = msgMessageBox.eClick.Cancel;
                new msgMessageBox().Show("Product code P-100 already exists.", "Duplicate found",
                    msgMessageBox.eLayout.AddCorrectCancel);
                lblResult.Text = "You picked: " + msgMessageBox.ButtonClick;
            };
            btnVariable.Click += (s, e) => new varVariable().ShowDialog(frmMain);

            frmMain.Controls.AddRange(new Control[] { btnStatus, btnMessage, btnVariable, lblResult });
            Application.Run(frmMain);
        }
    }
}
