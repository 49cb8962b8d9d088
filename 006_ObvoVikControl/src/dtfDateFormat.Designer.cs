namespace ObvoVikControl
{
    partial class dtfDateFormat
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

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // dtfDateFormat
            // 
            this.SelectedIndexChanged += new System.EventHandler(this.Me_SelectedIndexChanged);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.Me_KeyUp);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
