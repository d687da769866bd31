/*
 * Loads one customer fee from a database row and sorts its unpaid balance into an age group. The
 * age is the number of days from registration to the shared static cut-off date ToDate, so ToDate
 * must be set before UnpaidDays or Group is read.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic
{
    public class CustomerFeeEntry
    {
        /// <summary>
        /// Every entry shares this value, and UnpaidDays drops its time part through .Date.
        /// </summary>
        public static DateTime ToDate;

        public void ParseDataRow(System.Data.DataRow row)
        {
            // Field<T> throws if a value-typed column holds DBNull, so Amount, CustomerNumber,
            // PaidAmount and RegisteredDate must be non-null, while a null CustomerName is simply
            // kept.
            Amount = row.Field<Double>("Amount");
            CustomerNumber = row.Field<Int32>("CustomerNumber");
            PaidAmount = row.Field<Double>("PaidAmount");
            RegisteredDate = row.Field<DateTime>("RegisteredDate");
            CustomerName = row.Field<String>("CustomerName");
        }

        public Double Amount { get; set; }
        public Double PaidAmount { get; set; }
        public Double UnpaidAmount { get { return Amount - PaidAmount; } }
        public Int32 CustomerNumber { get; set; }
        public DateTime RegisteredDate { get; set; }
        public String CustomerName { get; set; }

        public Double UnpaidDays
        {
            get
            {
                // The registration time is kept, so a fee registered at noon 30 days before ToDate
                // gives 29.5. A registration after ToDate gives a negative value.
                return ToDate.Date.Subtract(RegisteredDate).TotalDays;
            }
        }

        public FeeGrouping Group
        {
            get
            {
                Double unpaidDays = UnpaidDays;
                // Bounds are inclusive and fractional: 30 falls in ZeroToThirty, 30.5 in
                // ThirtyOneToSixty and 91 in Older, and negative days land in ZeroToThirty.
                if (unpaidDays <= 30) return FeeGrouping.ZeroToThirty;
                else if (unpaidDays <= 60) return FeeGrouping.ThirtyOneToSixty;
                else if (unpaidDays <= 90) return FeeGrouping.SixtyOneToNinety;
                return FeeGrouping.Older;
            }
        }
    }
}
