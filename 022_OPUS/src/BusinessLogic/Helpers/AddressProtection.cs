/*
 * Masks patient names, identity numbers and other details when the protection level is 2 or 3, and
 * looks that level up per message. HasAddressProtection is the test behind the name and info
 * methods, and GetProtectedOtherInfo repeats the same check inline. GetAddressProtection supplies
 * the level from the first MainActor row of the fetched data.
 */
using System;
using System.Data;
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.Helpers
{
    public static class AddressProtection
    {
        public static string GetAddressProtectionText()
        {
            return OPUS.BusinessLogic.Properties.Resources.AddressProtection_AddressProtection;
        }

        /// <summary>
        /// The name must be non-null because it is trimmed; under protection the input is ignored
        /// and the resource text replaces it.
        /// </summary>
        public static string GetPatientName(string name, byte protectionLevel)
        {
            if (!HasAddressProtection(protectionLevel))
            {
                return name.Trim();
            }

            return OPUS.BusinessLogic.Properties.Resources.AddressProtection_AddressProtection;
        }

        public static string GetPatientName(string name1, string name2, byte protectionLevel)
        {
            if (!HasAddressProtection(protectionLevel))
            {
                // The outer Trim removes the joining space when one part is empty, e.g. "Anna "
                // and "" give "Anna " and then "Anna".
                return (name1.Trim() + " " + name2.Trim()).Trim();
            }

            return OPUS.BusinessLogic.Properties.Resources.AddressProtection_AddressProtection;
        }

        public static void GetPatientNamesReverseOrder(ref string firstName, ref string lastName, byte protectionLevel)
        {
            if (!HasAddressProtection(protectionLevel))
            {
                return;
            }

            // The first name is cleared and the masking text goes into the last name, so a display
            // that joins both shows only that text.
            firstName = "";
            lastName = OPUS.BusinessLogic.Properties.Resources.AddressProtection_AddressProtection;
        }

        public static string GetPatientInfo(string customerNo, string name, string ssn, byte protectionLevel)
        {
            if (HasAddressProtection(protectionLevel))
            {
                name = OPUS.BusinessLogic.Properties.Resources.AddressProtection_AddressProtection;
                ssn = "";
            }

            return customerNo + " " + name + " " + ssn;
        }

        public static byte GetAddressProtection(string messageGuid)
        {
            Guid docGuid = new Guid();
            // Unparseable text leaves the default value in docGuid, so the check below returns 0
            // without querying the database.
            Guid.TryParse(messageGuid, out docGuid);

            if (docGuid == new Guid())
            {
                return 0;
            }

            AddressProtectionFetcher fetcher = new AddressProtectionFetcher();
            DataSet ds = fetcher.GetAddressProtection(messageGuid);

            if (ds.Tables["MainActor"].Rows.Count == 0)
            {
                return 0;
            }

            if (ds.Tables["MainActor"].Rows[0]["AddressProtection"] == DBNull.Value)
            {
                return 0;
            }

            // The unboxing cast needs the stored value to be a byte; no row or a null level gives
            // 0, which counts as unprotected.
            return (byte)ds.Tables["MainActor"].Rows[0]["AddressProtection"];
        }

        public static bool HasAddressProtection(byte protectionLevel)
        {
            return protectionLevel == 2 || protectionLevel == 3;
        }

        public static void GetProtectedAddress(ref string address1, out string address2, out string postalCode, out string city, out string municipalityCode)
        {
            // Two fixed address sets alternate: an address equal to the first set's street line
            // yields the second set, and anything else, null included, yields the first.
            if (address1 == "SOT 6 2094 Vika")
            {
                address1 = "Skatteetaten Hammerfest";
                address2 = "Postboks 403";
                postalCode = "9615";
                city = "Hammerfest";
                municipalityCode = "5603";
            }
            else
            {
                address1 = "SOT 6 2094 Vika";
                address2 = "";
                postalCode = "0125";
                city = "Drabevik";
                municipalityCode = "0301";
            }
        }

        public static string GetProtectedOtherInfo(string info, byte protectionLevel)
        {
            if (protectionLevel == 2 || protectionLevel == 3)
            {
                return "***";
            }

            return info;
        }
    }
}
