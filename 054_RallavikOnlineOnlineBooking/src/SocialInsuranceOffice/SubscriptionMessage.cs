/*
 * Stored message row for a subscription, holding a treatment count, ATB and STB figures, and
 * submit and receive dates. Its nullable fields default to null.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public class SubscriptionMessage : IEntity<Int32>
    {
        public SubscriptionMessage()
        {
            // Uses local time, unlike the UTC comparison in Subscription.IsActive.
            CreatedDate = DateTime.Now;
        }

        public virtual Int32 Id { get; set; }
        public virtual Int32 SubscriptionId { get; set; }
        public virtual DateTime CreatedDate { get; set; }
        public virtual Boolean IsActive { get; set; }
        public virtual Boolean IsMain { get; set; }
        public virtual Int16 Treated { get; set; }
        public virtual Decimal? ATBCount { get; set; }
        public virtual Decimal? ATBAmount { get; set; }
        public virtual Decimal? STBAmount { get; set; }
        public virtual DateTime? SubmitDate { get; set; }
        public virtual DateTime? ReceivedDate { get; set; }
        public virtual Int64 RfrID { get; set; }
    }
}
