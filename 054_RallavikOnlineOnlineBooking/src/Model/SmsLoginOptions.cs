/*
 * Data-contract entity keyed by a PersonalIdentification that lists the contact options available
 * for SMS login.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// DataContractSerializer does not run property initializers, so a payload without
    /// ContactOptions leaves the list null.
    /// </summary>
    [DataContract]
    public class SmsLoginOptions : IEntity<PersonalIdentification>
    {
        #region Data Members
        /// <summary>
        /// PersonalIdentification
        /// </summary>
        [DataMember(Order = 1)]
        public PersonalIdentification Id { get; set; }

        /// <summary>
        /// A list of contact options
        /// </summary>
        [DataMember(Order = 2)]
        public List<ContactOption> ContactOptions { get; set; } = new List<ContactOption>();
        #endregion
    }
}
