/*
 * Builds FMOrganization records from the active business held by OpusGlobal. Both methods strip
 * non-digits from OrgNo to form ReshId and take the company name and the SubunitNumber of the
 * business actor row. They differ only in where HerId comes from: GetFMOrganization uses the
 * business's EmailExtranet value, while GetFMOrganizationActiveUser asks the web service for the
 * HerIds tied to the active user's employee and keeps the first non-blank one.
 */
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using System.Data;
using System.Text.RegularExpressions;

namespace OPUS.UI.Main.Helper
{
    public class EPrescriptionNorwayFMHelper
    {
        /// <summary>
        /// Captured when the helper is constructed and then read on each call.
        /// </summary>
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();

        public EPrescriptionNorwayFMHelper() { }

        public FMOrganization GetFMOrganization()
        {
            string orgNo = _opusGlobal.ActiveBusiness.OrgNo;
            // E.g. an OrgNo of "12-34 5" becomes "12345".
            orgNo = Regex.Replace(orgNo, "[^0-9]", ""); //remove non-numeric stuff from the OrgNo.
            FMOrganization fmOrgData = new FMOrganization
            {
                HerId = _opusGlobal.ActiveBusiness.EmailExtranet,
                OrganizationName = _opusGlobal.ActiveBusiness.CompanyName,
                ReshId = orgNo,
                SubunitNumber = _opusGlobal.ActiveBusiness.drActor["SubunitNumber"].ToString()
            };

            return fmOrgData;
        }

        public FMOrganization GetFMOrganizationActiveUser()
        {
            string orgNo = _opusGlobal.ActiveBusiness.OrgNo;
            orgNo = Regex.Replace(orgNo, "[^0-9]", ""); //remove non-numeric stuff from the OrgNo.
            
            DataSet dsEmployeeHerIds = _opusGlobal.MainWebService.GetHerIdsForActiveUserBusinessByEmployeeId(_opusGlobal.ActiveUser.Employee_ID);
            // Stays "" when the table is empty or every HerId is blank.
            string herId = "";
            foreach (DataRow herIdRow in dsEmployeeHerIds.Tables[0].Rows)
            {
                string tempHerId = herIdRow["HerId"].ToString();
                if (!string.IsNullOrWhiteSpace(tempHerId))
                {
                    herId = tempHerId;
                    break;
                }
            }
            

            FMOrganization fmOrgData = new FMOrganization
            {
                HerId = herId,
                OrganizationName = _opusGlobal.ActiveBusiness.CompanyName,
                ReshId = orgNo,
                SubunitNumber = _opusGlobal.ActiveBusiness.drActor["SubunitNumber"].ToString()
            };

            return fmOrgData;
        }
    }
}
