/*
 * Aggregates fee entries into one unpaid-amount record per customer plus a single totals record,
 * and formats both as a printable DataSet. ProcessDataSet must run first: it groups entries in
 * parallel, keeps customers whose rounded balance is not zero, and fills the _stats list and the
 * Totals that GetPrintoutData and the properties read. It also sets the static
 * CustomerFeeEntry.ToDate, which is shared with every other use of that class.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.Concurrent;
using System.Threading.Tasks;
using System.Data;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Entities
{
    public class UnpaidFeeStatistics
    {
        private List<CustomerFeeStatistics> _stats = new List<CustomerFeeStatistics>();

        public void ProcessDataSet(
            List<CustomerFeeEntry> data, DateTime toDate)
        {
            // The static ToDate is set to the day before toDate. Because it is static, one value
            // applies to all entries, and runs with different dates overwrite each other.
            CustomerFeeEntry.ToDate = toDate.AddDays(-1);
            var stats = new ConcurrentDictionary<int, CustomerFeeStatistics>();

            Parallel.ForEach(data.AsEnumerable(), row =>
                {
                    var entry = row;
                    var customerStat = new CustomerFeeStatistics(entry.CustomerNumber, entry.CustomerName);

                    // When two threads meet the same customer number, GetOrAdd returns the
                    // instance that was stored first, so the freshly built one may be discarded.
                    // All entries of a customer still go to one object, which means AddFee can run
                    // on it from several threads at once.
                    customerStat = stats.GetOrAdd(entry.CustomerNumber, customerStat);

                    customerStat.AddFee(entry);
                }
            );

            // Rounding to two decimals drops customers whose balance is only floating-point
            // residue. For example, 0.004 rounds to 0 and is removed, while 0.01 is kept.
            _stats = stats
                                    .Values
                                    .Where(x => Math.Round(x.UnpaidAmount, 2) != 0)
                                    .OrderBy(o => o.CustomerNumber)
                                    .ToList();

            var newStats = new List<UnpaidSums>();
            // Totals are summed from the filtered list, so removed customers do not contribute,
            // and Totals holds exactly one element.
            newStats.Add(CalculateTotals(_stats));
            Totals = newStats;
        }

        private UnpaidSums CalculateTotals(
            IEnumerable<CustomerFeeStatistics> stats)
        {
            return new UnpaidSums
            {
                Amount = stats.Sum(s => s.UnpaidAmount),
                Period1 = stats.Sum(s => s.Group1Amount),
                Period2 = stats.Sum(s => s.Group2Amount),
                Period3 = stats.Sum(s => s.Group3Amount),
                Period4 = stats.Sum(s => s.Group4Amount),
            };
        }

        public IEnumerable<CustomerFeeStatistics> PresentableStatistics
        {
            get
            {
                return _stats;
            }
        }

        public IEnumerable<UnpaidSums> Totals { get; private set; }

        public class UnpaidSums
        {
            public double Amount { get; set; }
            public double Period1 { get; set; }
            public double Period2 { get; set; }
            public double Period3 { get; set; }
            public double Period4 { get; set; }

            public string Nothing
            {
                get { return ""; }
            }

            /// <summary>
            /// N2 gives two decimals with the current culture's group separator; for example,
            /// 1234.5 becomes "1,234.50" under en-US.
            /// </summary>
            public string AmountString
            {
                get { return Amount.ToString("N2"); }
            }

            public string Period1String
            {
                get { return Period1.ToString("N2"); }
            }

            public string Period2String
            {
                get { return Period2.ToString("N2"); }
            }

            public string Period3String
            {
                get { return Period3.ToString("N2"); }
            }

            public string Period4String
            {
                get { return Period4.ToString("N2"); }
            }
        }


        /// <summary>
        /// Returns a presentable version of the statistics,
        /// ready to be printed. It is a single table DataSet
        /// with one row per customer followed by a row holding
        /// the sums of all items.
        /// </summary>
        /// <param name="headerText">The header of the group column.</param>
        public DataSet GetPrintoutData(string headerText)
        {
            var printoutData = new DataSet();
            var table = new DataTable("Table");

            printoutData.Tables.Add(table);

            table.Columns.Add("CustomerNo", typeof(string));
            table.Columns.Add("DisplayedName", typeof(string));
            table.Columns.Add("Amount", typeof(string));
            table.Columns.Add("Period1", typeof(string));
            table.Columns.Add("Period2", typeof(string));
            table.Columns.Add("Period3", typeof(string));
            table.Columns.Add("Period4", typeof(string));

            foreach (var item in _stats)
            {
                var row = table.NewRow();

                AddCustomerStat(row, item);

                table.Rows.Add(row);
            }

            // The summary row goes last. Totals.First() throws if ProcessDataSet has not run,
            // because Totals is then null.
            var row2 = table.NewRow();

            AddSummationData(row2, Totals.First(), headerText);

            table.Rows.Add(row2);

            return printoutData;
        }

        private void AddSummationData(DataRow sumsRow, 
            UnpaidFeeStatistics.UnpaidSums unpaidSums, string headerText)
        {
            // The header text fills the customer number column and DisplayedName stays empty, so
            // the totals row reads as a labelled line under the customer rows.
            sumsRow["CustomerNo"] = headerText;
            sumsRow["Amount"] = unpaidSums.Amount.ToString("N2");
            sumsRow["Period1"] = unpaidSums.Period1.ToString("N2");
            sumsRow["Period2"] = unpaidSums.Period2.ToString("N2");
            sumsRow["Period3"] = unpaidSums.Period3.ToString("N2");
            sumsRow["Period4"] = unpaidSums.Period4.ToString("N2");
        }

        private void AddCustomerStat(DataRow row, CustomerFeeStatistics item)
        {
            // All columns are strings, so the DataRow converts the customer number to text on
            // assignment.
            row["CustomerNo"] = item.CustomerNumber;
            row["DisplayedName"] = item.Name;
            row["Amount"] = item.UnpaidAmount.ToString("N2");
            row["Period1"] = item.Group1Amount.ToString("N2");
            row["Period2"] = item.Group2Amount.ToString("N2");
            row["Period3"] = item.Group3Amount.ToString("N2");
            row["Period4"] = item.Group4Amount.ToString("N2");
        }
    }
}
