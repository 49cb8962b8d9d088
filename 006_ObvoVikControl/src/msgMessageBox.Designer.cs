namespace ObvoVikControl
{
    partial class msgMessageBox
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
            this.infMessage = new System.Windows.Forms.Label();
            this.btnAdd = new System.Windows.Forms.Button();
            this.btnCorrect = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.sctMain = new System.Windows.Forms.SplitContainer();
            this.btnChange = new System.Windows.Forms.Button();
            this.btnNoAction = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.sctMain)).BeginInit();
            this.sctMain.Panel1.SuspendLayout();
            this.sctMain.Panel2.SuspendLayout();
            this.sctMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // infMessage
            // 
            this.infMessage.Dock = System.Windows.Forms.DockStyle.Fill;
            this.infMessage.Location = new System.Drawing.Point(0, 0);
            this.infMessage.Margin = new System.Windows.Forms.Padding(0);
            this.infMessage.Name = "infMessage";
            this.infMessage.Padding = new System.Windows.Forms.Padding(10);
            this.infMessage.Size = new System.Drawing.Size(436, 72);
            this.infMessage.TabIndex = 0;
            this.infMessage.Text = "Message";
            this.infMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // btnAdd
            // 
            this.btnAdd.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnAdd.Location = new System.Drawing.Point(194, 11);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(75, 26);
            this.btnAdd.TabIndex = 1;
            this.btnAdd.Text = "&Add";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Visible = false;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // btnCorrect
            // 
            this.btnCorrect.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCorrect.Location = new System.Drawing.Point(275, 11);
            this.btnCorrect.Name = "btnCorrect";
            this.btnCorrect.Size = new System.Drawing.Size(75, 26);
            this.btnCorrect.TabIndex = 2;
            this.btnCorrect.Text = "&Correct";
            this.btnCorrect.UseVisualStyleBackColor = true;
            this.btnCorrect.Visible = false;
            this.btnCorrect.Click += new System.EventHandler(this.btnCorrect_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(356, 11);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 26);
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // sctMain
            // 
            this.sctMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.sctMain.Location = new System.Drawing.Point(0, 0);
            this.sctMain.Name = "sctMain";
            this.sctMain.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // sctMain.Panel1
            // 
            this.sctMain.Panel1.BackColor = System.Drawing.Color.White;
            this.sctMain.Panel1.Controls.Add(this.infMessage);
            // 
            // sctMain.Panel2
            // 
            this.sctMain.Panel2.Controls.Add(this.btnChange);
            this.sctMain.Panel2.Controls.Add(this.btnNoAction);
            this.sctMain.Panel2.Controls.Add(this.btnCancel);
            this.sctMain.Panel2.Controls.Add(this.btnAdd);
            this.sctMain.Panel2.Controls.Add(this.btnCorrect);
            this.sctMain.Size = new System.Drawing.Size(436, 122);
            this.sctMain.SplitterDistance = 72;
            this.sctMain.SplitterWidth = 1;
            this.sctMain.TabIndex = 4;
            // 
            // btnChange
            // 
            this.btnChange.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnChange.Location = new System.Drawing.Point(32, 11);
            this.btnChange.Name = "btnChange";
            this.btnChange.Size = new System.Drawing.Size(75, 26);
            this.btnChange.TabIndex = 6;
            this.btnChange.Text = "C&hange";
            this.btnChange.UseVisualStyleBackColor = true;
            this.btnChange.Visible = false;
            this.btnChange.Click += new System.EventHandler(this.btnChange_Click);
            // 
            // btnNoAction
            // 
            this.btnNoAction.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNoAction.Location = new System.Drawing.Point(113, 11);
            this.btnNoAction.Name = "btnNoAction";
            this.btnNoAction.Size = new System.Drawing.Size(75, 26);
            this.btnNoAction.TabIndex = 5;
            this.btnNoAction.Text = "&No Action";
            this.btnNoAction.UseVisualStyleBackColor = true;
            this.btnNoAction.Visible = false;
            this.btnNoAction.Click += new System.EventHandler(this.btnNoAction_Click);
            // 
            // msgMessageBox
            // 
            this.AutoSize = true;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(436, 122);
            this.ControlBox = false;
            this.Controls.Add(this.sctMain);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "msgMessageBox";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Message";
            this.sctMain.Panel1.ResumeLayout(false);
            this.sctMain.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.sctMain)).EndInit();
            this.sctMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label infMessage;
        private System.Windows.Forms.Button btnAdd;
        private System.Windows.Forms.Button btnCorrect;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.SplitContainer sctMain;
        private System.Windows.Forms.Button btnNoAction;
        private System.Windows.Forms.Button btnChange;
    }
}
