/*
 * Builds and caches a static list of holiday dates for the current year and ten years on either
 * side. The list mixes fixed calendar dates with dates derived from Easter Sunday. It is filled
 * lazily: the first read of ArrayHolidayList creates it and calls IniHolidays, which loops over
 * the years and asks EasterDay for each year's moveable feasts. The other date helpers each return
 * the first given weekday on or after a fixed start date.
 */
using System;
using System.Collections;

namespace OPUS.Data.Scheduler
{
    public class Holidays
    {
        #region Members

        /// <summary>
        /// Shared by every caller and stays null until the property or IniHolidays first runs; it
        /// holds boxed DateTime values at midnight in a non-generic list.
        /// </summary>
        public static ArrayList _arrayHolidays;

        #endregion

        #region Properties

        public static ArrayList ArrayHolidayList
        {
            get
            {
                // Lazy fill fixes the year window to the clock at first access, so a process that
                // runs past a year end keeps the old window.
                if (_arrayHolidays == null)
                {
                    _arrayHolidays = new ArrayList();
                    IniHolidays();
                }

                return _arrayHolidays;
            }
        }

        #endregion

        /// <summary>
        /// Computes Gregorian Easter Sunday with integer arithmetic only, and every division must
        /// truncate. Example for 2024: d1=4, d2=5 and h=0, so m=123/31=3 and n=123%31+1=31, giving
        /// March 31.
        /// </summary>
        public static DateTime EasterDay(int YearToCheck)
        {
            int y = YearToCheck;

            int nalut = (y%19);
            int oldöld_r1 = (y/100);
            int nalut_r = (y%100);
            int mod_a = (oldöld_r1/4);
            int Y = (oldöld_r1%4);
            int c = ((oldöld_r1 + 8)/25);
            int d = ((oldöld_r1 - c + 1)/3);
            int d1 = ((19*nalut + oldöld_r1 - mod_a - d + 15)%30);
            int mod_a1 = (nalut_r/4);
            int mod_Y = (nalut_r%4);
            int d2 = ((32 + 2*Y + 2*mod_a1 - d1 - mod_Y)%7);
            int h = ((nalut + 11*d1 + 22*d2)/451);
            // m comes out as the month, March or April, and n as the day of that month.
            int m = ((d1 + d2 - 7*h + 114)/31);
            int n = (((d1 + d2 - 7*h + 114)%31) + 1);

            return new DateTime(YearToCheck, m, n);
        }

        /// <summary>
        /// Steps forward one day at a time from June 20, so the result is the Saturday between June
        /// 20 and 26.
        /// </summary>
        public static DateTime Midsummer(int YearToCheck)
        {
            DateTime Midsummer = new DateTime(YearToCheck, 6, 20);

            while (Midsummer.DayOfWeek != DayOfWeek.Saturday) Midsummer = Midsummer.AddDays(1);
            return Midsummer;
        }

        /// <summary>
        /// Result falls between November 1 and 7.
        /// </summary>
        private static DateTime AllSaintsDay(int yearToCheck)
        {
            DateTime day = new DateTime(yearToCheck, 11, 1);

            // Find the first Saturday on or after November 1
            while (day.DayOfWeek != DayOfWeek.Saturday)
            {
                day = day.AddDays(1);
            }

            return day;
        }

        /// <summary>
        /// Result is the Thursday between April 19 and 25.
        /// </summary>
        public static DateTime SumardagurinnFyrsti(int YearToCheck)
        {
            DateTime SumardagurinnFyrsti = new DateTime(YearToCheck, 4, 19);

            while (SumardagurinnFyrsti.DayOfWeek != DayOfWeek.Thursday) SumardagurinnFyrsti = SumardagurinnFyrsti.AddDays(1);
            return SumardagurinnFyrsti;
        }

        /// <summary>
        /// Result is the first Monday of August, between August 1 and 7.
        /// </summary>
        public static DateTime FrídagurVerslunarmanna(int YearToCheck)
        {
            DateTime FrídagurVerslunarmanna = new DateTime(YearToCheck, 8, 1);

            while (FrídagurVerslunarmanna.DayOfWeek != DayOfWeek.Monday) FrídagurVerslunarmanna = FrídagurVerslunarmanna.AddDays(1);
            return FrídagurVerslunarmanna;
        }

        public static void IniHolidays()
        {
            if (_arrayHolidays == null) _arrayHolidays = new ArrayList();

            // Covers 21 years inclusive and appends ten dates per year, 210 entries in all. Since
            // entries are only appended, a second direct call adds every date again.
            for (int n = DateTime.Now.Year - 10; n <= DateTime.Now.Year + 10; n++)
            {
                _arrayHolidays.Add(new DateTime(n, 1, 1)); // New Year
                _arrayHolidays.Add(new DateTime(n, 5, 1)); // Labour Day
                _arrayHolidays.Add(new DateTime(n, 5, 17)); // Constitution Day
                _arrayHolidays.Add(new DateTime(n, 12, 25)); // Christmas Day
                _arrayHolidays.Add(new DateTime(n, 12, 26)); // Boxing Day

                //Easter
                DateTime r = EasterDay(n);

                // For 2024, with Easter on March 31, these offsets give March 28, March 29, April
                // 1, May 9 and May 20.
                _arrayHolidays.Add(r.AddDays(-3)); // Thursday before Easter
                _arrayHolidays.Add(r.AddDays(-2)); // Good Friday
                _arrayHolidays.Add(r.AddDays(1)); // Monday after Easter Sunday
                _arrayHolidays.Add(r.AddDays(39)); // Ascension Day
                _arrayHolidays.Add(r.AddDays(50)); // Whit Monday
            }
        }
    }
}
