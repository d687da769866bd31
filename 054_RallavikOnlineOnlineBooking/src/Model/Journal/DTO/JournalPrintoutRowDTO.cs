/*
 * Flat data holder for one printout row. It mixes record text and status, clinician details,
 * dates, tooth and surface, and pricing and amount fields; nullable members are values a row may
 * lack.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.Journal.DTO
{
    public class JournalPrintoutRowDTO
    {
        public string RecordGroup { get; set; }

        public string Status { get; set; }

        /// <summary>
        /// An int here but a string in JournalFreeTextDTO, so values need converting to pass
        /// between the two.
        /// </summary>
        public int ClinicId { get; set; }

        public int ClinicianId { get; set; }

        public string ClinicianName { get; set; }

        public DateTime CreatedDate { get; set; }

        public DateTime? TreatmentDate { get; set; }

        public string DisplayedDate { get; set; }

        public string Text { get; set; }

        public string Surface { get; set; }

        public int? Tooth { get; set; }

        public string InsuranceCode { get; set; }

        public string PriceType { get; set; }

        public int? DebitedTime { get; set; }

        public string ShareType { get; set; }

        public decimal? TechnicianAmount { get; set; }

        public decimal? Amount { get; set; }

        public bool IsSigned { get; set; }

        public decimal? CalculatedReferencePrice { get; set; }

        public decimal? ReferencePrice { get; set; }
    }
}
