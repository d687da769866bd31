using System;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Represents a contact option which can be sent to customer 
    /// </summary>
    [DataContract]
    public sealed class ContactOption
    {
        /// <summary>
        /// Patients Mobile or Home phone
        /// </summary>
        [DataMember(Order = 1)]
        public int ContactId { get; set; }

        /// <summary>
        /// Phone number of the contact option
        /// </summary>
        [DataMember(Order = 2)] 
        public string ContactString { get; set; }

        /// <summary>
        /// Computed on each read and not serialized, so clients only get it if they compute it
        /// themselves.
        /// </summary>
        public string MaskedChoice => MaskPhoneNumber(ContactString);

        [DataMember(Order = 3)] 
        public int ClinicId { get; set; }

        [DataMember(Order = 4)] 
        public Guid DataBaseId { get; set; }
        
        private string MaskPhoneNumber(string value)
        {
            // Null, empty or whitespace input gives an empty string.
            if (String.IsNullOrWhiteSpace(value))
            {
                return String.Empty;
            }

            var returnValue = RemoveBadCharacters(value);
            // Trailing plus and minus signs are dropped so the last four visible characters are
            // digits where possible.
            returnValue = returnValue.TrimEnd('-','+');

            // The length check uses the cleaned string: a value whose cleaned form is short is
            // returned unmasked and uncleaned.
            if (returnValue.Length < 4)
            {
                return value;
            }

            var stringBuilder = new StringBuilder(returnValue);

            // Always show last 4 digits
            var n = stringBuilder.Length - 4;
            // Example: cleaned "+4791234567" (11 chars) gives n = 7 and "*******4567".
            stringBuilder.Remove(0, n);
            stringBuilder.Insert(0, new string('*', n));

            return stringBuilder.ToString();
        }

        /// <summary>
        /// Digit 0 appears twice; Contains only needs it once, so the duplicate has no effect.
        /// </summary>
        private static readonly string AllowedChars = "01234567890+-";

        private static string RemoveBadCharacters(string value)
        {
            return new string(value.Where(c => AllowedChars.Contains(c)).ToArray());
        }
        
        /// <summary>
        /// Equality uses ContactString only; ContactId, ClinicId and DataBaseId are ignored. Throws
        /// if this instance's ContactString is null. GetHashCode is not overridden to match.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (ReferenceEquals(null, obj)) return false;
            if (ReferenceEquals(this, obj)) return true;
            var o = obj as ContactOption;
            if (ReferenceEquals(null, o)) return false;

            return o.ContactString.Equals(ContactString);
        }
    }
}
