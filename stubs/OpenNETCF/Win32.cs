// Stand-in for OpenNETCF.Win32 (DateTimeEx, TimeZoneInformation, TimeZoneState) of the OpenNETCF library.
// The device clock: SetLocalTime keeps the time it is given as this stand-in's own clock, as an offset
// from this machine's clock, which it never changes. The time zone is this machine's.
using System;

namespace OpenNETCF.Win32
{
    public enum TimeZoneState
    {
        Unknown = 0,
        Standard = 1,
        Daylight = 2
    }

    public class TimeZoneInformation
    {
        public string StandardName = string.Empty;
        public string DaylightName = string.Empty;
        public int Bias;
    }

    public static class DateTimeEx
    {
        private static TimeSpan clockOffset = TimeSpan.Zero;

        private static DateTime GetLocalTime()
        {
            return DateTime.Now + clockOffset;
        }

        public static void SetLocalTime(DateTime time)
        {
            clockOffset = time - DateTime.Now;
        }

        public static TimeZoneState GetTimeZoneInformation(TimeZoneInformation tzi)
        {
            TimeZoneInfo local = TimeZoneInfo.Local;
            tzi.StandardName = local.StandardName;
            tzi.DaylightName = local.DaylightName;
            tzi.Bias = -(int)local.BaseUtcOffset.TotalMinutes;
            if (!local.SupportsDaylightSavingTime)
                return TimeZoneState.Unknown;
            return local.IsDaylightSavingTime(GetLocalTime()) ? TimeZoneState.Daylight : TimeZoneState.Standard;
        }
    }
}
