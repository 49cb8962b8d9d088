/*
 * Loads a task table from an XML file in the data directory into a DataSet, shows it through a
 * DataView, and rewrites the file after an edited row passes validation. A caller typically runs
 * InitiateColumn to build the columns, then LoadDataGrid to read the file and restore the
 * position, then DisplayColumn to make the columns visible. The pbNotLoadDataSet field gates the
 * event handlers: while it is false, position recording and the TaskID lookup are skipped. Scroll,
 * key and cell-change events save the grid position into the Last* fields, and SetCellPosition
 * puts it back after a load.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;

using DrabeNix;
using NVar = CalvaFen.NVar;
using NConvert = CalvaFen.NConvert;
using NEnum = CalvaFen.NEnum;


namespace ObvoVikControl
{
    public partial class dgvTask : DataGridView
    {
        #region " VARIABLES "

        /// <summary>
        /// Number of rows read from table 0 by sbrFillDataGrid; GetLastPageNo copies it into
        /// piTotalRecord.
        /// </summary>
        public int piRowCount;
        /// <summary>
        /// Row count of the DataView; SetCellPosition uses it as the upper bound for the row
        /// indices it applies.
        /// </summary>
        public int piViewCount;
        public int piTotalRecord;
        /// <summary>
        /// Reset to false at the start of every RowValidating and set true only when a dirty row
        /// passes both checks; RowValidated saves the file only when it is true.
        /// </summary>
        public bool pbValidatingPassed;
        /// <summary>
        /// Gate for the event handlers: false while columns are rebuilt or data is bound, so the
        /// cell changes those steps fire neither overwrite the saved position nor change piTaskID.
        /// </summary>
        public bool pbNotLoadDataSet;
        private int iLastPage;
        /// <summary>
        /// When true, RowValidating skips its checks, which also leaves pbValidatingPassed false,
        /// so RowValidated does not save.
        /// </summary>
        public bool pbAvoidValidating;
        /// <summary>
        /// The four Last* indices are written by RecordLastPosition and SetCellPosition and read
        /// back by SetCellPosition; FirstRow/FirstColumn keep the scroll offset and Row/Column keep
        /// the selected cell.
        /// </summary>
        public int LastRowIndex;
        public int LastColumnIndex;
        public int LastFirstRowIndex;
        public int LastFirstColumnIndex;
        private bool IsHandleAdded;
        private string fsFilter;
        /// <summary>
        /// Path relative to NVar.DIRECTORY_DATA, set by sbrFillDataGrid; RowValidated writes to the
        /// same path, so a load has to happen before any save.
        /// </summary>
        private string fileTask;
        /// <summary>
        /// TaskID of the current data row, or 0 when no data row is current.
        /// </summary>
        public int piTaskID;
        public int piPageNo = 1;
        /// <summary>
        /// Page size for GetLastPageNo; a value of 0 or less leaves iLastPage unchanged.
        /// </summary>
        public int piMaxRecord = 500;
        /// <summary>
        /// Chooses where SetCellPosition places the cell: Start goes to the top, Last goes to the
        /// last row, and Same reuses the saved indices.
        /// </summary>
        public dgvTask.ePosition peCellPosition = dgvTask.ePosition.Same;
        /// <summary>
        /// Holds the whole file contents; the DataSet property returns this same instance.
        /// </summary>
        private System.Data.DataSet dsMain = new System.Data.DataSet();
        /// <summary>
        /// Replaced by a new view over table 0 on each successful load.
        /// </summary>
        private System.Data.DataView dvMain = new System.Data.DataView();

        #endregion

        #region " CONSTRUCTOR "

        // CONSTRUCTOR
        public dgvTask()
        {
            // The default sort text matches the default SortBy value, TaskID.
            InitializeComponent();
            this.osSort = " TaskID ";
        } // end of constructor

        #endregion

        #region " CB_PASS "

        /// <summary>
        /// The order matters: the gate is closed while the DataSource is assigned and the position
        /// is restored, so the resulting CurrentCellChanged events record nothing; it then reopens
        /// before piTaskID is refreshed.
        /// </summary>
        public void LoadDataGrid()
        {
            this.pbNotLoadDataSet = false;
            sbrFillDataGrid();
            SetCellPosition();
            this.pbNotLoadDataSet = true;
            // This call must follow the reopening of the gate, because sbrTransferToVariable
            // returns 0 while the gate is closed.
            TransferToVariable();
        } // end of LoadDataGrid

        public void TransferToVariable()
        {
            sbrTransferToVariable();
        } // end segment

        #endregion

        #region " PROPERTIES "

        /// <summary>
        /// Read-only and always the same object, because reloading clears dsMain rather than
        /// replacing it.
        /// </summary>
        [Category("Return")]
        public DataSet DataSet
        {
            get
            {
                return this.dsMain;
            } // end of get
        } // end of DataSet property

        #endregion

        #region " RECORD POSITION "

        public int piLastPage
        {
            get
            {
                return this.iLastPage;
            }
        } // end of piLastPage Property

        /// <summary>
        /// Does nothing while the gate is closed. When bResetIndex is set or there is no current
        /// cell, it zeroes all four indices instead of copying the live position.
        /// </summary>
        private void RecordLastPosition(bool bResetIndex = false)
        {
            if (this.pbNotLoadDataSet)
            {
                if (this.CurrentCell != null && bResetIndex == false)
                {
                    this.LastFirstRowIndex = this.FirstDisplayedCell.RowIndex;
                    this.LastFirstColumnIndex = this.FirstDisplayedCell.ColumnIndex;
                    this.LastRowIndex = this.CurrentCell.RowIndex;
                    this.LastColumnIndex = this.CurrentCell.ColumnIndex;
                }
                else
                {
                    this.LastFirstRowIndex = 0;
                    this.LastFirstColumnIndex = 0;
                    this.LastRowIndex = 0;
                    this.LastColumnIndex = 0;
                } // end if
            } // end if
        } // end of RecordLastPosition

        /// <summary>
        /// Applies peCellPosition, then scrolls and selects. Example: with Last and piViewCount 12,
        /// both row indices become 11 and the column indices stay unchanged. With an empty view,
        /// all four indices become 0.
        /// </summary>
        public void SetCellPosition()
        {
            switch (peCellPosition)
            {
                case dgvTask.ePosition.Start:
                    this.LastFirstRowIndex = 0;
                    this.LastFirstColumnIndex = 0;
                    this.LastRowIndex = 0;
                    this.LastColumnIndex = 0;
                    break;
                case dgvTask.ePosition.Last:
                    if (this.piViewCount > 0)
                    {
                        this.LastFirstRowIndex = this.piViewCount - 1;
                        this.LastRowIndex = this.piViewCount - 1;
                    }
                    else
                    {
                        this.LastFirstRowIndex = 0;
                        this.LastFirstColumnIndex = 0;
                        this.LastRowIndex = 0;
                        this.LastColumnIndex = 0;
                    } // end if
                    break;
            } // end switch
            // An index at or past piViewCount is skipped. A failure to set the scroll cell is
            // ignored, but a failure to set the current cell shows its message in a message box.
            if (this.piViewCount > this.LastFirstRowIndex)
            {
                try { this.FirstDisplayedCell = this.Rows[this.LastFirstRowIndex].Cells[this.LastFirstColumnIndex]; }
                catch { }
            } // end if
            if (this.piViewCount > this.LastRowIndex)
            {
                try { this.CurrentCell = this.Rows[this.LastRowIndex].Cells[this.LastColumnIndex]; }
                catch (Exception eEr) { MessageBox.Show(eEr.Message); }
            } // end if
        } // end of SetCellPosition


        #endregion

        #region " GENERAL SUBROUTINE "

        /// <summary>
        /// Rounds the page count up, using decimal division so the fraction is kept. Example: 1201
        /// records with 500 per page gives 2.402, so 3 pages; 0 records gives 0 pages.
        /// </summary>
        public void GetLastPageNo()
        {
            this.piTotalRecord = this.piRowCount;
            if (this.piMaxRecord > 0)
            {
                this.iLastPage = Convert.ToInt32(Math.Ceiling((decimal)this.piTotalRecord / (decimal)this.piMaxRecord));
            } // end if
        } // end of GetLastPageNo

        private void sbrViewCount()
        {
            this.piViewCount = dvMain.Count;
            if (this.LastRowIndex > this.piViewCount - 1)
            {
                RecordLastPosition(bResetIndex: true);
            } // end if
            this.DataSource = dvMain; // ALWAYS reset the DataGrid source after filtering.
        } // end of sbrViewCount

        /// <summary>
        /// Both branches pick the same file name. On a missing file a message is shown, and the
        /// counts, the view and the DataSource are left as they were, with dsMain already cleared.
        /// </summary>
        private void sbrFillDataGrid()
        {
            if (NVar.ENUM_ACTIVE == NEnum.DB_ENGINE.Access || NVar.ENUM_ACTIVE == NEnum.DB_ENGINE.MySQL) 
            {
                this.fileTask = @"bin\Task.xml";
            } else {
                this.fileTask = @"bin\Task.xml";
            } // end if
            // Clearing removes the previous rows so that ReadXml does not add the file's rows on
            // top of them.
            this.dsMain.Clear();
            if (System.IO.File.Exists(NVar.DIRECTORY_DATA + this.fileTask)) {
                this.dsMain.ReadXml(NVar.DIRECTORY_DATA + this.fileTask); // Retrieve data from the file
                // Only the first table is used, so the file must produce at least one table.
                this.piRowCount = this.dsMain.Tables[0].Rows.Count;
                // Set DataView
                this.dvMain = new DataView(this.dsMain.Tables[0]);
                this.piViewCount = this.piRowCount;
                GetLastPageNo();
                // RecordLastPosition acts only while the gate is open; during LoadDataGrid it is
                // closed, and SetCellPosition's bounds checks skip an index that is out of range
                // instead.
                if (this.LastRowIndex > this.piViewCount - 1) {
                    RecordLastPosition(bResetIndex: true);
                } // end if
                this.DataSource = dvMain; // Set the DataGrid source from DataSource directly to its Property.
            } else {
                MessageBox.Show(NVar.DIRECTORY_DATA + "Task.xml not found.", "File Not Found");
            } // end if
        } // end of sbrFillDataGrid

        /// <summary>
        /// Reads TaskID from the current row through NConvert.翻無為零. It falls back to 0 when the
        /// gate is closed, the view is empty, no cell is current, the row is the new-row
        /// placeholder, or the grid has one column or fewer.
        /// </summary>
        private void sbrTransferToVariable()
        {
            if (pbNotLoadDataSet && piViewCount > 0 && CurrentCell != null) {
                if (CurrentCell.RowIndex >= 0 && Rows[CurrentCell.RowIndex].IsNewRow == false && ColumnCount > 1) {
                    piTaskID = NConvert.翻無為零(CurrentRow.Cells["TaskID"].Value);
                } else {
                    piTaskID = 0;
                } // End if
            } else {
                piTaskID = 0;
            } // End if
        } // End Sub


        #endregion

        #region " EVENT GENERAL "

        /// <summary>
        /// Keeps the saved position and piTaskID in step with the selection, but only once loading
        /// has finished.
        /// </summary>
        private void dgvTask_CurrentCellChanged(object sender, EventArgs e)
        {
            if (pbNotLoadDataSet) { 
                RecordLastPosition();
                sbrTransferToVariable();
            } // end if
        } // end of dgvTask_CurrentCellChanged

        /// <summary>
        /// Records on scroll so that the scroll offset survives the next reload.
        /// </summary>
        private void dgvTask_Scroll(object sender, ScrollEventArgs e)
        {
            RecordLastPosition();
        } // end of dgvTask_Scroll

        #endregion

        #region " EVENT DISPLAY"

        private int iSmallWidth = 300;
        private int iLastWidth = 0;
        private void Me_SizeChanged(object sender, EventArgs e)
        {
            if (this.Columns["TaskName"] != null) {
                this.iLastWidth = this.Width;
                Columns["TaskName"].Width = Convert.ToInt32(this.Width * 0.2);
                DisplayColumn();
            } // end if
        } // end of Me_SizeChanged

        private void Me_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
        } // end if Me_CellFormatting

        private void Me_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
        } //  end of Me_EditingControlShowing

        private void Me_CellClick(object sender, DataGridViewCellEventArgs e)
        {
        } // end if Me_CellClick

        #endregion

        #region " EVENT BROWSE "

        private string[] aData;
        private string sData;

        /// <summary>
        /// Runs on key-up, after the grid has already moved to the new cell. Navigation keys only
        /// record the position. Left, Tab and Right also skip read-only or link cells in editable
        /// mode, open combo box dropdowns with Alt+Down, and press F2 on calendar cells to start
        /// editing.
        /// </summary>
        private void dgvTask_KeyUp(object sender, KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.Return:
                case Keys.Prior:
                case Keys.Next:
                case Keys.End:
                case Keys.Home:
                case Keys.Up:
                case Keys.Down:
                    RecordLastPosition();
                    break;
                case Keys.Left:
                    if (NVar.EDITABLE_FORM && NVar.EDITABLE_USER) {
                        if (this.CurrentCell.ReadOnly == true || this.CurrentCell is DataGridViewLinkCell) {
                            SendKeys.Send("+{TAB}");
                        } // end if
                    } // end if
                    if (this.CurrentCell is DataGridViewComboBoxCell) {
                        // The dropdown opens while no edit has begun yet, or once it has been
                        // opened before; neither flag is cleared anywhere in this class, so once
                        // it is set it stays set.
                        if (this.bCellEdited == false || this.bComboBoxInitiated == true) {
                            SendKeys.Send("%{DOWN}");
                            this.bComboBoxInitiated = true;
                        } // end if
                    } // end if
                    if (this.CurrentCell is CalendarCell) {
                        SendKeys.Send("{F2}");
                    } // end if
                    RecordLastPosition();
                    break;
                case Keys.Tab:
                case Keys.Right:
                    if (NVar.EDITABLE_FORM && NVar.EDITABLE_USER) {
                        if (this.CurrentCell.ReadOnly == true || this.CurrentCell is DataGridViewLinkCell) {
                            // Shift+Tab arrives here with KeyCode Tab; checking KeyData keeps the
                            // skip moving backwards rather than forwards.
                            if (e.KeyData == (Keys.Shift | Keys.Tab)) {
                                SendKeys.Send("+{TAB}");
                            } else {
                                SendKeys.Send("{TAB}");
                            } // end if
                        } // end if
                    } // end if
                    if (this.CurrentCell is DataGridViewComboBoxCell) {
                        if (this.bCellEdited == false || this.bComboBoxInitiated == true) {
                            SendKeys.Send("%{DOWN}");
                            this.bComboBoxInitiated = true;
                        } // end if
                    } // end if
                    if (this.CurrentCell is CalendarCell) {
                        SendKeys.Send("{F2}");
                    } // end if
                    RecordLastPosition();
                    break;
            } // end switch
        } // end of dgvTask_KeyUp

        private void Me_KeyPress(object sender, KeyPressEventArgs e)
        {
        } //  end of Me_KeyPress

        /// <summary>
        /// Marks that an edit has begun, which stops later Left, Tab or Right moves from opening
        /// combo boxes unless a dropdown was already opened.
        /// </summary>
        private void dgvTask_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            bCellEdited = true;
        } // end of dgvTask_CellBeginEdit

        /// <summary>
        /// A mouse press on a combo box cell counts as opening it, so later keyboard moves onto
        /// combo cells open their dropdowns.
        /// </summary>
        private void dgvTask_CellMouseDown(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (this.CurrentCell is DataGridViewComboBoxCell) {
                this.bComboBoxInitiated = true;
            } // end if
        } // end of dgvTask_CellMouseDown

        private bool bCellEdited = false;
        private bool bComboBoxInitiated = false;
        #endregion

        #region " EVENT UPDATE "

        private DialogResult mbrOkCancel;
        private DialogResult mbrYesNo;
        private DialogResult mbrYesNoCancel;

        /// <summary>
        /// Suppresses the exception only when the context equals exactly Formatting combined with
        /// PreferredSize; every other context keeps the default behaviour.
        /// </summary>
        private void dgvTask_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
            if (e.Context == (DataGridViewDataErrorContexts.Formatting | DataGridViewDataErrorContexts.PreferredSize)) {
                e.ThrowException = false;
            } // end if
        } // end of dgvTask_DataError

        private void Me_UserAddedRow(object sender, DataGridViewRowEventArgs e)
        {
        } // end of Me_UserAddedRow

        private void Me_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
        } // end of Me_CellValidating

        private System.Data.DataRow rwRow;
        private System.Data.DataSet dsChanged;
        private void Me_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
        } // End Sub

        /// <summary>
        /// Checks only dirty rows, when not bypassed and with the gate open. An empty name with a
        /// non-empty detail asks OK or Cancel: OK keeps the user in the row, Cancel discards the
        /// edit. When both are empty, the edit is discarded without a prompt. A name used by
        /// another TaskID gets the same prompt.
        /// </summary>
        private void dgvTask_RowValidating(object sender, DataGridViewCellCancelEventArgs e)
        {
            this.pbValidatingPassed = false;
            if (this.IsCurrentRowDirty && this.pbAvoidValidating == false && this.pbNotLoadDataSet) {
                if (NConvert.翻無為空(CurrentRow.Cells["TaskName"].Value) == "")
                {
                    if (NVerify.查非無減非空(CurrentRow.Cells["TaskDetail"].Value))
                    {
                        this.mbrOkCancel = MessageBox.Show("Task Name not provide.", "Incomplete Data",
                            MessageBoxButtons.OKCancel, MessageBoxIcon.Error);
                        if (this.mbrOkCancel == DialogResult.OK)
                        {
                            e.Cancel = true;
                        }
                        else
                        {
                            this.CancelEdit();
                        } // end if
                    }
                    else
                    {
                        this.CancelEdit();
                    } // end if
                }
                else if (this.dsMain.Tables[0].Select("TaskID <>" + NConvert.翻無為零(CurrentRow.Cells["TaskID"].Value)
                            + " AND TaskName='" + NConvert.翻無為空(CurrentRow.Cells["TaskName"].Value).Replace("'", "''") + "' ").Count() > 0) {
                    this.mbrOkCancel = MessageBox.Show("'" + NConvert.翻無減為空(CurrentRow.Cells["TaskName"].Value, true) + "' exist in database."
                        , "Data Existence", MessageBoxButtons.OKCancel, MessageBoxIcon.Error);
                    if (this.mbrOkCancel == DialogResult.OK) {
                        e.Cancel = true;
                    } else {
                        this.CancelEdit();
                    } // end if
                } else {
                    this.pbValidatingPassed = true;
                } // end if
            } // end if
        } // end of dgvTask_RowValidating

        /// <summary>
        /// After a passed validation, commits every pending change and rewrites the whole file with
        /// the full DataSet, not just the edited row. HasChanges is then false until the next edit.
        /// </summary>
        private void dgvTask_RowValidated(object sender, DataGridViewCellEventArgs e)
        {
            if (dsMain.HasChanges() & pbValidatingPassed == true) {
                dsMain.AcceptChanges();
                dsMain.WriteXml(NVar.DIRECTORY_DATA + fileTask);
            } // end if
        } // end of dgvTask_RowValidated

        private void Me_UserDeletingRow(object sender, DataGridViewRowCancelEventArgs e)
        {
        } // end of Me_UserDeletingRow

        private void Me_UserDeletedRow(object sender, DataGridViewRowEventArgs e)
        {
        } // end of Me_UserDeletedRow

        #endregion
        private string osSort;
        /// <summary>
        /// Values for SortBy; the setter maps each one to the column name text stored in osSort.
        /// </summary>
        public enum eSortOrder
        {
            TaskID = 0,
            TaskName = 1
        } // end of eSortOrder
        private eSortOrder _SortBy;
        [Category("Setting")]
        public eSortOrder SortBy
        {
            get
            {
                return this._SortBy;
            }
            set
            {
                this._SortBy = value;
                switch (value)
                {
                    case eSortOrder.TaskID:
                        this.osSort = " TaskID ";
                        break;
                    case eSortOrder.TaskName:
                        this.osSort = " TaskName ";
                        break;
                } // end switch
            } // end of set
        } // end of SortBy


        /// <summary>
        /// FullList is the only style; ShowColumn stores the chosen value.
        /// </summary>
        public enum eGridStyle
        {
            FullList = 0
        } // end of eGridStyle
        private eGridStyle eShowColumn;
        [Category("Setting")]
        public eGridStyle ShowColumn
        {
            get
            {
                return this.eShowColumn;
            }
            set
            {
                this.eShowColumn = value;
            }
        } // end of ShowColumn

        /// <summary>
        /// Values for peCellPosition, read by SetCellPosition.
        /// </summary>
        public enum ePosition
        {
            Start = 0,
            Same = 1,
            Last = 2
        } // end of ePosition

        #region " DISPLAY COLUMN "

        private char[] aSplitter = { ' ', ',', ';' }; // CONSTANT DONT'T TOUCH
        private dgvGridStyle clsStyle = new dgvGridStyle();
        /// <summary>
        /// Closes the gate while the columns are cleared and rebuilt, because that can move the
        /// current cell. Two NVar flags together decide whether the grid accepts edits, new rows
        /// and deletions.
        /// </summary>
        public void InitiateColumn()
        {
            this.pbNotLoadDataSet = false;
            this.Columns.Clear();
            this.AllowUserToOrderColumns = true;
            this.AlternatingRowsDefaultCellStyle.BackColor = NVar.COLOR_ALTERNATING_ROWS;
            // With generation off, only the four columns built here appear, each bound through a
            // DataPropertyName that matches a table column; Name is set to the same text so other
            // code can index Columns["TaskName"].
            this.AutoGenerateColumns = false;
            this.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            this.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            if (NVar.EDITABLE_FORM && NVar.EDITABLE_USER) {
                this.ReadOnly = false;
                this.AllowUserToAddRows = true;
                this.AllowUserToDeleteRows = true;
            } else {
                this.ReadOnly = true;
                this.AllowUserToAddRows = false;
                this.AllowUserToDeleteRows = false;
            } // end if

            DataGridViewTextBoxColumn colTaskID = new DataGridViewTextBoxColumn();
            colTaskID.DataPropertyName = "TaskID";
            colTaskID.HeaderText = "ID";
            colTaskID.Name = colTaskID.DataPropertyName;
            colTaskID.DefaultCellStyle = this.clsStyle.Style_Quantity;
            // The ID column keeps a fixed 20-pixel width and stays out of the Fill sizing.
            colTaskID.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
            colTaskID.Visible = false;
            colTaskID.Width = 20;
            DataGridViewTextBoxColumn colTaskName = new DataGridViewTextBoxColumn();
            colTaskName.DataPropertyName = "TaskName";
            colTaskName.HeaderText = "Task Name";
            colTaskName.Name = colTaskName.DataPropertyName;
            colTaskName.DefaultCellStyle = this.clsStyle.Style_Normal;
            colTaskName.Visible = false;
            colTaskName.MaxInputLength = 100;
            colTaskName.MinimumWidth = 50;
            // Against TaskDetail's default weight of 100, a weight of 50 gives TaskName one third
            // and TaskDetail two thirds of the width left over for filling, subject to the
            // 50-pixel minimum.
            colTaskName.FillWeight = 50;
            DataGridViewTextBoxColumn colTaskDetail = new DataGridViewTextBoxColumn();
            colTaskDetail.DataPropertyName = "TaskDetail";
            colTaskDetail.HeaderText = "Note";
            colTaskDetail.Name = colTaskDetail.DataPropertyName;
            colTaskDetail.DefaultCellStyle = this.clsStyle.Style_Normal;
            colTaskDetail.Visible = false;
            colTaskDetail.MaxInputLength = 1000;
            DataGridViewCheckBoxColumn colTaskSet = new DataGridViewCheckBoxColumn();
            colTaskSet.DataPropertyName = "TaskSet";
            colTaskSet.HeaderText = "Set";
            colTaskSet.Name = colTaskSet.DataPropertyName;
            colTaskSet.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
            colTaskSet.DefaultCellStyle = this.clsStyle.Style_Boolean;
            colTaskSet.Visible = false;
            colTaskSet.Width = 40;

            // Display order is ID, Name, Set, Detail, which differs from the order the columns are
            // built in; every column starts hidden until DisplayColumn runs.
            this.Columns.Add(colTaskID);
            this.Columns.Add(colTaskName);
            this.Columns.Add(colTaskSet);
            this.Columns.Add(colTaskDetail);
            this.pbNotLoadDataSet = true;
        } // end of InitiateColumn

        /// <summary>
        /// Moves the selection to the first column of the current row, makes all four columns
        /// visible, reapplies the saved position and refreshes piTaskID.
        /// </summary>
        public void DisplayColumn()
        {
            if (this.CurrentRow != null) {
                this.CurrentCell = this.Rows[this.CurrentRow.Index].Cells[0];
            } // end if
            this.Columns["TaskID"].Visible = true;
            this.Columns["TaskName"].Visible = true;
            this.Columns["TaskDetail"].Visible = true;
            this.Columns["TaskSet"].Visible = true;
            SetCellPosition();
            this.sbrTransferToVariable();
        } // endif

        /// <summary>
        /// A GRID_ROW_HEIGHT of 0 lets rows size to their content; any other value turns autosizing
        /// off and sets that height on the rows present at the time of the call.
        /// </summary>
        public void SetRowHeight(int iRowHeight = 0)
        {
            if (NVar.GRID_ROW_HEIGHT == 0) {
                AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells;
            } else {
                AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
                foreach (DataGridViewRow rwData in this.Rows)
                {
                    rwData.Height = NVar.GRID_ROW_HEIGHT;
                }
            } // end if
        } // end of SetRowHeight

        #endregion
    } // end of dgvTask
} // NameSpace
