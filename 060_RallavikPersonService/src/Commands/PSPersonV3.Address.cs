/*
 * Flattens a dynamic address object into output strings and a nullable number: street line, city,
 * postal code, four-digit municipality number, basic statistical unit and a school district from
 * GetSchoolDistrict. Street fields come from its "streetAddress" member, while the statistical
 * unit is read from the outer object.
 */
using System;
using Rallavik.PersonService;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json;
using RestSharp;
using System.Security.Cryptography.X509Certificates;
using System.Net.Security;

namespace Rallavik.PersonService.Commands
{
    public static partial class PSPersonV3
    {
		private static void GetAddress(dynamic addressData, out string address1, out  string city, out  string postalCode, out  string municipalityNumber, out string schoolDistrict, out int? basicStatisticalUnit) {
			dynamic addressInfo = addressData?["streetAddress"];
			// With no street address every output still gets a value: empty strings, municipality
			// "0000", a null unit, and the school district for null.
			if (addressInfo == null) {
				address1 = "";
				city = "";
				postalCode = "";
				municipalityNumber = "".PadLeft(4, '0'); ;
				schoolDistrict = GetSchoolDistrict(null);
				basicStatisticalUnit = null;
				return;
			}
			dynamic fieldName = Convert.ToString(addressInfo["addressName"]) ?? "";
			string houseNumberAndLetter = "";
			if (addressInfo["addressNumber"] != null && !string.IsNullOrEmpty(Convert.ToString(addressInfo["addressNumber"])))
			{
				dynamic houseNumber = Convert.ToString(addressInfo["addressNumber"]["houseNumber"]);
				if (houseNumber == null)
				{
					houseNumber = "";
				}
				houseNumberAndLetter = (string)(houseNumber + (Convert.ToString(addressInfo["addressNumber"]["houseLetter"]) ?? ""));
			}
			// Trim drops the joining space when a part is empty, so "Storgata" with no house
			// number stays "Storgata".
			address1 =(string) (fieldName + " " + houseNumberAndLetter).Trim();

			if (!string.IsNullOrEmpty(Convert.ToString(addressInfo["city"])))
			{
				city = (string)(Convert.ToString(addressInfo["city"]["cityName"]) ?? "");
				postalCode =(string) (Convert.ToString(addressInfo["city"]["postalCode"]) ?? "");
			}
			else
			{
				city = "";
				postalCode = "";
			}
			// Left-padding turns, for example, "301" into "0301"; an absent number becomes "0000".
			municipalityNumber = (string)(Convert.ToString(addressInfo["municipalityNumber"]) ?? "").PadLeft(4, '0');
			dynamic basicStatisticalUnitInfo = addressData["basicStatisticalUnit"];
			if (basicStatisticalUnitInfo != null && !string.IsNullOrEmpty(basicStatisticalUnitInfo.ToString()))
			{
				basicStatisticalUnit =(int?) Convert.ToInt32(basicStatisticalUnitInfo);
			}
			else
			{
				basicStatisticalUnit = null;
			}
			schoolDistrict =(string) GetSchoolDistrict(basicStatisticalUnitInfo);
		}
          
    }
}
