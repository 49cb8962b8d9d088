namespace ObvoVikControl
{
    partial class stsStatus
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.infStatus = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // infStatus
            // 
            this.infStatus.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.infStatus.Location = new System.Drawing.Point(9, 9);
            this.infStatus.Margin = new System.Windows.Forms.Padding(0);
            this.infStatus.Name = "infStatus";
            this.infStatus.Padding = new System.Windows.Forms.Padding(10);
            this.infStatus.Size = new System.Drawing.Size(256, 104);
            this.infStatus.TabIndex = 3;
            this.infStatus.Text = "infStatus";
            this.infStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // stsStatus
            // 
            this.AutoSize = true;
            this.ClientSize = new System.Drawing.Size(274, 122);
            this.ControlBox = false;
            this.Controls.Add(this.infStatus);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MinimumSize = new System.Drawing.Size(280, 150);
            this.Name = "stsStatus";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Status";
            this.ResumeLayout(false);
        }

        #endregion

        internal System.Windows.Forms.Label infStatus;
    }
}
