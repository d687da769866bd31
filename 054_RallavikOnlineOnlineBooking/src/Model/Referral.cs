/*
 * Data-contract entity with an integer key that describes a referral: its title, creation and
 * expiry times, active flag, and links to a clinician and a clinic. DataMember orders 0 to 8 fix
 * the serialized element order.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class Referral : IEntity<int>
    {
        #region Ctor(s)
        public Referral()
        {

        }

        #endregion

        #region Properties
        [DataMember(Order = 0)]
        public int Id { get; set; }

        [DataMember(Order = 1)]
        public string Title { get; set; }

        [DataMember(Order = 2)]
        public DateTime Created { get; set; }

        [DataMember(Order = 3)]
        public Clinician Clinician { get; set; }

        [DataMember(Order = 4)]
        public DateTime ValidTo { get; set; }

        /// <summary>
        /// ClinicianID is stored next to the Clinician object, and nothing here keeps the two in
        /// step.
        /// </summary>
        [DataMember(Order = 5)]
        public int ClinicianID { get; set; }

        [DataMember(Order = 6)]
        public bool Active { get; set; }

        [DataMember(Order = 7)]
        public int ClinicID { get; set; }

        [DataMember(Order = 8)]
        public Guid OpusDatabaseID { get; set; }
        #endregion
    }
}
