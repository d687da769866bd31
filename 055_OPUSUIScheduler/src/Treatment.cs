/*
 * Holds one treatment line of a booking: its link ID, identifier, display and printout text,
 * price, main flag and item code group. Text, PrintoutText and TreatmentGUID are fixed by the
 * constructor and read-only afterwards, while the other values stay settable.
 */
namespace OPUS.UI.Scheduler
{
    public class Treatment
    {
        private string _treatmentGUID, _text, _printoutText;

        /// <summary>
        /// The booking treatment record, both price list identifiers, the old and dental record IDs
        /// and the price rate are not set here, so they stay null until assigned.
        /// </summary>
        public Treatment(int lnkBookingTreatmentID, string treatmentGUID, string text, string printoutText, decimal price, bool isMain, int itemCodeGroup_ID)
        {
            this._treatmentGUID = treatmentGUID;
            this._text = text;
            this._printoutText = printoutText;
            this.Price = price;
            this.lnkBookingTreatmentID = lnkBookingTreatmentID;
            this.IsMain = isMain;
            ItemCodeGroup_ID = itemCodeGroup_ID;
        }

        public int ItemCodeGroup_ID { get; set; }

        public OPUS.Data.Main.DataBookingTreatmentRecord DataBookingTreatmentItem { get; set; }

        public string InsurancePriceList_GUID { get; set; }

        public string PriceList_GUID { get; set; }

        public int? OldRecord_ID { get; set; }

        public int? DentalRecord_ID { get; set; }

        public OPUS.Main.ePriceRate? PriceRateType { get; set; }

        public bool IsMain { get; set; }

        /// <summary>
        /// Acts as the lookup key for Treatments.IndexOf(int).
        /// </summary>
        public int lnkBookingTreatmentID { get; set; }

        public decimal Price { get; set; }

        public string Text
        {
            get
            {
                return _text;
            }
        }
        public string PrintoutText
        {
            get
            {
                return _printoutText;
            }
        }
        public string TreatmentGUID
        {
            get
            {
                return _treatmentGUID;
            }
        }
    }
}
