/*
 * Supplies Syncfusion grid summaries for lists of CountyJournalRow. The grid gets an action from
 * CalculateAggregateFunc and calls it with the rows being summarised. The summary property named
 * in the descriptor is then filled with the sum of the matching Checked amount, so only rows whose
 * Invoice flag is true add to it.
 */
using Syncfusion.Windows.Data;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Collections;

namespace Rallavik.UI.Wpf.Windows
{
    public static class LinqExtensions
    {
        /// <summary>
        /// Counting first returns 0 for an empty sequence without calling Sum; Count enumerates the
        /// sequence once before Sum enumerates it again.
        /// </summary>
        public static double CheckedSum<T>(this IEnumerable<T> values, Func<T, double> selector)
        {
            if (values.Count() > 0)
                return values.Sum<T>(selector);
            else
                return 0;
        }
    }

    public class CustomAggregate : ISummaryAggregate
    {        
        public CustomAggregate()
        {
        }

        public double CheckedSumTotalInvoice
        {
            get;
            set;
        }

        public double CheckedSumCountyInvoice
        {
            get;
            set;
        }

        public double CheckedSumPatientInvoice
        {
            get;
            set;
        }

        public Action<IEnumerable, string, PropertyDescriptor> CalculateAggregateFunc()
        {
            Action<IEnumerable, string, PropertyDescriptor> func = (items, property, pd) =>
            {
                var customSource = items as IEnumerable<CountyJournalRow>;
                // The descriptor name picks the one sum recomputed on this call; any other name
                // leaves all three untouched.
                if (pd.Name == "CheckedSumTotalInvoice")
                {
                    this.CheckedSumTotalInvoice = customSource.CheckedSum(q => q.CheckedTotalInvoice);                   
                }
                else if (pd.Name == "CheckedSumCountyInvoice")
                {
                    this.CheckedSumCountyInvoice = customSource.CheckedSum(q => q.CheckedCountyInvoice);                    
                }
                else if (pd.Name == "CheckedSumPatientInvoice")
                {
                    this.CheckedSumPatientInvoice = customSource.CheckedSum(q => q.CheckedPatientInvoice);
                }
            };

            return func;
        }
    }
}
