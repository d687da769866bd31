/*
 * Diagnosis row whose equality and hash use only Code and ignore Id, so a set of these keeps one
 * entry per code. Code must be non-null before hashing.
 */
using Rallavik.Online.Infrastructure.Utils.Identity;
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public class SubscriptionDiagnosis : Equatable<SubscriptionDiagnosis>, IEntity<Int32>
    {
        public virtual Int32 Id { get; set; }
        public virtual String Code { get; set; }

        public override Boolean Equals(SubscriptionDiagnosis other)
        {
            return Code == other.Code;
        }

        public override Int32 GetHashCode()
        {
            return Code.GetHashCode();
        }
    }
}
