/*
 * Models a cost estimate with its notes, printout texts, insurance start values and totals, and
 * the line items it holds. Each CostEstimateItem points back to its estimate by CostEstimateId and
 * carries tooth, surface, price code, duration and an amount split into insurance and patient
 * share. No code here computes anything, so every total is stored exactly as given.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{

    [DataContract()]
    public class CostEstimate : IEntity<int>
    {
        public CostEstimate()
        {
            // Gives each new estimate an empty item list so that items can be added at once.
            // DataContractSerializer does not run constructors when it deserializes, so a
            // deserialized estimate has this list only if the data holds one.
            EstimatedItems = new List<CostEstimateItem>();
        }

        [DataMember]
        public int Id { get; set; }

        [DataMember()]
        public int EstimateJournalEntryId { get; set; }

        [DataMember()]
        public DateTime CreatedDate { get; set; }

        [DataMember()]
        public string Notes { get; set; }

        [DataMember()]
        public string PrintoutText { get; set; }

        [DataMember()]
        public string PrintoutHeader { get; set; }

        [DataMember()]
        public decimal? Insurance1StartValue { get; set; }

        [DataMember()]
        public decimal? Insurance2StartValue { get; set; }

        [DataMember()]
        public int? RecipientCustomerId { get; set; }

        /// <summary>
        /// Stored as given: nothing in this class sums EstimatedItems into TotalAmount, the
        /// insurance totals or TotalVAT.
        /// </summary>
        [DataMember()]
        public decimal? TotalAmount { get; set; }

        [DataMember()]
        public decimal? EstimatedCost { get; set; }

        [DataMember()]
        public decimal? TotalInsurance1 { get; set; }

        [DataMember()]
        public decimal? TotalInsurance2 { get; set; }

        [DataMember()]
        public int? GeneralToothSubsidy { get; set; }

        [DataMember()]
        public decimal? TotalVAT { get; set; }

        [DataMember()]
        public ICollection<CostEstimateItem> EstimatedItems { get; set; }
    }

    /// <summary>
    /// One line of an estimate. JournalEntryId and CostEstimateId tie it to its journal entry and
    /// to its CostEstimate.
    /// </summary>
    [DataContract()]
    public class CostEstimateItem
    {
        [DataMember()]
        public int JournalEntryId { get; set; }
        [DataMember()]
        public int CostEstimateId { get; set; }

        [DataMember()]
        public byte? ToothNumber { get; set; }

        [DataMember()]
        public string Surface { get; set; }

        [DataMember()]
        public string PriceCode { get; set; }

        [DataMember()]
        public string PriceType { get; set; }

        [DataMember()]
        public short? Duration { get; set; }

        [DataMember()]
        public string Description { get; set; }

        [DataMember()]
        public decimal? Amount { get; set; }

        [DataMember()]
        public decimal? Insurance1 { get; set; }

        [DataMember()]
        public decimal? Insurance2 { get; set; }

        [DataMember()]
        public decimal? PatientShare { get; set; }
    }

}
