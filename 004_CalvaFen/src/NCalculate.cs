/*
 * Measures the span between two DateTime values in a chosen unit, either as a bare long or as text
 * with a unit suffix. Both methods subtract the start's Ticks (100 ns each) from the end's Ticks
 * and then divide as integers. Any fraction of the unit is therefore dropped, and an end earlier
 * than the start gives a negative result. The string method also groups digits through the "n"
 * format, and it can pick the unit itself from the size of the span.
 */
using System;

namespace CalvaFen
{
    public static class NCalculate
    {
        /// <summary>
        /// Auto, None and any unlisted unit fall to the default branch and return raw ticks.
        /// Example: a 25,000-tick span in MilliSecond gives 25,000 / 10,000 = 2, with the remaining
        /// half millisecond truncated.
        /// </summary>
        public static long 算時間差(DateTime tickStart, DateTime tickEnd, NEnum.TIME_UNIT eUnit = NEnum.TIME_UNIT.Auto)
        {
            switch (eUnit)
            {
                case NEnum.TIME_UNIT.Tick:
                    return (tickEnd.Ticks - tickStart.Ticks);
                case NEnum.TIME_UNIT.MicroSecond:
                    // Ten ticks make one microsecond, hence the literal 10.
                    return (tickEnd.Ticks - tickStart.Ticks) / 10;
                case NEnum.TIME_UNIT.MilliSecond:
                    return (tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerMillisecond;
                case NEnum.TIME_UNIT.Second:
                    return (tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerSecond;
                case NEnum.TIME_UNIT.Minute:
                    return (tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerMinute;
                case NEnum.TIME_UNIT.Hour:
                    return (tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerHour;
                case NEnum.TIME_UNIT.Day:
                    // Dividing by ticks per hour and then by 24 truncates twice, but for whole
                    // numbers this yields the same days as a single division by ticks per day.
                    return (tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerHour / 24;
                default:
                    return (tickEnd.Ticks - tickStart.Ticks);
            }
        }

        public static string 算時間差字串(DateTime tickStart, DateTime tickEnd, int iDecimalPoint = 0
            , NEnum.TIME_UNIT eUnit = NEnum.TIME_UNIT.Auto)
        {
            switch (eUnit)
            {
                case NEnum.TIME_UNIT.None:
                    // The value is already a whole long, so iDecimalPoint only pads zeros. For
                    // example, 2 with iDecimalPoint 2 prints "2.00" in an en-US culture. Group and
                    // decimal marks follow the current culture.
                    return (tickEnd.Ticks - tickStart.Ticks).ToString("n" + System.Convert.ToString(iDecimalPoint));
                case NEnum.TIME_UNIT.Tick:
                    return (tickEnd.Ticks - tickStart.Ticks).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ticks";
                case NEnum.TIME_UNIT.MicroSecond:
                    return ((tickEnd.Ticks - tickStart.Ticks) / 10).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " μs";
                case NEnum.TIME_UNIT.MilliSecond:
                    return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerMillisecond).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ms";
                case NEnum.TIME_UNIT.Second:
                    return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerSecond).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " sec";
                case NEnum.TIME_UNIT.Minute:
                    return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerMinute).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " mins";
                case NEnum.TIME_UNIT.Hour:
                    return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerHour).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " hrs";
                case NEnum.TIME_UNIT.Day:
                    return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerHour / 24).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " days";
                default:
                    // Auto and unlisted units choose a unit by size. From 10,000 ticks upward,
                    // each bound is 1,000 of the smaller unit: 10,000 ticks = 1,000 μs, 10^10
                    // ticks = 1,000 s, 6·10^11 = 1,000 min and 3.6·10^13 = 1,000 h. Each unit
                    // therefore shows 1 to 999. Example: 25,000 ticks fails the 10,000 test,
                    // passes the 10,000,000 test and prints "2 ms".
                    long lNumberOfTicks = (tickEnd - tickStart).Ticks;
                    // A negative span is below 10, so it is always printed in ticks, for example
                    // "-500 ticks".
                    if (lNumberOfTicks < 10)
                    {
                        return (tickEnd.Ticks - tickStart.Ticks).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ticks";
                    }
                    else if (lNumberOfTicks < 10000)
                    {
                        return ((tickEnd.Ticks - tickStart.Ticks) / 10).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " μs";
                    }
                    else if (lNumberOfTicks < 10000000)
                    {
                        return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerMillisecond).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ms";
                    }
                    else if (lNumberOfTicks < 10000000000)
                    {
                        return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerSecond).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " sec";
                    }
                    else if (lNumberOfTicks < 600000000000)
                    {
                        return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerMinute).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " mins";
                    }
                    else if (lNumberOfTicks < 36000000000000)
                    {
                        return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerHour).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " hrs";
                    }
                    else
                    {
                        return ((tickEnd.Ticks - tickStart.Ticks) / TimeSpan.TicksPerHour / 24).ToString("n" + System.Convert.ToString(iDecimalPoint)) + " days";
                    }
            }
        }
    }
}
