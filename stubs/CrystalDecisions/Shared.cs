// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: the shared
// value types and enums (CrystalDecisions.Shared).
using System.Collections.Generic;

namespace CrystalDecisions.Shared
{
    public enum Alignment { DefaultAlign, LeftAlign, HorizontalCenterAlign, RightAlign, Justified, Decimal }
    public enum DayFormat { LeadingZeroNumericDay, NoDay }
    public enum MonthFormat { LeadingZeroNumericMonth, LongMonth, NoMonth }
    public enum YearFormat { LongYear }
    public enum ExportFormatType { PortableDocFormat }
    public enum LineStyle { SingleLine, DashLine, DotLine }
    public enum PaperOrientation { Portrait, Landscape }
    public enum PaperSize { PaperA4, PaperA5 }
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
    }
}
