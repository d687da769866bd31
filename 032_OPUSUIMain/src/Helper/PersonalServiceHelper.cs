/*
 * Decides whether the active customer's stored name and address differ from what the person search
 * returns, and warns the user when they do. NeedUpdateFromPersonalService runs a chain of early
 * exits before any search is made: a D-number, incomplete service configuration, address
 * protection, or a personal number that is not 11 characters once hyphens are removed. HasNewData
 * then compares the first returned row field by field against OpusGlobal's ActiveCustomer. The
 * PersonService instance is created on first use and kept in a static field for later calls.
 */
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.Helpers;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;


namespace OPUS.UI.Main.Helper
{
    public static class PersonalServiceHelper
    {
        private static PersonService _privilixSearchService;
        private static OPUS.Global.OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();

        /// <summary>
        /// Returns true only after a warning listing the differing fields has been shown; every
        /// other path returns false without a message.
        /// </summary>
        public static bool NeedUpdateFromPersonalService()
        {
            // Cast directly to bool, so the HasDNumber column must hold a non-null boolean.
            var hasDNumber = (bool)_opusGlobal.ActiveCustomer.drActor["HasDNumber"];
            if (hasDNumber)
            {
                return false;
            }
            if (_privilixSearchService == null)
            {
                _privilixSearchService = new PersonService();
            }
            if (!_privilixSearchService.HasCompleteConfiguration)
            {
                return false;
            }
            // NullToByte turns a DBNull AddressProtection value into a byte before
            // HasAddressProtection checks it.
            if (AddressProtection.HasAddressProtection(OPUS.General.OpusConvertDBNull.NullToByte(_opusGlobal.ActiveCustomer.drActor["AddressProtection"])))
            {
                return false;
            }
            var personalNumber = _opusGlobal.ActiveCustomer.DisplayedPersonalNo.Replace("-", "");
            //  bare hvis fnr dekker passet
            if (personalNumber.Length == 11)
            {
                // HasNewData returns null when there is no data and an empty string when nothing
                // differs; both count as no update here.
                var needToUpdate = HasNewData(_privilixSearchService.SearchPersonInPRIVILIX(string.Empty, string.Empty, personalNumber, true, true, true));
                if (!string.IsNullOrEmpty(needToUpdate))
                {
                    UserMessage.ShowWarning(string.Format(Resources.PersonalServiceHelper_NeedUpdateFromPRIVILIX, needToUpdate));
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Compares only the first row of the first table. Text fields are compared after ToLower,
        /// so differences in case alone are ignored, while AddressProtection is compared as a byte.
        /// The result joins the lower-cased resource labels of the changed fields with ", ", so a
        /// new last name and a new city give two labels separated by a comma.
        /// </summary>
        private static string HasNewData(DataSet dsPatient)
        {
            if (dsPatient == null || dsPatient.Tables.Count == 0 || dsPatient.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            var drPatient = dsPatient.Tables[0].Rows[0];
            var newFirstName = drPatient["FirstName"].ToString();
            var newLastName = drPatient["LastName"].ToString();
            var newAddress1 = drPatient["Address1"].ToString();
            var newAddress2 = drPatient["Address2"].ToString();
            var newPostalCode = drPatient["PostalCode"].ToString();
            var newCity = drPatient["City"].ToString();
            var newMunicipalityCode = drPatient["Municipality"].ToString();
            var newAddressProtection = OPUS.General.OpusConvertDBNull.NullToByte(drPatient["AddressProtection"]);

            var customer = _opusGlobal.ActiveCustomer;
            var listOfElementsThatNeedToBeUpdated = new List<string>();
            if (newFirstName.ToLower() != customer.FirstName.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.General.Properties.Resources.ResText_FirstName.ToLower());
            }
            if (newLastName.ToLower() != customer.LastName.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.General.Properties.Resources.ResText_LastName.ToLower());
            }
            if (newAddress1.ToLower() != customer.Address1.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.Main.Properties.Resources.ResText_Address1.ToLower());
            }
            if (newAddress2.ToLower() != customer.Address2.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.Main.Properties.Resources.ResText_Address2.ToLower());
            }
            if (newPostalCode.ToLower() != customer.PostalCode.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.General.Properties.Resources.ResText_PostalCode.ToLower());
            }
            if (newCity.ToLower() != customer.City.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.General.Properties.Resources.ResText_City.ToLower());
            }
            if (newMunicipalityCode.ToLower() != customer.MunicipalityCode.ToLower())
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.Main.Properties.Resources.ResText_MunicipalityCode.ToLower());
            }
            if (newAddressProtection != customer.AddressProtection)
            {
                listOfElementsThatNeedToBeUpdated.Add(OPUS.UI.Main.Properties.Resources.ResText_AddressProtection.ToLower());
            }

            // An empty list joins to an empty string, not null.
            return string.Join(", ", listOfElementsThatNeedToBeUpdated);
        }
    }
}
