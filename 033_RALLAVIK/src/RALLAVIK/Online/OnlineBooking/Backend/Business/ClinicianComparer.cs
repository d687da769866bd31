/*
 * Treats two clinicians as equal when both their ID and their ClinicID match, for use in distinct,
 * grouping or dictionary operations.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class ClinicianComparer : IEqualityComparer<Clinician>
    {
        #region IEqualityComparer<Clinician> Members
        public bool Equals(Clinician x, Clinician y)
        {
            return x.ID == y.ID && x.ClinicID == y.ClinicID;
        }

        public int GetHashCode(Clinician obj)
        {
            // Example: ID 5 and ClinicID 2 give 5*23+2 = 117. Large IDs wrap around silently in
            // the default unchecked context.
            return obj.ID.GetHashCode() * 23 + obj.ClinicID.GetHashCode();
        }

        #endregion
    }
}
