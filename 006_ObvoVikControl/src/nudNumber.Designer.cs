namespace ObvoVikControl
{
    partial class nudNumber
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
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            this.SuspendLayout();
            // 
            // nudNumber
            // 
            this.TextChanged += new System.EventHandler(this.nudNumber_TextEnabledChanged);
            this.EnabledChanged += new System.EventHandler(this.nudNumber_TextEnabledChanged);
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion
    }
}
