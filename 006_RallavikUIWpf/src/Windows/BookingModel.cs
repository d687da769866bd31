/*
 * Plain data classes for a booking: a name, total length in minutes, category, description and a
 * list of timed periods, each tagged with a small Pride code. PrideString turns the period list
 * into one character per Intervall-minute slot, so Intervall has to be set before it is read.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Rallavik.UI.Wpf.Windows
{
    public class BookingModel
    {
        public BookingModel()
        {
        }

        public BookingModel(string name, int duration, BookingCategory category, List<SimplePeriod> periodList, string description)
        {
            this.Name = name;
            this.Duration = duration;
            this.Category = category;
            this.PeriodList = periodList;
            this.Description = description;
        }

        /// <summary>
        /// Builds one char per slot, with Duration / Intervall slots (integer division), so
        /// Intervall must be positive and PeriodList non-null. For example, Duration 60 and
        /// Intervall 15 give 4 slots, and a period starting at 00:30 lasting 30 minutes with Pride
        /// 3 fills slots 2 and 3 with '+'.
        /// </summary>
        public String PrideString
        {
            get
            {
                char[] result = new char[this.Duration / this.Intervall];
                if (PeriodList.Count > 0)
                {
                    foreach (SimplePeriod p in this.PeriodList)
                    {
                        char pridechar;
                        // Codes 1 to 5 map to distinct symbols, and any other code falls back to
                        // '/' like code 1.
                        switch (p.Pride)
                        {
                            case 1:
                                pridechar = '/';
                                break;
                            case 2:
                                pridechar = '.';
                                break;
                            case 3:
                                pridechar = '+';
                                break;
                            case 4:
                                pridechar = '*';
                                break;
                            case 5:
                                pridechar = '?';
                                break;
                            default:
                                pridechar = '/';
                                break;
                        }
                        // Where periods overlap, later ones overwrite earlier ones. Slots no
                        // period covers stay '\0', and a period reaching past Duration throws
                        // IndexOutOfRangeException.
                        for (int i = 0; i < p.Duration / this.Intervall; i++)
                        {
                            result[(int)p.Start.TotalMinutes / this.Intervall + i] = pridechar;
                        }
                    }
                }
                else
                {
                    // With no periods, every slot shows '/'.
                    for (int i = 0; i < result.Length; i++)
                    {
                        result[i] = '/';
                    }
                }
                return new string(result);
            }
        }

        public String Name { get; set; }

        public int Duration { get; set; }

        public BookingCategory Category { get; set; }

        public List<SimplePeriod> PeriodList { get; set; }

        /// <summary>
        /// Slot length in minutes, which neither constructor sets.
        /// </summary>
        public int Intervall { get; set; }

        public String Description { get; set; }
    }

    public class SimplePeriod
    {
        public SimplePeriod()
        {
        }

        public SimplePeriod(TimeSpan start, TimeSpan end, int duration, short pride)
        {
            this.Start = start;
            this.End = end;
            this.Duration = duration;
            this.Pride = pride;
        }

        public TimeSpan Start { get; set; }

        /// <summary>
        /// PrideString ignores this and uses Start plus Duration.
        /// </summary>
        public TimeSpan End { get; set; }

        public int Duration { get; set; }

        public short Pride { get; set; }
    }

    public class BookingCategory
    {
        public BookingCategory()
        {
        }

        public BookingCategory(Guid guid, String name)
        {
            this.GUID = guid;
            this.Name = name;
        }

        public Guid GUID { get; set; }

        public String Name { get; set; }
    }
}
