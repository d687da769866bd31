/*
 * Holds a patient's insurance status for a status view: eligibility, high-cost amount and dates,
 * two ATB allowances, an STB allowance and a registration text. CreateForNewPatient builds
 * starting values for a patient with no status yet. Update overwrites a stored instance from a
 * freshly fetched one through its public getters. The high-cost date getters and Registration
 * derive what they return, so reading a value back can differ from what was written.
 */
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.Serializing.Converters;
using Rallavik.Online.Infrastructure.Utils.Date;
using Rallavik.Online.OnlineBooking.Model;
using System;

// ReSharper disable once CheckNamespace
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice.StatusView
{
    public class SocialInsuranceOfficePatientDTO
    {
        private string _registration;
        private DateTime? _highCostStartDate;
        private DateTime? _highCostEndDate;

        public SocialInsuranceOfficePatientDTO()
        {
            // Uses local time, while CreateForNewPatient stamps UTC.
            LastCheckedDate = DateTime.Now;
            STB = new STBPatientData();
        }

        public static SocialInsuranceOfficePatientDTO CreateForNewPatient(Patient patient)
        {
            var defaultDate = new DateTime(1901, 1, 1);
            var utcTime = DateTime.UtcNow;
            // The ATB window runs from the first of the current UTC month to the day before that
            // date a year later; mid-March gives March 1 to the last day of next February. Both
            // allowances start used with a zero amount, so IsAvailable is false for each.
            var firstDayOfTheMonth = new DateTime(utcTime.Year, utcTime.Month, 1);

            // The constructor has already run before this initializer, so STB is kept as the empty
            // record it created.
            return new SocialInsuranceOfficePatientDTO
            {
                LastCheckedDate = utcTime, IsEligible = false, HighCostAmount = 0.0m,
                HighCostStartDate = defaultDate, HighCostEndDate = defaultDate, LastTreatmentDate = defaultDate,
                ATB1 = new ATBPatientData(firstDayOfTheMonth, firstDayOfTheMonth.AddYears(1).AddDays(-1))
                {
                    Amount = 0.0m, IsUsed = true
                },
                ATB2 = new ATBPatientData(firstDayOfTheMonth, firstDayOfTheMonth.AddYears(1).AddDays(-1))
                {
                    Amount = 0.0m, IsUsed = true
                },
                IsRegistered = false
            };
        }

        public PersonalIdentification PatientSSN { get; set; }
        public virtual Boolean IsEligible { get; set; }
        public virtual Decimal HighCostAmount { get; set; }
        public virtual ATBPatientData ATB1 { get; set; }
        public virtual ATBPatientData ATB2 { get; set; }
        public virtual STBPatientData STB { get; set; }
        public virtual DateTime LastCheckedDate { get; set; }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public virtual DateTime? LastTreatmentDate { get; set; }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public virtual DateTime? HighCostStartDate
        {
            // Returns null when nothing is stored or when the IsBeforeDefaultDate extension holds
            // for the stored date. The setter stores any value, so a read right after a write may
            // give null.
            get => _highCostStartDate == null || _highCostStartDate.Value.IsBeforeDefaultDate()
                ? null
                : _highCostStartDate.Value;
            set => _highCostStartDate = value;
        }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public virtual DateTime? HighCostEndDate
        {
            // Follows the same rule as HighCostStartDate.
            get => _highCostEndDate == null || _highCostEndDate.Value.IsBeforeDefaultDate()
                ? null
                : _highCostEndDate.Value;
            set => _highCostEndDate = value;
        }

        public virtual String Registration
        {
            get
            {
                // An explicitly set text wins; otherwise the localized text follows IsEligible.
                if (_registration != null)
                    return _registration;

                if (!IsEligible)
                    return i18n.SocialInsuranceOffice.StatusView_RegistrationNotEligible;

                return i18n.SocialInsuranceOffice.StatusView_RegistrationEligible;
            }
            set => _registration = value;
        }

        public virtual Boolean? IsRegistered { get; set; }
        
        public virtual void Update(SocialInsuranceOfficePatientDTO newSioPatient)
        {
            // Copies through the getters, so high-cost dates hidden by their getters arrive as
            // null. A derived Registration text is stored as an explicit value, so later
            // eligibility changes no longer alter it. ATB1, ATB2 and STB end up referencing the
            // source's objects, and PatientSSN is not copied.
            IsRegistered = newSioPatient.IsRegistered;
            IsEligible = newSioPatient.IsEligible;
            ATB1 = newSioPatient.ATB1;
            ATB2 = newSioPatient.ATB2;
            HighCostAmount = newSioPatient.HighCostAmount;
            LastCheckedDate = newSioPatient.LastCheckedDate;
            HighCostStartDate = newSioPatient.HighCostStartDate;
            HighCostEndDate = newSioPatient.HighCostEndDate;
            LastTreatmentDate = newSioPatient.LastTreatmentDate;
            STB = newSioPatient.STB;
            Registration = newSioPatient.Registration;
        }
    }

    public class ATBPatientData
    {
        protected ATBPatientData()
        {
        }

        public ATBPatientData(DateTime from, DateTime to) : this()
        {
            From = from;
            To = to;
        }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public DateTime From { get; set; }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public DateTime To { get; set; }

        public virtual Boolean IsUsed { get; set; }
        public virtual Decimal Amount { get; set; }

        /// <summary>
        /// An unused allowance with a zero amount still counts as unavailable.
        /// </summary>
        public virtual Boolean IsAvailable => !IsUsed && Amount > 0;
    }

    public class STBPatientData
    {
        public Decimal? Amount { get; set; }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public DateTime? From { get; set; }

        [JsonConverter(typeof(IsoDateFormatConverter))]
        public DateTime? To { get; set; }

        public String Id { get; set; }
    }
}
