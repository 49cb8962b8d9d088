/*
 * Turns a named reporting period, such as "This Quarter" or "Last Week", into its first and last
 * calendar day, measured from the local clock at the moment of the call. The start and end lookups
 * are separate switches, so a name can have a start case without an end case, and such names fall
 * to that method's default. Weeks run Sunday to Saturday because offsets come from DayOfWeek,
 * where Sunday is 0. Returned dates carry no time of day, so an end date is midnight at the start
 * of the period's last day.
 */
using System;
using System.Web;
using System.Windows;
using System.Windows.Forms;
using CalvaFen;
using CrystalDecisions.CrystalReports.Engine;


namespace CalvaFen
{
    public static class NGet
    {
        #region Get Date Functions
        ///<summary>依時期名稱 get 所屬時期開始日</summary>
        public static DateTime 取時期之開始日(string sPeriodName)
        {
            // Matching is exact and case-sensitive; an unknown name or null reaches the default
            // and gets the same 1920-01-01 as "<All>".
            switch (sPeriodName)
            {
                case "<All>": return new DateTime(1920, 01, 01);//<所有日期>
                case "From Year 2000": return new DateTime(2000, 01, 01);//<Default>
                case "From Year 2010": return new DateTime(2010, 01, 01);//<Default> 
                case "This Year": return (new DateTime(DateTime.Now.Year, 1, 1));//Start Date Of This year                
                // Dividing by 6.1 rather than 6 keeps June in the first half: month 6 gives 0.98,
                // floor 0, start month 1, while month 7 gives 1.15, floor 1, start month 7.
                case "This Half Year": return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor(DateTime.Now.Month / 6.1)  * 6 + 1), 1));
                // The same trick with 3.1: March gives 0.97 → month 1, April 1.29 → month 4,
                // December 3.87 → month 10.
                case "This Quarter": return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor(DateTime.Now.Month / 3.1) * 3 + 1), 1));

                case "This Month": return (new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1));
                // Stepping back by the weekday number lands on this week's Sunday; the round trip
                // through ToShortDateString and Convert.ToDateTime drops the time of day.
                case "This Week": return ( Convert.ToDateTime ( ( DateTime.Now.AddDays( - Convert.ToInt32( DateTime.Now.DayOfWeek ) )).ToShortDateString() ) ) ;
                case "Today": return (DateTime.Today);

                // The "From Past" names are rolling windows counted back from today's date, unlike
                // the "From Last" names below, which snap to the start of a calendar year, half,
                // quarter or month.
                case "From Past 3 Years": { return (Convert.ToDateTime((DateTime.Now.AddYears(-3)).ToShortDateString())); }
                case "From Past 2 Years": { return (Convert.ToDateTime((DateTime.Now.AddYears(-2)).ToShortDateString())); }
                case "From Past 1 Year": { return (Convert.ToDateTime((DateTime.Now.AddYears(-1)).ToShortDateString())); }
                case "From Past 6 Months": { return (Convert.ToDateTime((DateTime.Now.AddMonths(-6)).ToShortDateString())); }
                case "From Past 1 Quarter": { return (Convert.ToDateTime((DateTime.Now.AddMonths(-3)).ToShortDateString())); }
                case "From Past 1 Month": { return (Convert.ToDateTime((DateTime.Now.AddMonths(-1)).ToShortDateString())); }
                case "From Past 1 Week": { return (Convert.ToDateTime((DateTime.Now.AddDays(-7)).ToShortDateString())); }
                case "From Past 3 Days": { return (Convert.ToDateTime((DateTime.Now.AddDays(-3)).ToShortDateString())); }

                case "Last Year": { return (new DateTime(DateTime.Now.Year - 1, 1, 1)); }
                case "Last Half Year":
                    {
                        if (DateTime.Now.Month >= 7) { return (new DateTime(DateTime.Now.Year, 1, 1)); }
                        else { return (new DateTime(DateTime.Now.Year - 1, 7, 1)); }
                    }
                case "Last Quarter":
                    {
                        // From April on this is the start of the previous quarter: month 5 gives
                        // (5-3)/3.1 = 0.65 → month 1, month 7 gives 1.29 → month 4, month 12 gives
                        // 2.9 → month 7; January to March roll back to October 1 of last year.
                        if (DateTime.Now.Month >= 4) { return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor((DateTime.Now.Month - 3) / 3.1) * 3 + 1), 1)); }
                        else { return (new DateTime(DateTime.Now.Year - 1, 10, 1)); }
                    }

                case "Last Month":
                    {
                        if (DateTime.Now.Month >= 2) { return (new DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, 1)); }
                        else { return (new DateTime(DateTime.Now.Year - 1, 12, 1)); }
                    }
                case "Last Week":
                    {
                        // Going back the weekday number plus 7 days gives the previous week's
                        // Sunday; on a Wednesday (3) that is 10 days back.
                        return (Convert.ToDateTime(( DateTime.Now.AddDays((- 1 *  Convert.ToInt32(DateTime.Now.DayOfWeek))-7)  ).ToShortDateString() ) ); 
                    }
                case "Yesterday":
                    {
                        return (Convert.ToDateTime(DateTime.Now.AddDays(-1).ToShortDateString()));
                    }
                case "From Last 3 Years":
                    {
                        return (new DateTime(DateTime.Now.Year - 3, 1, 1) );
                    }
                case "From Last 2 Years":
                    {
                        return (new DateTime(DateTime.Now.Year - 2, 1, 1));
                    }
                case "From Last Year":
                    {
                        return (new DateTime(DateTime.Now.Year - 1, 1, 1));
                    }
                // The "From Last" half, quarter and month cases return the same start as the
                // matching "Last" cases, with the test inverted; they differ only in end date,
                // since the end method has no case for them.
                case "From Last Half Year":
                    {
                        if (DateTime.Now.Month < 7) { return (new DateTime(DateTime.Now.Year - 1, 7, 1)); }
                        else { return (new DateTime(DateTime.Now.Year, 1, 1)); }
                    }
                case "From Last Quarter":
                    {
                        if (DateTime.Now.Month < 4) { return (new DateTime(DateTime.Now.Year - 1, 10, 1)); }
                        else { return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Floor((DateTime.Now.Month - 3) / 3.1) * 3 + 1), 1)); }
                    }

                case "From Last Month":
                    {
                        if (DateTime.Now.Month < 2) { return (new DateTime(DateTime.Now.Year - 1, 12, 1)); }
                        else { return (new DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, 1)); }
                    }
                default: return new DateTime(1920, 01, 01);
            }
        }
        ///<summary>依時期名稱 get 所屬時期結束日</summary>
        public static DateTime 取時期之結束日(string sPeriodName)
        {
            switch (sPeriodName)
            {
                case "This Year": { return (new DateTime(DateTime.Now.Year, 12, 31)); }//End Date Of This year                
                case "This Half Year":
                    {
                        // Ceiling with 6.1 picks the half's last month: month 6 gives 0.98 → 1 →
                        // June, month 7 gives 1.15 → 2 → December; DaysInMonth then supplies 30 or
                        // 31.
                        return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(DateTime.Now.Month / 6.1) * 6), DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(DateTime.Now.Month / 6.1) * 6))));
                    }
                case "This Quarter": 
                    {
                        // Likewise for quarters: March 0.97 → 1 → month 3, April 1.29 → 2 → month
                        // 6, December 3.87 → 4 → month 12.
                        return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(DateTime.Now.Month / 3.1) * 3), DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling(DateTime.Now.Month / 3.1) * 3))));
                    }
                case "This Month":
                    {
                        return (new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.Month)));
                    }
                case "This Week":
                    { 
                        // This adds 6 minus the weekday number, so the end date falls on this
                        // week's Saturday.
                        return ( Convert.ToDateTime( ( DateTime.Now.AddDays( 6 - Convert.ToInt32( DateTime.Now.DayOfWeek ) )).ToShortDateString() ) ) ;
                    }
                case "Today": return (DateTime.Today);

                case "Last Year": { return (new DateTime(DateTime.Now.Year - 1, 12, 31)); }
                case "Last Half Year":
                    {
                        if (DateTime.Now.Month >= 7) { return (new DateTime(DateTime.Now.Year, 6, 30)); }
                        else { return (new DateTime(DateTime.Now.Year - 1, 12, 31)); }
                    }
                case "Last Quarter":
                    {
                        // For months 4 to 6, (month-3)/3.1 lies between 0.32 and 0.97, so ceiling
                        // 1 gives March 31; month 7 gives 1.29 → 2 → June 30.
                        if (DateTime.Now.Month >= 4) { return (new DateTime(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling((DateTime.Now.Month - 3) / 3.1) * 3), DateTime.DaysInMonth(DateTime.Now.Year, Convert.ToInt32(Math.Ceiling((DateTime.Now.Month - 3) / 3.1) * 3)))); }
                        else { return (new DateTime(DateTime.Now.Year - 1, 12, 31)); }
                    }

                case "Last Month":
                    {
                        // DaysInMonth is asked for the previous month of this year, so February
                        // ends on 28 or 29 as the year requires; January wraps to December of last
                        // year.
                        if (DateTime.Now.Month >= 2) { return (new DateTime(DateTime.Now.Year, DateTime.Now.Month - 1, DateTime.DaysInMonth(DateTime.Now.Year, (DateTime.Now.Month - 1)))); }
                        else { return (new DateTime(DateTime.Now.Year - 1, 12, 31)); }
                    }
                case "Last Week":
                    {
                        // One day before this week's Sunday is last week's Saturday, pairing with
                        // the Sunday the start method returns for "Last Week".
                        return (Convert.ToDateTime((DateTime.Now.AddDays(-1 * Convert.ToInt32(DateTime.Now.DayOfWeek) - 1)).ToShortDateString()));
                    }
                case "Yesterday":
                    {
                        return (Convert.ToDateTime(DateTime.Now.AddDays(-1).ToShortDateString()));
                    }
                // Names without an end case here, including "<All>", every "From ..." name and any
                // unknown or null name, get this fixed late date, so those periods are not capped
                // at today.
                default: { return new DateTime(2078, 12, 31); }                
            }
        }
        #endregion
    }
}
