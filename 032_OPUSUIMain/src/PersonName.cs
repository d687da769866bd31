/*
 * Holds a first and last name and derives uppercase, letters-only forms of them for display and
 * initials. Names can be compared strictly through Equals or loosely through IsTheSameAs, which
 * falls back to the display form and then to initials alone.
 */
namespace OPUS.UI.Main
{
    using System;
    using System.Linq;
    using System.Text;

    public class PersonName : IEquatable<PersonName> {

        /// <summary>
        /// Null parts become empty strings, so the derived properties never see null.
        /// </summary>
        public PersonName(String enteredFirstName, String enteredLastName) {
            LastName = enteredLastName ?? "";
            FirstName = enteredFirstName ?? "";
        }

        public String FirstName { get; private set; }
        public String LastName { get; private set; }
        public String Initials {
            get {
                // Last name comes first: "Anna" "smith" gives "SA".
                return GetLeadingCharacters(LastName) + GetLeadingCharacters(FirstName);
            }
            
        }

        String GetLeadingCharacters(String aString) {
            String allowedCharacters = RemoveSpecialCharacters(aString).Trim();
            // A part with no letters adds nothing, so initials may have one character or none.
            if (!allowedCharacters.Any()) return "";
            return allowedCharacters.Substring(0, 1);
        }

        public String DisplayedName {
            get {
                // An empty part leaves a stray space, e.g. "SMITH ".
                var nameParts = new[] { RemoveSpecialCharacters(LastName), RemoveSpecialCharacters(FirstName) };
                return String.Join(" ", nameParts);
            }

        }

        public Boolean IsTheSameAs(PersonName other) {

            if (other == null) return false;
            if (other.FirstName == FirstName && other.LastName == LastName) return true;
            if (other.DisplayedName == DisplayedName) return true;
            // Initials alone decide here, so "Anna Smith" and "Adam Stone" count as the same.
            return other.Initials == Initials;
        }

        public string RemoveSpecialCharacters(string str) {

            StringBuilder result = new StringBuilder ();
            bool bulletFound = false;
            // Accented letters fall outside A–Z after uppercasing and are dropped. A space right
            // after a kept space is skipped, so "o'neil  jr" becomes "ONEIL JR".
            foreach (char c in str.ToUpper()) {

                if ((c >= 'A' && c <= 'Z') || c == ' ') {
                    if (!(bulletFound && c == ' ')) {
                        result.Append(c.ToString());
                    }

                    bulletFound = c == ' ';
                }
            }
            return result.ToString();
        }


        #region IEquatable<PersonName> Members

        public bool Equals(PersonName other) {
            if (other == null) return false;
            // The comparison is exact and case-sensitive, unlike IsTheSameAs.
            return other.LastName == LastName && other.FirstName == FirstName;

        }

        #endregion

    }
}
