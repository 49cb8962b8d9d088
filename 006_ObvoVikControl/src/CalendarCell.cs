using System;
using System.Windows.Forms;

namespace ObvoVikControl
{
    /// <summary>
    /// Grid cell that holds a date and is edited with a drop-down calendar (DateTimePicker).
    /// </summary>
    /// <remarks>
    /// dgvTask sends F2 when the cursor lands on such a cell, which opens the calendar at once.
    /// </remarks>
    public class CalendarCell : DataGridViewTextBoxCell
    {
        #region "Constructor list"
        /// <summary>
        /// The cell shows the short date, the same as the calendar.
        /// </summary>
        public CalendarCell()
        {
            this.Style.Format = "d";
        }
        #endregion

        #region "Property list"
        public override Type EditType
        {
            get { return typeof(CalendarEditingControl); }
        }

        public override Type ValueType
        {
            get { return typeof(DateTime); }
        }

        public override object DefaultNewRowValue
        {
            get { return DateTime.Today; }
        }
        #endregion

        #region "Method list"
        public override void InitializeEditingControl(int rowIndex, object initialFormattedValue,
            DataGridViewCellStyle dataGridViewCellStyle)
        {
            base.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle);
            CalendarEditingControl ctlCalendar = this.DataGridView.EditingControl as CalendarEditingControl;
            if (ctlCalendar != null)
            {
                // An empty cell opens the calendar at today.
                object oValue = this.GetValue(rowIndex);
                ctlCalendar.Value = (oValue is DateTime) ? (DateTime)oValue : DateTime.Today;
            }
        }
        #endregion

        #region "Editing control"
        /// <summary>
        /// The DateTimePicker the grid shows while a CalendarCell is edited.
        /// </summary>
        public class CalendarEditingControl : DateTimePicker, IDataGridViewEditingControl
        {
            private bool bValueChanged;

            public CalendarEditingControl()
            {
                this.Format = DateTimePickerFormat.Short;
            }

            public DataGridView EditingControlDataGridView { get; set; }
            public int EditingControlRowIndex { get; set; }

            public object EditingControlFormattedValue
            {
                get { return this.Value.ToShortDateString(); }
                set
                {
                    if (value is string)
                    {
                        DateTime yDate;
                        if (DateTime.TryParse((string)value, out yDate)) this.Value = yDate;
                    }
                }
            }

            public bool EditingControlValueChanged
            {
                get { return bValueChanged; }
                set { bValueChanged = value; }
            }

            public Cursor EditingPanelCursor
            {
                get { return base.Cursor; }
            }

            public bool RepositionEditingControlOnValueChange
            {
                get { return false; }
            }

            public object GetEditingControlFormattedValue(DataGridViewDataErrorContexts context)
            {
                return EditingControlFormattedValue;
            }

            public void ApplyCellStyleToEditingControl(DataGridViewCellStyle dataGridViewCellStyle)
            {
                this.Font = dataGridViewCellStyle.Font;
                this.CalendarForeColor = dataGridViewCellStyle.ForeColor;
                this.CalendarMonthBackground = dataGridViewCellStyle.BackColor;
            }

            public bool EditingControlWantsInputKey(Keys keyData, bool dataGridViewWantsInputKey)
            {
                // The picker keeps the keys that move inside the date; the grid takes the rest.
                switch (keyData & Keys.KeyCode)
                {
                    case Keys.Left:
                    case Keys.Up:
                    case Keys.Down:
                    case Keys.Right:
                    case Keys.Home:
                    case Keys.End:
                    case Keys.PageDown:
                    case Keys.PageUp:
                        return true;
                    default:
                        return !dataGridViewWantsInputKey;
                }
            }

            public void PrepareEditingControlForEdit(bool selectAll)
            {
            }

            protected override void OnValueChanged(EventArgs eventargs)
            {
                // Tell the grid the cell is dirty, so the picked date is written back to it.
                bValueChanged = true;
                if (this.EditingControlDataGridView != null)
                    this.EditingControlDataGridView.NotifyCurrentCellDirty(true);
                base.OnValueChanged(eventargs);
            }
        }
        #endregion
    }
}
