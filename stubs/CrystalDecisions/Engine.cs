// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: the report
// document and its definition (CrystalDecisions.CrystalReports.Engine).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ObjectFormat
    {
        public bool EnableSuppress { get; set; }
        public Alignment HorizontalAlignment { get; set; } = Alignment.DefaultAlign;
    }

    public class NumericFieldFormat
    {
        public int DecimalPlaces { get; set; } = 2;
    }

    public class DateFieldFormat
    {
        public DayFormat DayFormat { get; set; } = DayFormat.LeadingZeroNumericDay;
        public MonthFormat MonthFormat { get; set; } = MonthFormat.LeadingZeroNumericMonth;
        public YearFormat YearFormat { get; set; } = YearFormat.LongYear;
    }

    public class FieldFormat
    {
        public NumericFieldFormat NumericFormat { get; } = new NumericFieldFormat();
        public DateFieldFormat DateFormat { get; } = new DateFieldFormat();
    }

    /// <summary>An object placed on a section; positions and sizes are in twips.</summary>
    public abstract class ReportObject
    {
        protected ReportObject(ReportObjectKind kind, string name)
        {
            Kind = kind;
            Name = name;
        }

        public ReportObjectKind Kind { get; }
        public string Name { get; }
        public int Left { get; set; }
        public int Top { get; set; }
        public int Width { get; set; } = 1440;
        public int Height { get; set; } = 240;
        public ObjectFormat ObjectFormat { get; } = new ObjectFormat();
        internal Section Section { get; set; }
    }

    public class TextObject : ReportObject
    {
        public TextObject(string name, string text) : base(ReportObjectKind.TextObject, name) { Text = text; }

        public string Text { get; set; }
        public Font Font { get; private set; } = ReportLayout.DefaultFont;
        public Color Color { get; set; } = Color.Black;
        public void ApplyFont(Font font) { Font = font; }
    }

    /// <summary>
    /// A field: a column of the record source ("{Table.Field}") or a parameter ("{?pfnTitle}").
    /// </summary>
    public class FieldObject : ReportObject
    {
        public FieldObject(string name, string source) : base(ReportObjectKind.FieldObject, name) { Source = source; }

        internal string Source { get; }
        public Font Font { get; private set; } = ReportLayout.DefaultFont;
        public Color Color { get; set; } = Color.Black;
        public FieldFormat FieldFormat { get; } = new FieldFormat();
        public void ApplyFont(Font font) { Font = font; }
    }

    /// <summary>An image column of the record source.</summary>
    public class BlobFieldObject : ReportObject
    {
        public BlobFieldObject(string name, string source) : base(ReportObjectKind.BlobFieldObject, name) { Source = source; }

        internal string Source { get; }
    }

    public class LineObject : ReportObject
    {
        public LineObject(string name) : base(ReportObjectKind.LineObject, name) { }

        public Color LineColor { get; set; } = Color.Black;
        public LineStyle LineStyle { get; set; } = LineStyle.SingleLine;
        public int LineThickness { get; set; } = 20;
    }

    public class BoxObject : ReportObject
    {
        public BoxObject(string name) : base(ReportObjectKind.BoxObject, name) { }
    }

    public class PictureObject : ReportObject
    {
        public PictureObject(string name) : base(ReportObjectKind.PictureObject, name) { }
    }

    public class ReportObjects : Collection<ReportObject>
    {
        public ReportObject this[string name]
        {
            get { return this.FirstOrDefault(o => o.Name == name); }
        }
    }

    public class SectionFormat
    {
        public Color BackgroundColor { get; set; } = Color.White;
        public bool EnableSuppress { get; set; }
    }

    public class Section
    {
        public Section(string name) { Name = name; }

        public string Name { get; }
        public int Height { get; set; } = 360;
        public SectionFormat SectionFormat { get; } = new SectionFormat();
        public ReportObjects ReportObjects { get; } = new ReportObjects();
    }

    public class Sections : Collection<Section>
    {
        public Section this[string name]
        {
            get { return this.FirstOrDefault(s => s.Name == name); }
        }
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
        public ReportObjects ReportObjects { get; } = new ReportObjects();

        internal void Add(Section section, ReportObject item)
        {
            item.Section = section;
            section.ReportObjects.Add(item);
            ReportObjects.Add(item);
        }
    }

    public class Table
    {
        public Table(string name) { Name = name; }

        public string Name { get; }
        public TableLogOnInfo LogOnInfo { get; private set; } = new TableLogOnInfo();
        public void ApplyLogOnInfo(TableLogOnInfo logOnInfo) { LogOnInfo = logOnInfo; }
    }

    public class Tables : Collection<Table>
    {
    }

    public class Database
    {
        public Tables Tables { get; } = new Tables();
    }

    public class PrintOptions
    {
        public PaperOrientation PaperOrientation { get; set; } = PaperOrientation.Portrait;
        public PaperSize PaperSize { get; set; } = PaperSize.PaperA4;
        public string PrinterName { get; set; } = "";
    }

    /// <summary>
    /// A report: its layout (sections and objects), its record source (a SQL FROM clause and the
    /// fields it shows), the parameter values, selection formula, logon and print options the code
    /// sets. Rows are fetched through System.Data.SqlClient when the report is shown, exported or
    /// printed.
    /// </summary>
    public class ReportDocument : CrystalDecisions.ReportSource.IReportSource
    {
        private readonly Dictionary<string, object> parameterValues = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        private readonly ConnectionInfo logon = new ConnectionInfo();

        public ReportDocument() { }

        public ReportDefinition ReportDefinition { get; private set; } = new ReportDefinition();
        public Database Database { get; private set; } = new Database();
        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public string RecordSelectionFormula { get; set; } = "";

        /// <summary>The report's title, as its class or .rpt file names it.</summary>
        internal string Title { get; private set; } = "";
        /// <summary>The SQL FROM clause (without FROM) the rows come from; empty for none.</summary>
        internal string RecordSource { get; private set; } = "";
        internal IDictionary<string, object> ParameterValues { get { return parameterValues; } }

        /// <summary>Builds the layout: a title, the parameter fields, one column per field.</summary>
        protected void Define(string title, string recordSource, string fields, string parameters)
        {
            Title = title ?? "";
            RecordSource = (recordSource ?? "").Trim();
            ReportDefinition = ReportLayout.Build(Title, fields, parameters);
            Database = new Database();
            foreach (string table in ReportLayout.TableNames(RecordSource))
            {
                Database.Tables.Add(new Table(table));
            }
            parameterValues.Clear();
            RecordSelectionFormula = "";
            IsLoaded = true;
        }

        /// <summary>True from the report's Load (or a report class's construction) until Close.</summary>
        public bool IsLoaded { get; private set; }

        /// <summary>Unloads the report. The stand-in holds no engine job or temporary file to free.</summary>
        public void Close()
        {
            IsLoaded = false;
        }

        public void Dispose()
        {
            Close();
        }

        /// <summary>Reads a report in the plain text form described in README.md.</summary>
        public virtual void Load(string filename)
        {
            var form = ReportLayout.ReadTextForm(filename);
            Define(form.Title, form.From, form.Fields, form.Parameters);
        }

        public void SetParameterValue(string name, object val)
        {
            parameterValues[name] = val;
        }

        public void SetDatabaseLogon(string user, string password, string server, string database)
        {
            logon.UserID = user ?? "";
            logon.Password = password ?? "";
            logon.ServerName = server ?? "";
            logon.DatabaseName = database ?? "";
            foreach (Table table in Database.Tables)
            {
                var info = new TableLogOnInfo();
                info.ConnectionInfo.UserID = logon.UserID;
                info.ConnectionInfo.Password = logon.Password;
                info.ConnectionInfo.ServerName = logon.ServerName;
                info.ConnectionInfo.DatabaseName = logon.DatabaseName;
                table.ApplyLogOnInfo(info);
            }
        }

        /// <summary>The logon the rows are read with: the first table's, else the report's.</summary>
        internal ConnectionInfo ConnectionInfo
        {
            get
            {
                Table first = Database.Tables.FirstOrDefault();
                if (first != null && !string.IsNullOrEmpty(first.LogOnInfo.ConnectionInfo.ServerName))
                {
                    return first.LogOnInfo.ConnectionInfo;
                }
                return logon;
            }
        }

        /// <summary>The rows of the record source that pass the selection formula.</summary>
        internal DataTable FetchRows()
        {
            return ReportData.Fetch(this);
        }

        public void ExportToDisk(ExportFormatType formatType, string fileName)
        {
            if (formatType != ExportFormatType.PortableDocFormat)
            {
                throw new NotSupportedException("Only PortableDocFormat is written.");
            }
            Sheet sheet = Sheet.Render(this, null);
            File.WriteAllBytes(fileName, PdfWriter.Write(sheet.Lines, PrintOptions));
        }

        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            Sheet sheet = Sheet.Render(this, null);
            SheetPrinter.Print(sheet.Lines, PrintOptions, nCopies, collated, startPageN, endPageN);
        }
    }

    /// <summary>A report class: a report whose layout and record source its subclass names.</summary>
    public class ReportClass : ReportDocument
    {
        /// <param name="title">the report title</param>
        /// <param name="recordSource">SQL FROM clause (tables and joins), without FROM</param>
        /// <param name="fields">comma-separated Table.Field columns; "@Table.Field" is an image</param>
        /// <param name="parameters">comma-separated parameter names shown in the header (pfn + name)</param>
        protected ReportClass(string title, string recordSource, string fields, string parameters = "Company, Address, Title, Remark")
        {
            Define(title, recordSource, fields, parameters);
        }
    }
}
