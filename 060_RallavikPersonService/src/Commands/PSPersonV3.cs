using System.Linq;

namespace Rallavik.PersonService.Commands
{
    using System;
    using System.Collections.Generic;

    public static partial class PSPersonV3
    {
        /// <summary>
        /// Capitalizes the first letter of all value separated by space
        /// </summary>
        private static string FirstLetterUpperCase(object data)
        {
            if (data == null)
            {
                return string.Empty;
            }

            var dataAsString = Convert.ToString(data).Trim();

            if (string.IsNullOrWhiteSpace(dataAsString))
            {
                return string.Empty;
            }

            var values = new List<string>();

            // Split by ' ' and '-'
            foreach (var value in dataAsString.Split(' '))
            {
                // Runs of spaces give empty parts, which come back empty and keep the spacing once
                // joined again.
                values.Add(CaseConversion(value));
            }

            var fullName = string.Join(" ", values).Trim();

            // Words are split and cased by spaces first, then the joined result is split again by
            // hyphens, so "ANNE-marie smith" becomes "Anne-Marie Smith" and each part after a
            // hyphen is capitalised.
            if (fullName.IndexOf('-') != -1)
            {
                values.Clear();

                foreach (var value in fullName.Split('-'))
                {
                    values.Add(string.IsNullOrEmpty(value) ? string.Empty : $"{Char.ToUpper(value[0])}{value.Substring(1)}");
                }

                fullName = string.Join("-", values);
            }

            return fullName;
        }

        /// <summary>
        /// Calculates the responsibility type for the <paramref name="validResponsibilityTypes"/>.
        /// If there are no valid responsibilities, not applicable is returned.
        /// </summary>
        /// <param name="validResponsibilityTypes">
        /// The valid responsibility types.
        /// </param>
        /// <returns>The responsibility type.</returns>
        private static int GetResponsibilityType(ICollection<string> validResponsibilityTypes)
        {
            var hasMother = validResponsibilityTypes.Contains("Mother");
            var hasFather = validResponsibilityTypes.Contains("Father");
            var hasComother = validResponsibilityTypes.Contains("CoMother");

            // Joint if marked with responsibilitytype = 'joint'
            // or if has responsibility set to mother and father or comother (at same time).
            if (validResponsibilityTypes.Contains("Joint") || (hasMother && (hasFather || hasComother)))
            {
                return 1;
            }

            // The order of these checks decides the code when several labels are present: mother,
            // then father, then comother, then other, then unknown.
            if (hasMother)
            {
                return 4;
            }

            if (hasFather)
            {
                return 3;
            }

            if (hasComother)
            {
                return 5;
            }
            
            if (validResponsibilityTypes.Contains("Other"))
            {
                return 6;
            }

            if (validResponsibilityTypes.Contains("Unknown"))
            {
                return 2;
            }

            // Not applicable
            return 0;
        }

        /// <summary>
        /// Check to see if an address is protected.
        /// </summary>
        /// <param name="addressProtection">The address protection value.</param>
        /// <returns>True if is protected or false otherwise.</returns>
        private static bool HasProtectedAddress(byte addressProtection)
        {
            // Only levels 2 and 3 count as protected.
            return addressProtection == 2 || addressProtection == 3;
        }

        private static string CaseConversion(string text)
        {
            // Only the first character is upper-cased; every other character of the part is
            // lower-cased, so "McDonald" becomes "Mcdonald".
            return String.IsNullOrEmpty(text) ? string.Empty : $"{Char.ToUpper(text[0])}{text.Substring(1).ToLower()}";
        }

        /// <summary>
        /// Gets School District formatted as 4-digit e.g. 0005
        /// </summary>
        private static string GetSchoolDistrict(object data)
        {
            int? schoolDistrict = null;
            if (data != null && !String.IsNullOrEmpty(data.ToString()))
            {
                schoolDistrict = Convert.ToInt32(data);
            }
            // For null or empty input the nullable stays null and prints as an empty string, so
            // the result is "0000"; 5 gives "0005", and values over four digits are not truncated.
            return schoolDistrict.ToString().PadLeft(4, '0');
        }
    }
}
