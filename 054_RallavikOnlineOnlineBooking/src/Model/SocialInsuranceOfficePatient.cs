/*
 * Entity with an integer key that holds a patient's social insurance office data: the ATB1 and
 * ATB2 periods, amounts and used flags, high-cost figures, STB values and record messages. The
 * high-cost date getters hide dates that IsBeforeDefaultDate flags. Registration falls back to a
 * localized eligible or not-eligible text picked by IsEligible. Update copies state from a newer
 * instance through those getters.
 */
using System;

using Rallavik.Online.Infrastructure.Utils.Date;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class SocialInsuranceOfficePatient : IEntity<int>
    {
        #region Fields

        /// <summary>
        /// Backing fields for the three properties whose getters change the stored value. The
        /// setters store the value exactly as given.
        /// </summary>
        private DateTime? _highCostStartDate;
        private DateTime? _highCostEndDate;
        private string _registration;

        #endregion

        #region Constructor

        public SocialInsuranceOfficePatient()
        {
            // Defaults to the local current time when the object is built. Update later replaces
            // it with the source's value.
            LastCheckedDate = DateTime.Now;
        }

        #endregion

        #region properties

        public virtual int Id { get; set; }
        public PersonalIdentification PatientSSN { get; set; }
        public virtual bool IsEligible { get; set; }
        public virtual decimal HighCostAmount { get; set; }
        public virtual DateTime ATB1StartDate { get; set; }
        public virtual DateTime ATB1EndDate { get; set; }
        public virtual bool ATB1IsUsed { get; set; }
        public virtual decimal ATB1Amount { get; set; }
        public virtual DateTime ATB2StartDate { get; set; }
        public virtual DateTime ATB2EndDate { get; set; }
        public virtual bool ATB2IsUsed { get; set; }
        public virtual decimal ATB2Amount { get; set; }
        public decimal? STBAmount { get; set; }
        public DateTime? STBValidFrom { get; set; }
        public DateTime? STBValidTo { get; set; }
        public string PatientSTBId { get; set; }
        public virtual DateTime LastCheckedDate { get; set; }
        public virtual DateTime? LastTreatmentDate { get; set; }
        public virtual DateTime? HighCostStartDate
        {
            // Returns null when nothing is stored or IsBeforeDefaultDate is true for the stored
            // date. Otherwise it returns the stored date unchanged.
            get { return (_highCostStartDate == null || ((DateTime)_highCostStartDate).IsBeforeDefaultDate()) ? null : _highCostStartDate; }
            set { _highCostStartDate = value; }
        }
        public virtual DateTime? HighCostEndDate
        {
            get { return (_highCostEndDate == null || ((DateTime)_highCostEndDate).IsBeforeDefaultDate()) ? null : _highCostEndDate; }
            set { _highCostEndDate = value; }
        }
        public virtual string Registration
        {
            get
            {
                // Any set value wins, even an empty string. Only null falls back to the i18n text,
                // so with no value set, flipping IsEligible changes what this returns.
                if (_registration != null) return _registration;
                else return IsEligible ?
                            i18n.SocialInsuranceOffice.StatusView_RegistrationEligible :
                            i18n.SocialInsuranceOffice.StatusView_RegistrationNotEligible;
            }
            set { _registration = value; }
        }
        public virtual bool? IsRegistered { get; set; }
        public SocialInsuranceOffice.RecordMessage RecordMessageStartTreatment { get; set; }
        public SocialInsuranceOffice.RecordMessage RecordMessageHighCost { get; set; }
        #endregion

        #region Utilities
        /// <summary>
        /// Id and PatientSSN are not copied, so this instance keeps its identity. A null argument
        /// throws NullReferenceException at the first read.
        /// </summary>
        public virtual void Update(SocialInsuranceOfficePatient newSioPatient)
        {
            // Values are read through the source's getters. High-cost dates that
            // IsBeforeDefaultDate flags arrive as null. A source with no Registration hands over
            // its fallback text, which this instance then stores and keeps even if its own
            // IsEligible later changes.
            this.IsRegistered = newSioPatient.IsRegistered;
            this.IsEligible = newSioPatient.IsEligible;
            this.ATB1StartDate = newSioPatient.ATB1StartDate;
            this.ATB1EndDate = newSioPatient.ATB1EndDate;
            this.ATB1Amount = newSioPatient.ATB1Amount;
            this.ATB1IsUsed = newSioPatient.ATB1IsUsed;
            this.ATB2StartDate = newSioPatient.ATB2StartDate;
            this.ATB2EndDate = newSioPatient.ATB2EndDate;
            this.ATB2Amount = newSioPatient.ATB2Amount;
            this.ATB2IsUsed = newSioPatient.ATB2IsUsed;
            this.HighCostAmount = newSioPatient.HighCostAmount;
            this.LastCheckedDate = newSioPatient.LastCheckedDate;
            this.HighCostStartDate = newSioPatient.HighCostStartDate;
            this.HighCostEndDate = newSioPatient.HighCostEndDate;
            this.LastTreatmentDate = newSioPatient.LastTreatmentDate;
            this.STBValidFrom = newSioPatient.STBValidFrom;
            this.STBValidTo = newSioPatient.STBValidTo;
            this.PatientSTBId = newSioPatient.PatientSTBId;
            this.STBAmount = newSioPatient.STBAmount;
            this.Registration = newSioPatient.Registration;
            this.RecordMessageStartTreatment = newSioPatient.RecordMessageStartTreatment;
            this.RecordMessageHighCost = newSioPatient.RecordMessageHighCost;
        }
        #endregion
    }
}
