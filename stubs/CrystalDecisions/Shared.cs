// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: the shared
// value types and enums (CrystalDecisions.Shared).
using System.Collections.Generic;

namespace CrystalDecisions.Shared
{
    public enum Alignment { DefaultAlign, LeftAlign, HorizontalCenterAlign, RightAlign, Justified, Decimal }
    public enum DayFormat { LeadingZeroNumericDay, NoDay, NumericDay }
    public enum MonthFormat { LeadingZeroNumericMonth, LongMonth, NoMonth, NumericMonth, ShortMonth }
    public enum YearFormat { LongYear, NoYear, ShortYear }
    public enum ExportFormatType { NoFormat, PortableDocFormat }
    public enum LineStyle { NoLine, SingleLine, DashLine, DotLine, DoubleLine }
    public enum PaperOrientation { DefaultPaperOrientation, Portrait, Landscape }
    public enum PaperSize { DefaultPaperSize, PaperA4, PaperA5, PaperLetter }
    public enum ReportObjectKind { TextObject, FieldObject, BlobFieldObject, LineObject, BoxObject, PictureObject }

    /// <summary>Server, database and login a table (or the whole report) reads its rows with.</summary>
    public class ConnectionInfo
    {
        public string ServerName { get; set; } = "";
        public string DatabaseName { get; set; } = "";
        public string UserID { get; set; } = "";
        public string Password { get; set; } = "";
    }

    public class TableLogOnInfo
    {
        public ConnectionInfo ConnectionInfo { get; set; } = new ConnectionInfo();
    }

    public abstract class ParameterValue
    {
    }

    public class ParameterDiscreteValue : ParameterValue
    {
        public object Value { get; set; }
    }

    public class ParameterValues : List<ParameterValue>
    {
    }

    public class ParameterField
    {
        public string ParameterFieldName { get; set; } = "";
        public ParameterValues CurrentValues { get; } = new ParameterValues();
    }

    public class ParameterFields : List<ParameterField>
    {
        /// <summary>The field of that name, or null.</summary>
        public ParameterField this[string name]
        {
            get { return Find(p => string.Equals(p.ParameterFieldName, name, System.StringComparison.OrdinalIgnoreCase)); }
        }
    }
}
