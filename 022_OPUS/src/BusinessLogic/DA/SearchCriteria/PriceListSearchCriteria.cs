/*
 * Holds the inputs for a price list search, along with two read-only flags computed from them.
 */
using OPUS.Main;
using System;

namespace OPUS.BusinessLogic.DA.SearchCriteria
{
    public class PriceListSearchCriteria
    {
        public  Int16 JournalButtonCode { get; set; }
        public Int32 InsuranceSystem { get; set; }
        public Guid? PriceListId { get; set; }
        public Guid? TreatementListId { get; set; }
        public Guid? InsuranceListId { get; set; }
        public Guid? TreatmentId { get; set; }
        public DateTime TreatmentDate { get; set; }
        public OpusCountry DatabaseCountry { get; set; }
        public Boolean IsInternalApplication { get; set; }
        public Int16 SelectedSurfaceCount { get; set; }

        #region Calculated Properties
            public bool SearchInsuranceConnected
            {
                get
                {
                    // The range is inclusive at 24000 and exclusive at 29999, with 29391 excluded:
                    // 24000 gives true, while 29999 and 29391 give false.
                    return (JournalButtonCode >= 24000 && JournalButtonCode < 29999 && JournalButtonCode != 29391);
                }
            }

            public bool FilterOnTreatmentList
            {
                get
                {
                    // True whenever a treatment list id is set, whatever its value.
                    return (TreatementListId.HasValue);
                }
            }
        #endregion

    }
}
