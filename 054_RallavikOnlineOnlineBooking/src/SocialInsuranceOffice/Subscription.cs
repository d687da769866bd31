/*
 * Insurance-office subscription for a patient, with contract details, price, date range, diagnosis
 * codes and messages. IsActive is computed: the stored flag counts only for subscriptions of type
 * ApprovedBySio whose range contains the current UTC time. Update copies contract fields from
 * another instance and syncs diagnoses through AddRange.
 */
using Rallavik.Online.Infrastructure.Utils.Date;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.StatusView;

// ReSharper disable once CheckNamespace
namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public class Subscription : IEntity<Int32>
    {
        protected Subscription()
        {
            DiagnosisCodes = new HashSet<SubscriptionDiagnosis>();
            Messages = new List<SubscriptionMessage>();
        }

        public Subscription(DateTime startDate, DateTime endDate)
            : this()
        {
            // Sets only the stored flag; IsActive still reads false unless Type is ApprovedBySio.
            IsActive = true;
            Range = new DateRange(ref startDate, ref endDate);
        }

        public virtual Int32 Id { get; set; }
        public virtual Int32 PatientId { get; set; }
        public virtual String OrganizationNumber { get; set; }
        public virtual Int32? ClinicNumber { get; set; }
        public virtual Decimal Price { get; set; }

        private Boolean _isActive;

        public virtual Boolean IsActive
        {
            get
            {
                var utcNow = DateTime.UtcNow;
                // Both range bounds are inclusive. Range is read only after the flag and type
                // checks pass.
                return _isActive &&
                       Type == SubscriptionCreationType.ApprovedBySio &&
                       utcNow >= Range.From &&
                       utcNow <= Range.To;
            }
            set => _isActive = value;
        }

        public virtual DateRange Range { get; protected set; }

        public virtual SubscriptionCreationType Type { get; set; }

        public virtual String Owner { get; set; }
        public virtual String ContractId { get; set; }
        public virtual ISet<SubscriptionDiagnosis> DiagnosisCodes { get; protected set; }
        public virtual ICollection<SubscriptionMessage> Messages { get; protected set; }

        public virtual void AddRange(IEnumerable<SubscriptionDiagnosis> diagnosis)
        {
            // Null or empty input keeps the current codes rather than clearing them.
            if (diagnosis == null || !diagnosis.Any())
                return;

            foreach (var item in diagnosis)
                DiagnosisCodes.Add(item);

            // After adding, codes absent from the input are removed, so the set ends equal to the
            // input by Code. ToList snapshots the matches so the set is not changed while it is
            // being enumerated.
            foreach (var item in DiagnosisCodes.Where(x => !diagnosis.Contains(x)).ToList())
                DiagnosisCodes.Remove(item);
        }

        public virtual void Update(Subscription subscription)
        {
            // Id, PatientId, Type, the active flag and Messages are left untouched.
            ContractId = subscription.ContractId;
            Owner = subscription.Owner;
            Price = subscription.Price;
            Range = subscription.Range;
            OrganizationNumber = subscription.OrganizationNumber;
            ClinicNumber = subscription.ClinicNumber;
            AddRange(subscription.DiagnosisCodes);
        }
    }
}
