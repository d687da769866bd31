/*
 * Date and time helpers: building day ranges and day lists, week arithmetic, rounding and
 * truncating times, and reading offsets of the Central European zone. The methods are independent
 * of each other except that the zone is looked up once into a static field shared by
 * GetOffsetFromCest and ToDateTimeOffsetFromCest.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.i18n;

namespace Rallavik.Online.Infrastructure.Utils.Date;

public static class DateTimeExtensions
{
    /// <summary>
    /// Set once when the class is first used; if neither zone id exists, any member of the class
    /// then throws TypeInitializationException.
    /// </summary>
    private static readonly TimeZoneInfo CestTimeZoneInfo = FindCestTimeZone();

    /// <summary>
    /// Windows names the zone "Central European Standard Time"; Mono on Linux knows only the IANA
    /// name of the same zone.
    /// </summary>
    private static TimeZoneInfo FindCestTimeZone()
    {
        try
        {
            return TimeZoneInfo.FindSystemTimeZoneById("Central European Standard Time");
        }
        catch (TimeZoneNotFoundException)
        {
            return TimeZoneInfo.FindSystemTimeZoneById("Europe/Warsaw");
        }
    }

    public static DateRange GetInterval(this DateTime fromDate, bool fromWeekStart, int numberOfDaysToDisplay, int daysPerWorkWeek)
    {
        var startDay = fromWeekStart ? fromDate.StartOfWeek(DayOfWeek.Monday).Date : fromDate.Date;
        var numberOfWeeks = numberOfDaysToDisplay / 7;

        // Each full week adds its non-work days back in: 14 days with 5 work days gives 2 weeks
        // and ends 14 + 2 × 2 = 18 days after the start.
        var endDay = startDay.AddDays(numberOfDaysToDisplay + (numberOfWeeks * (7 - daysPerWorkWeek)));

        return new DateRange(startDay, endDay);
    }

    public static List<DateTime> GenerateDays(this DateTime startDay, int numberOfDaysToDisplay, IEnumerable<DayOfWeek> weekDaysToSkip)
    {
        var days = new List<DateTime>();

        // A skip list of seven entries would keep the loop below from ending. A count of zero or
        // less returns an empty list.
        if (weekDaysToSkip.Count() == 7)
        {
            throw new CoreException(Resource.AllDaysAreDisabled);
        }

        startDay = startDay.Date;
        while (numberOfDaysToDisplay > 0)
        {
            if (!weekDaysToSkip.Contains(startDay.DayOfWeek))
            {
                days.Add(startDay);
                numberOfDaysToDisplay--;
            }

            startDay = startDay.AddDays(1);
        }

        return days;
    }

    public static DateTime StartOfWeek(this DateTime dt, DayOfWeek startOfWeek)
    {
        var diff = (int)dt.DayOfWeek - (int)startOfWeek;
        if (diff < 0)
        {
            // Wraps into the previous week: Sunday (0) against Monday (1) gives -1, then 6, so
            // Sunday moves back six days.
            diff += 7;
        }

        return dt.AddDays(-1 * diff).Date;
    }

    public static int RemainingDaysOfWeek(this DateTime dt, bool skipWeekend = false)
    {
        var isWeekend = (dt.DayOfWeek == DayOfWeek.Sunday) ^ (dt.DayOfWeek == DayOfWeek.Saturday);
        if (skipWeekend && isWeekend)
        {
            return 0;
        }

        if (skipWeekend)
        {
            // Days left until Friday: Monday gives 4, Friday 0.
            return (5 - (int)dt.DayOfWeek) % 5;
        }

        // Days left until Sunday: Monday gives 6, Saturday 1, Sunday 0.
        return (7 - (int)dt.DayOfWeek) % 7;
    }

    public static int WeekOfYearIso8601(this DateTime date)
    {
        var day = (int)CultureInfo.CurrentCulture.Calendar.GetDayOfWeek(date);
        // Moves the date to the Thursday of its Monday-based week, treating Sunday as 7, so a week
        // spanning two years takes the year holding its Thursday; a Sunday shifts back three days.
        return CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(
            date.AddDays(4 - (day == 0 ? 7 : day)),
            CalendarWeekRule.FirstFourDayWeek,
            DayOfWeek.Monday);
    }

    public static int WeekDifference(this DateTime dt, DateTime startDate)
    {
        // Partial weeks count as whole and earlier dates give 0: 8 days gives 2, 7 gives 1, -3
        // gives 0.
        return Math.Max(0, (int)Math.Ceiling((dt.Date - startDate.Date).Days / 7d));
    }

    public static DateTime EndOfDay(this DateTime date)
    {
        // Gives 23:59 of the same day, not its last second.
        return date.Date.AddDays(1).AddMinutes(-1);
    }

    public static bool IsBeforeToday(this DateTime date)
    {
        return date < DateTime.Now.Date;
    }

    public static bool IsBeforeDefaultDate(this DateTime date)
    {
        return date <= new DateTime(1901, 1, 1, 0, 0, 0);
    }

    public static long GetTodaysCode(long customerCode)
    {
        var unixEpoch = new DateTime(1899, 12, 31, 0, 0, 0, DateTimeKind.Utc);
        // The ceiling counts today as a whole day because 23:59 lies just short of the next day
        // boundary. DateTime subtraction ignores Kind, so local time is counted against the base
        // date as is.
        var now = EndOfDay(DateTime.Now);
        var todaysDate = (long)Math.Ceiling((now - unixEpoch).TotalDays);
        return customerCode * todaysDate;
    }

    public static TimeSpan GetTime(this DateTime dateTime)
    {
        return dateTime.TimeOfDay;
    }

    public static DateTime ToSmallDateTime(this DateTime date)
    {
        var secondDigit = 10000000 * 60;

        // Seconds up to 29 drop to the minute, later ones round up: 10:15:29.500 gives 10:15:00
        // and 10:15:30 gives 10:16:00, while an exact minute stays unchanged.
        if (date.Second <= 29 && date.Millisecond < 999)
        {
            return date.AddTicks(-(date.Ticks % secondDigit));
        }

        var clearedTicks = date.Ticks % secondDigit;
        return (clearedTicks == 0) ? date : date.AddTicks(secondDigit - clearedTicks);
    }

    public static string ToShortTimeString(this DateTime date, string format = "HH:mm")
    {
        return date.ToString(format);
    }

    /// <summary>
    /// Returns current CEST offset.
    /// </summary>
    public static TimeSpan GetOffsetFromCest()
    {
        return CestTimeZoneInfo.GetUtcOffset(DateTimeOffset.UtcNow);
    }

    public static DateTimeOffset ToDateTimeOffsetFromCest(this DateTime dateTime)
    {
        // An Unspecified value is read as a wall time in the zone; the DateTimeOffset constructor
        // throws if a Utc or Local value's Kind disagrees with this offset.
        var offset = CestTimeZoneInfo.GetUtcOffset(dateTime);
        var dateTimeOffset = new DateTimeOffset(dateTime, offset);

        return dateTimeOffset;
    }

    /// <summary>
    /// Truncate the date by a passed timespan.
    /// </summary>
    public static DateTime Truncate(this DateTime dateTime, TimeSpan timeSpan)
    {
        if (timeSpan == TimeSpan.Zero) return dateTime;
        if (dateTime == DateTime.MinValue || dateTime == DateTime.MaxValue) return dateTime; // do not modify "guard" values
        // Truncating 10:15:42 by one minute gives 10:15:00; a zero span returns earlier because
        // the modulo would divide by zero.
        return dateTime.AddTicks(-(dateTime.Ticks % timeSpan.Ticks));
    }

    public static bool IsValidDate(int year, int month, int day)
    {
        // Year and month are checked first because DateTime.DaysInMonth throws on values out of
        // range.
        if (year < DateTime.MinValue.Year || year > DateTime.MaxValue.Year)
        {
            return false;
        }

        if (month < 1 || month > 12)
        {
            return false;
        }

        return day > 0 && day <= DateTime.DaysInMonth(year, month);
    }

    public static bool IsInDateRange(this DateTime dateTime, DateRange dateRange)
    {
        return dateTime.IsBetween(dateRange.From, dateRange.To, true);
    }

    public static DateTime GetNextModSequenceTime(this DateTime currentTime, DateTime initialTime, int durationInMunutes)
    {
        if (currentTime < initialTime)
        {
            return initialTime;
        }

        // Get the minutes which are passed until currentTime
        var totalMinutes = (currentTime - initialTime).TotalMinutes;
        // Seconds are dropped before the modulo: start 08:00, 15-minute steps and now 08:20 give 5
        // minutes into a step and return 08:30. A zero duration throws DivideByZeroException.
        var currentInterval = (int)totalMinutes % durationInMunutes;
        if (currentInterval == 0)
        {
            return currentTime;
        }

        // Calculate the next modulo sequence by adding the missing minutes
        var necessaryMinutes = durationInMunutes - currentInterval;

        return currentTime.AddMinutes(necessaryMinutes);
    }

    public static int CalculateYearsTo(this DateTime from, DateTime to)
    {
        var years = to.Year - from.Year;
        // Takes one year off when the anniversary in the later year is not yet reached.
        if ((to.Month < from.Month) || ((to.Month == from.Month) && (to.Day < from.Day)))
        {
            years--;
        }

        return years;
    }
}
