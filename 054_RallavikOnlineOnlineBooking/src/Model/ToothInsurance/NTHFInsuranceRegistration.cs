/*
 * Links a patient to an insurance company from StartDate to an optional EndDate.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance
{
    public class NTHFInsuranceRegistration : IEntity<Tuple<int, int>>
    {
        /// <summary>
        /// The composite Id is built fresh from PatientId and CompanyId on each read, e.g. (5, 2).
        /// Setting (7, 3) writes both values back, and setting null changes nothing.
        /// </summary>
        public Tuple<int, int> Id 
        { 
            get
            {
                return new Tuple<int, int>(PatientId, CompanyId);
            }
            set
            {
                if (value == null)
                {
                    return;
                }

                PatientId = value.Item1;
                CompanyId = value.Item2;
            }
        }

        public int PatientId { get; set; }
        public DateTime StartDate { get; set; }
        public int CompanyId { get; set; }
        public DateTime? EndDate { get; set; }
    }
}
