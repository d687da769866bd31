using System;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    /// <summary>
    /// Represents a record in Journal. 
    /// </summary>
    public class JournalEntry : IEntity<int>
    {
        /// <summary>
        /// Id for the record.
        /// </summary>
        public int Id { get; set; }

        /// <summary>
        /// Id for the user (if any) that created the record.
        /// </summary>
        public int? UserId { get; set; }

        /// <summary>
        /// Pk of the EmployeeLicense table, id for employee i.e. dentist.
        /// </summary>
        public int EmployeeLicenseId { get; set; }

        /// <summary>
        /// Refers to SSN id for employee,.i.e. dentist.
        /// </summary>
        public int EmployeeId { get; set; }

        /// <summary>
        /// This is the number in front display in front of name on patientsite.
        /// </summary>
        public int EmployeeNumber { get; set; }

        /// <summary>
        /// Name of employees bussiness 
        /// </summary>
        public string BusinessName { get; set; }

        /// <summary>
        /// Id of employees Business license.
        /// </summary>
        public int BusinessLicenseId { get; set; }

        /// <summary>
        /// Id of Employees business .
        /// </summary>
        public int BusinessId { get; set; }

        /// <summary>
        /// Refers to id of other payment agencies id.
        /// </summary>
        public int? OtherPayerId { get; set; }

        /// <summary>
        /// Refers to customer id. SSN number refers to this.
        /// </summary>
        public int? CustomerId { get; set; }

        /// <summary>
        /// Refers to pricelist id.
        /// </summary>
        public Guid? PriceListId { get; set; }

        /// <summary>
        /// Refers to Insurance id.
        /// </summary>
        public Guid? InsuranceListId { get; set; }

        /// <summary>
        /// Id refering to relationship between Pricelists & Insurlancelists.
        /// </summary>
        public Guid? PriceId { get; set; }

        /// <summary>
        /// Id of invoice where this record was invoiced .
        /// </summary>
        public int? InvoiceId { get; set; }

        /// <summary>
        /// Id of the Payment created byy this record;
        /// </summary>
        public int? PaymentId { get; set; }

        /// <summary>
        /// Internal id used in NORWAY.
        /// </summary>
        public int? KretsID { get; set; }

        /// <summary>
        /// Minutes and not used in Norway.
        /// </summary>
        public Int16? InvoicedMinutes { get; set; }

        /// <summary>
        /// Price/priority code
        /// </summary>
        public string RateGroup { get; set; }

        /// <summary>
        /// Record type/valid task description.
        /// </summary>
        public Int16 RecordEntryType { get; set; }

        /// <summary>
        /// Record sub type1.
        /// </summary>
        public Int16? RecordEntrySubtype1 { get; set; }

        /// <summary>
        ///  Record sub type2.
        /// </summary>
        public Int16? RecordEntrySubtype2 { get; set; }

        /// <summary>
        /// Prevelantly used in Sweden/Norway , not NL
        /// </summary>
        public string PriceListRateCode { get; set; }

        /// <summary>
        /// TNN Code in NL.
        /// </summary>
        public string ProductCode { get; set; }

        /// <summary>
        /// Price code itself.
        /// </summary>
        public string PriceCode { get; set; }

        /// <summary>
        /// Description/event text of record.
        /// </summary>
        public string Text { get; set; }

        /// <summary>
        /// Tooth number .As per NL notation.
        /// </summary>
        public Int16? ToothNumber { get; set; }

        /// <summary>
        /// Date which the entry was treated/ when did this record occur.
        /// </summary>
        public DateTime? TreatmentDate { get; set; }

        /// <summary>
        /// Flags to identify surfaces.
        /// </summary>
        public bool FL1 { get; set; }

        /// <summary>
        /// The flags have no fixed surface of their own. ToothSurfaceAdapter picks the letter from
        /// the tooth number. FL2 reads as D on teeth 11-18 and 41-48 (and 51-58, 81-88), but as M
        /// on 21-28 and 31-38 (and 61-68, 71-78).
        /// </summary>
        public bool FL2 { get; set; }

        public bool FL3 { get; set; }

        /// <summary>
        /// FL4 mirrors FL2: it is M wherever FL2 is D, and D wherever FL2 is M.
        /// </summary>
        public bool FL4 { get; set; }

        /// <summary>
        /// FL5 reads as P on upper teeth (1x, 2x, 5x, 6x) and as B on lower teeth. FL1 is the other
        /// way round: B on upper teeth and L on lower teeth.
        /// </summary>
        public bool FL5 { get; set; }

        /// <summary>
        /// Different surface emuneration from TNN.
        /// </summary>
        public SurfaceTypes? SurfaceCode { get; set; }

        /// <summary>
        /// This will be the date when doctor created the entry.
        /// </summary>
        public DateTime CreatedDate { get; set; }

        /// <summary>
        /// If is invoiced or not.
        /// </summary>
        public bool Invoiced { get; set; }

        /// <summary>
        /// sp status desription, people view signed/draft etc.
        /// </summary>
        public string StatusDescription { get; set; }

        /// <summary>
        /// Amount of record
        /// </summary>
        public decimal? Amount { get; set; }

        /// <summary>
        /// Insurance Amount if any.
        /// </summary>
        public decimal? SocialInsuranceAmount { get; set; }

        /// <summary>
        /// Internal.
        /// </summary>
        public decimal? RefHon { get; set; }

        /// <summary>
        /// Internal.
        /// </summary>
        public decimal? AHon { get; set; }

        /// <summary>
        /// Internal.
        /// </summary>
        public Int16? RefTB { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public int? ReferencedId { get; set; }

        /// <summary>
        /// On text view if this record is hidden or not.
        /// </summary>
        public bool IsHidden { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public string PaymentDivision { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public DateTime? SignedDate { get; set; }

        /// <summary>
        /// Reference to SignerEmployeeLicenseId(as above) 
        /// </summary>
        public int? SignerEmployeeLicenseId { get; set; }

        /// <summary>
        /// Internal.
        /// </summary>
        public decimal? VatRate { get; set; }

        /// <summary>
        /// Techician Amount for this record.
        /// </summary>
        public decimal? TechnicanAmount { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public decimal? SocialInsuranceAmount2 { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public int? SettlementId { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public decimal? SocialInsuranceAmount1 { get; set; }

        /// <summary>
        /// Share Description internal used
        /// </summary>
        public string ShareTypeDescription { get; set; }

        /// <summary>
        /// Internal.
        /// </summary>
        public string DiagnosisCode { get; set; }

        /// <summary>
        /// Internal
        /// </summary>
        public string AlternateTreatmentCode { get; set; }
    }
}
