/*
 * Turns a period label such as "This Quarter" or "Last Week" into a start date and an end date,
 * both worked out from the local clock. Callers pass the same label to both methods to get a
 * range. A start method label that is not matched falls back to 1920-01-01. An end method label
 * that is not matched falls back to 2078-12-31. The "<All>", "From Past …" and "From …" labels
 * have start cases only, so their end is always that fallback.
 */
using System;

namespace DrabeNix
{
  /// <summary>
  /// 【取、得】資料的動作類別(Class)
  /// </summary>
  public static class NGet
  {
    /// <summary>
    /// Returns the first day of the named period at midnight. A label that matches no case,
    /// including null, reaches the final return.
    /// </summary>
    public static DateTime 取時期之開始日(string sPeriodName)
    {
    
      switch (sPeriodName)
      {
        case "<All>":
          return new DateTime(1920, 1, 1);
        case "From Year 2000":
          return new DateTime(2000, 1, 1);
        case "From Year 2010":
          return new DateTime(2010, 1, 1);
        case "This Year":
          return new DateTime(DateTime.Now.Year, 1, 1);
        case "This Half Year":
          // Dividing by 6.1 instead of 6 keeps month 6 in the first half. Month 6 gives
          // 6/6.1=0.98, floor 0, so the result is month 1. Month 7 gives 1.14, floor 1, so the
          // result is month 7.
          return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor(DateTime.Now.Month / 6.1) * 6 + 1.0), 1);
        case "This Quarter":
          // The same trick works with 3.1. Month 3 gives floor(0.97)=0, so the result is month 1.
          // Month 4 gives floor(1.29)=1, so the result is month 4. Month 12 gives floor(3.87)=3,
          // so the result is month 10.
          return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor(DateTime.Now.Month / 3.1) * 3 + 1.0), 1);
        case "This Month":
          return new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1);
        case "This Week":
          // DayOfWeek counts Sunday as 0, so this steps back to this week's Sunday. The
          // ToShortDateString and Convert.ToDateTime round trip drops the time of day.
          return Convert.ToDateTime((DateTime.Now.AddDays(-Convert.ToInt32(DateTime.Now.DayOfWeek)).ToShortDateString()));
        case "Today":
          return DateTime.Today;
        case "From Past 3 Years":
          return Convert.ToDateTime(DateTime.Now.AddYears(-3).ToShortDateString());
        case "From Past 2 Years":
          return Convert.ToDateTime(DateTime.Now.AddYears(-2).ToShortDateString());
        case "From Past 1 Year":
          return Convert.ToDateTime(DateTime.Now.AddYears(-1).ToShortDateString());
        case "From Past 6 Months":
          // AddMonths clamps to the month's last day. For example, May 31 minus three months gives
          // the last day of February.
          return Convert.ToDateTime(DateTime.Now.AddMonths(-6).ToShortDateString());
        case "From Past 1 Quarter":
          return Convert.ToDateTime(DateTime.Now.AddMonths(-3).ToShortDateString());
        case "From Past 1 Month":
          return Convert.ToDateTime(DateTime.Now.AddMonths(-1).ToShortDateString());
        case "From Past 1 Week":
          return Convert.ToDateTime(DateTime.Now.AddDays(-7).ToShortDateString());
        case "From Past 3 Days":
          return Convert.ToDateTime(DateTime.Now.AddDays(-3).ToShortDateString());
        case "Last Year":
          return new DateTime(DateTime.Now.Year - 1, 1, 1);
        case "Last Half Year":
          if (DateTime.Now.Month < 7)
          {
            return new DateTime(DateTime.Now.Year - 1, 7, 1);
          }
          return new DateTime(DateTime.Now.Year, 1, 1);
        case "Last Quarter":
          if (DateTime.Now.Month < 4)
          {
            return new DateTime(DateTime.Now.Year - 1, 10, 1);
          }
          // Subtracting 3 moves to the previous quarter. Month 4 gives 1/3.1, floor 0, so the
          // result is January. Month 7 gives 4/3.1=1.29, floor 1, so the result is April.
          return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor(((DateTime.Now.Month - 3) / 3.1)) * 3 + 1.0), 1);
        case "Last Month":
          if (DateTime.Now.Month < 2)
          {
            return new DateTime(DateTime.Now.Year - 1, 12, 1);
          }
          return new DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, 1);
        case "Last Week":
          return Convert.ToDateTime(DateTime.Now.AddDays(-Convert.ToInt32(DateTime.Now.DayOfWeek) - 7).ToShortDateString());
        case "Yesterday":
          return Convert.ToDateTime(DateTime.Now.AddDays(-1).ToShortDateString());
        // These "From Last" starts give the same dates as the matching "Last" cases. The end
        // method has no case for them, so the range runs to its fallback.
        case "From Last 3 Years":
          return new DateTime(DateTime.Now.Year - 3, 1, 1);
        case "From Last 2 Years":
          return new DateTime(DateTime.Now.Year - 2, 1, 1);
        case "From Last Year":
          return new DateTime(DateTime.Now.Year - 1, 1, 1);
        case "From Last Half Year":
          if (DateTime.Now.Month < 7)
          {
            return new DateTime(DateTime.Now.Year - 1, 7, 1);
          }
          return new DateTime(DateTime.Now.Year, 1, 1);
        case "From Last Quarter":
          if (DateTime.Now.Month < 4)
          {
            return new DateTime(DateTime.Now.Year - 1, 10, 1);
          }
          return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor(((DateTime.Now.Month - 3) / 3.1)) * 3 + 1.0), 1);
        case "From Last Month":
          if (DateTime.Now.Month < 2)
          {
            return new DateTime(DateTime.Now.Year - 1, 12, 1);
          }
          return new DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, 1);
      }
      return new DateTime(1920, 1, 1);
    }
	  
		/// <summary>
		/// Returns the last day of the named period at midnight. Labels with no case here get the
		/// final return.
		/// </summary>
		public static DateTime 取時期之結束日(string sPeriodName)
		{
			switch (sPeriodName)
			{
				case "This Year":
					return new DateTime(DateTime.Now.Year, 12, 31);
				case "This Half Year":
					// The ceiling of Month/6.1 times 6 gives the half's last month. Month 6 gives
					// 6 and month 7 gives 12. DaysInMonth then supplies that month's last day.
					return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(DateTime.Now.Month / 6.1) * 6), DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32((Math.Ceiling(DateTime.Now.Month / 6.1) * 6))));
				case "This Quarter":
					return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(DateTime.Now.Month / 3.1) * 3), DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32((Math.Ceiling(DateTime.Now.Month / 3.1) * 3))));
				case "This Month":
					return new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.Month));
				case "This Week":
					// This adds 6 minus the weekday, which lands on this week's Saturday. On a
					// Saturday it is the same day.
					return Convert.ToDateTime((DateTime.Now.AddDays((6 - Convert.ToInt32(DateTime.Now.DayOfWeek))).ToShortDateString()));
				case "Today":
					return DateTime.Today;
				case "Last Year":
					return new DateTime(DateTime.Now.Year - 1, 12, 31);
				case "Last Half Year":
					if (DateTime.Now.Month < 7)
					{
						return new DateTime(DateTime.Now.Year - 1, 12, 31);
					}
					return new DateTime(DateTime.Now.Year, 6, 30);
				case "Last Quarter":
					if (DateTime.Now.Month < 4)
					{
						return new DateTime(DateTime.Now.Year - 1, 12, 31);
					}
					// Month 4 gives ceiling(1/3.1)=1, so the end is March 31. Month 7 gives
					// ceiling(4/3.1)=2, so the end is June 30.
					return new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(((DateTime.Now.Month - 3) / 3.1)) * 3), DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32((Math.Ceiling(((DateTime.Now.Month - 3) / 3.1)) * 3))));
				case "Last Month":
					if (DateTime.Now.Month < 2)
					{
						return new DateTime(DateTime.Now.Year - 1, 12, 31);
					}
					return new DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, DateTime.DaysInMonth(DateTime.Now.Year, (DateTime.Now.Month - 1)));
				case "Last Week":
					// Stepping back DayOfWeek plus 1 days lands on the Saturday before this week's
					// Sunday start.
					return Convert.ToDateTime(DateTime.Now.AddDays((-Convert.ToInt32(DateTime.Now.DayOfWeek) - 1)).ToShortDateString());
				case "Yesterday":
					return Convert.ToDateTime(DateTime.Now.AddDays(-1).ToShortDateString());
			}
			// This fallback end is paired with labels such as "<All>" and every "From …" label.
			return new DateTime(2078, 12, 31);
		}
  }
}
