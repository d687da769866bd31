/*
 * Accumulates a customer's unpaid fee totals, overall and per age group, by passing each
 * CustomerFeeEntry through AddFee. The group of each entry depends on the static
 * CustomerFeeEntry.ToDate at the moment of the call, so that date must not change while one set of
 * statistics is being built.
 */
using OPUS.BusinessLogic.Enums;


namespace OPUS.BusinessLogic
{
    public class CustomerFeeStatistics
    {
        public CustomerFeeStatistics(int customerNumber, string name)
        {
            Name = name;
            CustomerNumber = customerNumber;
        }

        public string Name { get; private set; }

        public int CustomerNumber { get; private set; }

        public double UnpaidAmount { get; private set; }
            
        /// <summary>
        /// Group1 to Group4 match ZeroToThirty, ThirtyOneToSixty, SixtyOneToNinety and Older, in
        /// that order.
        /// </summary>
        public double Group1Amount { get; private set; }
            
        public double Group2Amount { get; private set; }
            
        public double Group3Amount { get; private set; }

        public double Group4Amount { get; private set; }

        public void AddFee(CustomerFeeEntry entry)
        {
            // Serializes concurrent AddFee calls on the same instance so the read-modify-write
            // steps on the totals do not interleave.
            lock (this)
            {
                // Each entry adds Amount minus PaidAmount, so an overpaid entry lowers both the
                // overall total and its group total.
                UnpaidAmount += entry.UnpaidAmount;
                switch (entry.Group)
                {
                    case FeeGrouping.ZeroToThirty:
                        Group1Amount += entry.UnpaidAmount;
                        break;
                    case FeeGrouping.ThirtyOneToSixty:
                        Group2Amount += entry.UnpaidAmount;
                        break;
                    case FeeGrouping.SixtyOneToNinety:
                        Group3Amount += entry.UnpaidAmount;
                        break;
                    case FeeGrouping.Older:
                        Group4Amount += entry.UnpaidAmount;
                        break;
                    default:
                        break;
                }
            }
        }
    }
}
