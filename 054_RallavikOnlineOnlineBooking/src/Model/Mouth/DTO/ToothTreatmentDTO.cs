/*
 * Carries one tooth treatment line: who performed it and at which clinic, what was done, its
 * insurance, price and share codes, and its amounts.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Mouth.DTO
{
    [DataContract]
    public class ToothTreatmentDTO
    {
        [DataMember]
        public int ClinicId { get; set; }

        [DataMember]
        public int ClinicianId { get; set; }

        [DataMember]
        public string ClinicianName { get; set; }

        [DataMember]
        public DateTime RegisteredDate { get; set; }

        /// <summary>
        /// TreatmentDate may be null, while RegisteredDate always holds a value.
        /// </summary>
        [DataMember]
        public DateTime? TreatmentDate { get; set; }

        [DataMember]
        public string Text { get; set; }

        [DataMember]
        public string SurfaceDescription { get; set; }

        [DataMember]
        public string InsuranceCode { get; set; }

        [DataMember]
        public string PriceType { get; set; }

        [DataMember]
        public string ShareType { get; set; }

        /// <summary>
        /// These amounts are nullable, which keeps a missing value apart from zero.
        /// </summary>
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
    }
}
