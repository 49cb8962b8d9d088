// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: the viewer
// control (CrystalDecisions.Windows.Forms) and its page object model.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;

namespace CrystalDecisions.ReportSource
{
    /// <summary>Anything a viewer can show; a ReportDocument is one.</summary>
    public interface IReportSource
    {
    }
}

namespace CrystalDecisions.CrystalReports.ViewerObjectModel
{
    public class ReportObjectInstance
    {
        public string ToolTip { get; set; } = "";
    }

    public class SectionInstance
    {
        public List<ReportObjectInstance> ReportObjectInstances { get; } = new List<ReportObjectInstance>();
    }

    public class PageObject
    {
        public List<SectionInstance> SectionInstances { get; } = new List<SectionInstance>();
    }
}

namespace CrystalDecisions.Windows.Forms
{
    using CrystalDecisions.CrystalReports.ViewerObjectModel;

    public enum ToolPanelViewType { None, GroupTree, ParameterPanel }

    public class NavigateEventArgs : EventArgs
    {
        public NavigateEventArgs(int newPageNumber) { NewPageNumber = newPageNumber; }

        public int NewPageNumber { get; }
    }

    /// <summary>A shown document: one page, one section instance per visible section.</summary>
    public class ReportDocumentBase
    {
        private readonly ReportDocument report;

        public ReportDocumentBase(ReportDocument report) { this.report = report; }

        public PageObject GetPage(int pageN)
        {
            if (pageN != 1 || report == null) return null;
            var page = new PageObject();
            foreach (Section section in report.ReportDefinition.Sections)
            {
                var instance = new SectionInstance();
                foreach (ReportObject item in section.ReportObjects) instance.ReportObjectInstances.Add(new ReportObjectInstance());
                page.SectionInstances.Add(instance);
            }
            return page;
        }
    }

    public class PageView : Control
    {
        public object ReportDocumentManager { get; set; }

        public ReportDocumentBase GetActiveDocument()
        {
            return new ReportDocumentBase(ReportDocumentManager as ReportDocument);
        }
    }

    /// <summary>
    /// Shows a report as plain text: the header lines (title, parameter values) above a table of
    /// its rows, with Print, Export (PDF), Refresh and Close buttons. The report is read again
    /// after each change of ReportSource (once the calling event has finished) and on RefreshReport.
    /// </summary>
    public class CrystalReportViewer : UserControl
    {
        private readonly ToolStrip toolbar = new ToolStrip();
        private readonly ToolStripButton printButton = new ToolStripButton("Print");
        private readonly ToolStripButton exportButton = new ToolStripButton("Export");
        private readonly ToolStripButton refreshButton = new ToolStripButton("Refresh");
        private readonly ToolStripButton closeButton = new ToolStripButton("Close");
        private readonly Label header = new Label();
        private readonly DataGridView grid = new DataGridView();
        private object reportSource;
        private bool pending;

        public CrystalReportViewer()
        {
            toolbar.Items.AddRange(new ToolStripItem[] { printButton, exportButton, refreshButton, closeButton });
            printButton.Click += (s, e) => Run(r => r.PrintToPrinter(1, true, 1, 999));
            exportButton.Click += (s, e) => Export();
            refreshButton.Click += (s, e) => RefreshReport();
            closeButton.Click += (s, e) => ReportSource = null;
            header.Dock = DockStyle.Top;
            header.AutoSize = true;
            header.Padding = new Padding(4);
            grid.Dock = DockStyle.Fill;
            grid.ReadOnly = true;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.RowHeadersVisible = false;
            grid.BackgroundColor = SystemColors.Window;
            Controls.Add(grid);
            Controls.Add(header);
            Controls.Add(toolbar);
        }

        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                ScheduleRefresh();
            }
        }

        public string SelectionFormula { get; set; } = "";
        public ParameterFields ParameterFieldInfo { get; set; } = new ParameterFields();
        public int ActiveViewIndex { get; set; } = -1;
        public ToolPanelViewType ToolPanelView { get; set; } = ToolPanelViewType.GroupTree;
        public bool ShowCloseButton { get { return closeButton.Visible; } set { closeButton.Visible = value; } }
        public bool ShowExportButton { get { return exportButton.Visible; } set { exportButton.Visible = value; } }
        public bool ShowPrintButton { get { return printButton.Visible; } set { printButton.Visible = value; } }
        public bool ShowRefreshButton { get { return refreshButton.Visible; } set { refreshButton.Visible = value; } }
        // One page and no group tree, parameter panel or search: these flags are kept only.
        public bool ShowGotoPageButton { get; set; } = true;
        public bool ShowGroupTreeButton { get; set; } = true;
        public bool ShowPageNavigateButtons { get; set; } = true;
        public bool ShowParameterPanelButton { get; set; } = true;
        public bool ShowTextSearchButton { get; set; } = true;

        private void ScheduleRefresh()
        {
            // Without a handle the report is read when the handle is made.
            if (IsHandleCreated && !pending)
            {
                pending = true;
                BeginInvoke((MethodInvoker)RefreshReport);
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            RefreshReport();
        }

        /// <summary>
        /// Applies SelectionFormula and ParameterFieldInfo to the report, reads it and shows it.
        /// </summary>
        public void RefreshReport()
        {
            pending = false;
            var report = reportSource as ReportDocument;
            grid.DataSource = null;
            if (report == null)
            {
                header.Text = "";
                return;
            }
            Apply(report);
            string failure = null;
            Sheet sheet = Sheet.Render(report, message => failure = message);
            var lines = new List<string>(sheet.HeaderLines);
            if (failure != null) lines.Add("Rows could not be read: " + failure);
            header.Text = string.Join(Environment.NewLine, lines);
            var table = new DataTable();
            for (int i = 0; i < sheet.Captions.Count; i++) table.Columns.Add("c" + i).Caption = sheet.Captions[i];
            foreach (string[] row in sheet.Rows) table.Rows.Add(row);
            grid.DataSource = table;
            for (int i = 0; i < grid.Columns.Count; i++) grid.Columns[i].HeaderText = sheet.Captions[i];
        }

        /// <summary>
        /// The viewer's SelectionFormula replaces the report's; its parameter values (the last of
        /// each name) fill the parameters the report has no value for.
        /// </summary>
        private void Apply(ReportDocument report)
        {
            if (!string.IsNullOrEmpty(SelectionFormula)) report.RecordSelectionFormula = SelectionFormula;
            if (ParameterFieldInfo == null) return;
            var latest = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            foreach (ParameterField field in ParameterFieldInfo)
            {
                foreach (ParameterValue value in field.CurrentValues)
                {
                    var discrete = value as ParameterDiscreteValue;
                    if (discrete != null) latest[field.ParameterFieldName] = discrete.Value;
                }
            }
            foreach (var pair in latest)
            {
                if (!report.ParameterValues.ContainsKey(pair.Key)) report.SetParameterValue(pair.Key, pair.Value);
            }
        }

        private void Export()
        {
            using (var dialog = new SaveFileDialog())
            {
                dialog.Filter = "PDF|*.pdf";
                if (dialog.ShowDialog(this) == DialogResult.OK) Run(r => r.ExportToDisk(ExportFormatType.PortableDocFormat, dialog.FileName));
            }
        }

        private void Run(Action<ReportDocument> action)
        {
            var report = reportSource as ReportDocument;
            if (report == null) return;
            try
            {
                Apply(report);
                action(report);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, ex.Message, "Report", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
    }
}
