/*
 * Flattens a dynamic address record into an address line, city, postal code, four-digit
 * municipality number, school district and statistical unit, returning empty defaults when no
 * street address is present.
 */
using System;
using System.ServiceModel;
using System.ServiceModel.Security;
using System.Net.NetworkInformation;
using System.ServiceModel.Description;
using System.Security.Cryptography.X509Certificates;
using log4net;

namespace Rallavik.Privilix.Commands
{
    public static partial class PSPersonV3
    {
        private static void GetAddress(dynamic addressData, out string address1, out string city, out string postalCode, out string municipalityNumber, out string schoolDistrict, out int? basicStatisticalUnit)
        {

            // A null addressData also yields a null street here, so both cases take the default
            // branch.
            dynamic street = addressData?["streetAddress"];
            if (street == null)
            {
                address1 = "";
                city = "";
                postalCode = "";
                municipalityNumber = String.Empty.PadLeft(4, '0');
                schoolDistrict = GetSchoolDistrict(null);
                basicStatisticalUnit = null;
                return;
            }
            dynamic addressNamne = Convert.ToString(street["addressName"]) ?? "";
            string number = "";

            if (street["addressNumber"] != null && !String.IsNullOrEmpty(Convert.ToString(street["addressNumber"])))
            {
                // House number and letter are joined without a space, so "12" and "B" give "12B".
                number = (Convert.ToString(street["addressNumber"]["houseNumber"]) ?? "") + (Convert.ToString(street["addressNumber"]["houseLetter"]) ?? "");
            }

            // Trim removes the joining space when either part is empty, so a name with no number
            // stays unpadded.
            address1 = (addressNamne + " " + number).Trim();

            if (!String.IsNullOrEmpty(Convert.ToString(street["city"])))
            {
                city = Convert.ToString(street["city"]["cityName"]) ?? "";
                postalCode = Convert.ToString(street["city"]["postalCode"]) ?? "";
            }
            else
            {
                city = "";
                postalCode = "";
            }
            // Shorter numbers are zero-padded on the left, so "180" becomes "0180".
            municipalityNumber = (Convert.ToString(street["municipalityNumber"]) ?? "").PadLeft(4, '0');

            dynamic bssu = addressData["basicStatisticalUnit"];
            // The statistical unit is read from addressData, not street; non-numeric text makes
            // Convert.ToInt32 throw.
            basicStatisticalUnit = bssu != null && !String.IsNullOrEmpty(bssu.ToString()) ? (Nullable<int>)Convert.ToInt32(bssu) : null;

            schoolDistrict = GetSchoolDistrict(bssu);
        }

    }
}
