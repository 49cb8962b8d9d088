/*
 * Turns the gap between two DateTime values into a whole count of a chosen unit, either as an
 * Int64 or as formatted text with a unit suffix. Both methods subtract the start ticks from the
 * end ticks and divide by the unit's ticks, so results truncate toward zero and are negative when
 * the end precedes the start. The string method adds an automatic mode that picks the unit from
 * the size of the span.
 */
namespace DrabeNix
{
    using System;

    public static class NCalculate
    {
        /// <summary>
        /// 計算時間差
        /// </summary>
        public static Int64 算時間差(DateTime tickStart, DateTime tickEnd, NEnum.TIME_UNIT eUnit = NEnum.TIME_UNIT.Auto)
        {
            // Auto, None and any unlisted unit fall to the default branch and return raw ticks;
            // unlike the string method, there is no automatic unit choice here.
            switch (eUnit)
            {
                case NEnum.TIME_UNIT.Tick:
                    return tickEnd.Ticks - tickStart.Ticks;
                case NEnum.TIME_UNIT.MicroSecond:
                    // A tick is 100 ns, so 10 ticks make one microsecond; integer division drops
                    // the remainder, e.g. 25 ticks gives 2.
                    return (tickEnd.Ticks - tickStart.Ticks) / 10;
                case NEnum.TIME_UNIT.MilliSecond:
                    return (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerMillisecond;
                case NEnum.TIME_UNIT.Second:
                    return (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerSecond;
                case NEnum.TIME_UNIT.Minute:
                    return (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerMinute;
                case NEnum.TIME_UNIT.Hour:
                    return (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerHour;
                case NEnum.TIME_UNIT.Day:
                    // Dividing by ticks per hour and then by 24 yields whole days, e.g. 50 hours'
                    // worth of ticks gives 50 and then 2.
                    return (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerHour / 24;
                default:
                    return tickEnd.Ticks - tickStart.Ticks;
            }
        }

        /// <summary>
        /// 計算時間差，並將結果轉換為字串
        /// </summary>
        public static string 算時間差字串(DateTime tickStart, DateTime tickEnd, Int32 iDecimalPoint = 0, NEnum.TIME_UNIT eUnit = NEnum.TIME_UNIT.Auto)
        {
            Int64 lTime;
            Int64 lValue;

            // Every branch formats an already truncated Int64 with the culture's "n" format, so
            // iDecimalPoint only pads zeros: 1234 with 2 gives "1,234.00" in an en-US style
            // culture.
            switch (eUnit)
            {
                // None gives the raw tick count with no unit suffix.
                case NEnum.TIME_UNIT.None:
                    lValue = tickEnd.Ticks - tickStart.Ticks;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint));

                case NEnum.TIME_UNIT.Tick:
                    lValue = tickEnd.Ticks - tickStart.Ticks;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ticks";

                case NEnum.TIME_UNIT.MicroSecond:
                    lValue = (tickEnd.Ticks - tickStart.Ticks) / 10;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " μs";

                case NEnum.TIME_UNIT.MilliSecond:
                    lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerMillisecond;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ms";

                case NEnum.TIME_UNIT.Second:
                    lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerSecond;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " sec";

                case NEnum.TIME_UNIT.Minute:
                    lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerMinute;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " mins";

                case NEnum.TIME_UNIT.Hour:
                    lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerHour;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " hrs";

                case NEnum.TIME_UNIT.Day:
                    lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerHour / 24;
                    return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " days";

                default:
                    // Auto and any other unit land here; the thresholds below are tick counts, so
                    // each unit is used while the span is under 1,000 of it, except ticks, which
                    // are used only below 10 (one microsecond).
                    lTime = (tickEnd - tickStart).Ticks;
                    // A negative span, with the end before the start, is below 10 and so is always
                    // printed in ticks.
                    if (lTime < 10)
                    {
                        lValue = tickEnd.Ticks - tickStart.Ticks;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ticks";
                    }
                    else if (lTime < 10000)
                    {
                        lValue = (tickEnd.Ticks - tickStart.Ticks) / 10;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " μs";
                    }
                    else if (lTime < 10000000)
                    {
                        lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerMillisecond;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " ms";
                    }
                    else if (lTime < 10000000000)
                    {
                        // 10,000,000,000 ticks is 1,000 seconds; e.g. 25,000,000 ticks lands here
                        // and prints "2 sec".
                        lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerSecond;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " sec";
                    }
                    else if (lTime < 600000000000)
                    {
                        // Covers 1,000 seconds up to 1,000 minutes, so the printed values start at
                        // 16 mins.
                        lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerMinute;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " mins";
                    }
                    else if (lTime < 36000000000000)
                    {
                        // Covers up to 1,000 hours; a span of exactly 1,000 minutes prints 16 hrs.
                        lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerHour;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " hrs";
                    }
                    else
                    {
                        // At 1,000 hours or more the span prints as whole days, starting at 41
                        // days.
                        lValue = (tickEnd.Ticks - tickStart.Ticks) / System.TimeSpan.TicksPerHour / 24;
                        return lValue.ToString("n" + System.Convert.ToString(iDecimalPoint)) + " days";
                    }
            }
        }
    }
}
