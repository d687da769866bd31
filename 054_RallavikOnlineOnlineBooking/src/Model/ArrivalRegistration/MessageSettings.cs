/*
 * Pairs one language's list of arrival-registration settings with the culture name they belong to.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.ArrivalRegistration
{
    /// <summary>
    /// The arrival-registration message settings of one language.
    /// </summary>
    [DataContract]
    public class MessageSettings
    {
        /// <summary>
        /// Leaves Settings and Culture null until they are set.
        /// </summary>
        public MessageSettings()
        {
        }

        public MessageSettings(List<Setting> settings, string culture)
        {
            // The list reference is stored as given, not copied, so later changes by the caller
            // show here.
            Settings = settings;
            Culture = culture;
        }

        [DataMember(Order = 1)]
        public List<Setting> Settings { get; set; }

        [DataMember(Order = 2)]
        public string Culture { get; set; }
    }
}
