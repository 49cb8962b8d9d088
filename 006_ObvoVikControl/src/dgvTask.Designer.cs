using System.ComponentModel;
using System.Windows.Forms;

namespace ObvoVikControl
{
    partial class dgvTask
    {
        private IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            ((ISupportInitialize)(this)).BeginInit();
            this.SuspendLayout();
            this.CellBeginEdit += new DataGridViewCellCancelEventHandler(this.dgvTask_CellBeginEdit);
            this.CellMouseDown += new DataGridViewCellMouseEventHandler(this.dgvTask_CellMouseDown);
            this.CurrentCellChanged += new System.EventHandler(this.dgvTask_CurrentCellChanged);
            this.DataError += new DataGridViewDataErrorEventHandler(this.dgvTask_DataError);
            this.RowValidated += new DataGridViewCellEventHandler(this.dgvTask_RowValidated);
            this.RowValidating += new DataGridViewCellCancelEventHandler(this.dgvTask_RowValidating);
            this.Scroll += new ScrollEventHandler(this.dgvTask_Scroll);
            this.KeyUp += new KeyEventHandler(this.dgvTask_KeyUp);
            ((ISupportInitialize)(this)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
