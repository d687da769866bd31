/*
 * Builds one serialisable printout row from a journal entry. The constructor copies and reshapes
 * entry fields, asks the group strategy factory for a record group label, joins the price-list,
 * diagnosis and alternate-treatment codes into one insurance code string, and renders tooth
 * surfaces through ToothSurfaceAdapter. Serialisation covers only the DataMember properties;
 * DisplayedDate is worked out again on each read and is left out of the contract.
 */
using System;
using System.Runtime.Serialization;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    /// <summary>
    /// This class represents a row of journal records when fetcing a record..
    /// This is a render class i.e. this 'll be serialized.
    /// So serialized named will be "JournalPrintoutRow"
    /// </summary>
    [DataContract]
    public class JournalPrintoutRow
    {
        public JournalPrintoutRow(JournalEntry record)
        {
            ClinicId = record.BusinessId;
            ClinicianId = record.EmployeeId;
            // The employee number is zero-padded to four digits and put before the business name,
            // so 7 and "North" give "0007-North". Numbers above 9999 keep all their digits.
            ClinicianName = $"{record.EmployeeNumber.ToString("D4")}-{record.BusinessName}";
            Text = record.Text;
            CreatedDate = record.CreatedDate;
            TreatmentDate = record.TreatmentDate;
            // Each row creates a factory with the default empty culture, so culture-dependent
            // strategies return their non-Norwegian label. The strategies themselves come from the
            // factory's shared cache. For code 24600 the status decides between "DAGANT" and "TP".
            RecordGroup = new Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup.JournalGroupStrategyFactory().Execute(record);
            Tooth = record.ToothNumber;
            TechnicianAmount = record.TechnicanAmount;
            Amount = record.Amount;
            Status = record.StatusDescription;
            ShareType = record.PaymentDivision;
            ProductCode = record.ProductCode;
            DebitedTime = record.InvoicedMinutes;
            // A row counts as signed when a signer license id is present; SignedDate is not
            // consulted.
            IsSigned = record.SignerEmployeeLicenseId != null;
            PriceType = record.RateGroup;
            CalculatedReferencePrice = record.SocialInsuranceAmount2;
            ReferencePrice = record.SocialInsuranceAmount;
            InsuranceCode = FormatInsuranceCode(record);

            // Surface stays null unless the entry has both a tooth number and a surface code. The
            // five flags alone never produce a description.
            if (record.ToothNumber != null && record.SurfaceCode.HasValue)
            {
                Surface = ToothSurfaceAdapter.GetSurfaceDescription(
                    toothNumber       : record.ToothNumber.Value,
                    F1                : record.FL1, 
                    F2                : record.FL2,
                    F3                : record.FL3, 
                    F4                : record.FL4, 
                    F5                : record.FL5,
                    newSurfaceIndex   : (int)record.SurfaceCode.Value,
                    recordTypeCode    : record.RecordEntryType);
            }

            PaymentId         = record.PaymentId;
            InvoiceId         = record.InvoiceId;
            RecordEntryType   = record.RecordEntryType;
            RecordEntrySubtype1 = record.RecordEntrySubtype1;
            RecordEntrySubtype2 = record.RecordEntrySubtype2;
            Id = record.Id;
            ProductCode = record.ProductCode;
        }

        /// <summary>
        /// Use in text view.
        /// </summary>
        /// <param name="record"></param>
        /// <returns></returns>
        private string FormatInsuranceCode(JournalEntry record)
        {
            // The pieces are appended in a fixed order, and each later one gets a " / " prefix.
            // "A1" and "D2" with an empty alternate code give "A1 / D2". An empty rate code with
            // diagnosis "D2" gives " / D2", and when all three are empty the result is an empty
            // string.
            StringBuilder builder = new StringBuilder(20);

            if (!string.IsNullOrEmpty(record.PriceListRateCode))
            {
                builder.Append(record.PriceListRateCode);
            }
            if (!string.IsNullOrEmpty(record.DiagnosisCode))
            {
                builder.Append(" / " + record.DiagnosisCode);
            }
            if (!string.IsNullOrEmpty(record.AlternateTreatmentCode))
            {
                builder.Append(" / " + record.AlternateTreatmentCode);
            }
            return builder.ToString();
        }

        /// <summary>
        /// Use in text view.
        /// </summary>
        [DataMember]
        public string RecordGroup { get; set; }

        /// <summary>
        /// use in text view
        /// </summary>
        [DataMember]
        public string Status { get; set; }

        [DataMember]
        public int ClinicId { get; set; }

        [DataMember]
        public int ClinicianId { get; set; }

        [DataMember]
        public string ClinicianName { get; set; }

        [DataMember]
        public DateTime CreatedDate { get; set; }

        [DataMember]
        public DateTime? TreatmentDate { get; set; }

        /// <summary>
        /// use in text view
        /// </summary>
        public string DisplayedDate
        {
            // Worked out from the two date properties on every read. It has no DataMember
            // attribute, so DataContract serialisation omits it.
            get {  return FormatDisplayedDate(CreatedDate, TreatmentDate); }
        }

        private string FormatDisplayedDate(DateTime CreatedDate, DateTime? TreatedDate)
        {
            if (TreatedDate.HasValue)
            {
                // The created date is fixed as yyyy-MM-dd. The treatment date uses the current
                // culture's default DateTime format, time included. The labelled parts are split
                // by CRLF.
                return string.Format("(reg)\r\n{0}\r\n(beh)\r\n{1}", CreatedDate.ToString("yyyy-MM-dd"), TreatedDate.Value);
            }
            else
            {
                return CreatedDate.ToString("yyyy-MM-dd");
            }
        }

        [DataMember]
        public string Text { get; set; }

        [DataMember]
        public string Surface { get; set; }

        [DataMember]
        public int? Tooth { get; set; }

        [DataMember]
        public string InsuranceCode { get; set; }

        [DataMember]
        public string PriceType { get; set; }

        /// <summary>
        /// Widened from the entry's Int16 invoiced minutes; it is null when the entry has no
        /// minutes.
        /// </summary>
        [DataMember]
        public int? DebitedTime { get; set; }

        [DataMember]
        public string ShareType { get; set; }

        [DataMember]
        public decimal? TechnicianAmount { get; set; }

        [DataMember]
        public decimal? Amount { get; set; }

        [DataMember]
        public bool IsSigned { get; set; }

        [DataMember]
        public decimal? CalculatedReferencePrice { get; set; }

        [DataMember]
        public decimal? ReferencePrice { get; set; }
        
        /// <summary>
        /// DataContract serialisation writes members without an Order first, in alphabetical order,
        /// and then these members by ascending Order. That fixes the element sequence consumers
        /// receive.
        /// </summary>
        [DataMember(Order = 1)]
        public int Id { get ; set; }

        [DataMember(Order=2)]
        public int? InvoiceId { get; set; }
        [DataMember(Order=3)]
        public int? PaymentId { get; set; }
        [DataMember(Order=4)]
        public Int16? RecordEntryType { get; set; }
        [DataMember(Order=5)]
        public Int16? RecordEntrySubtype1 { get; set; }
        [DataMember(Order=6)]
        public Int16? RecordEntrySubtype2 { get; set; }
        [DataMember(Order=7)]
        public string ProductCode { get; set; }
        /// <summary>
        /// The constructor does not fill this property or BusinessLicenseID, so they stay null and
        /// 0 unless a caller assigns them.
        /// </summary>
        [DataMember(Order = 8)]
        public string ShareTypeDescription { get; set; }

        [DataMember(Order = 9)]
        public int BusinessLicenseID { get; set; }
    }
}
