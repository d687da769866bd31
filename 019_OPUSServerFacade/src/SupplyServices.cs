/*
 * Maps a special-function category to the matching maintenance call on DataAccess.Supply.
 * SpecialFunctionDelete and each SpecialFunctionUpdate overload create a new Supply, give it
 * LoginInfo and switch on the category. A category without a case returns false without calling
 * Supply. Updates come in two families: one takes an OpusBuild, which only the SocialInsurance
 * case forwards, and the other passes a caller-supplied DataSet to every case. In both families
 * the short overload fixes the update option to DoNotDeleteExtractedSource.
 */
using System.Data;

using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.Server.Facade
{
    /// <summary>
    /// Derives from BaseServices, which supplies the LoginInfo handed to each Supply.
    /// </summary>
    public class SupplyServices : BaseServices
    {
        #region SpecialFunctionDelete

        /// <summary>
        /// Only seven categories can be deleted; others, such as BookingCategory or ICD10, fall to
        /// the default and return false. deleteOption is forwarded to each of the seven except
        /// SocialInsuranceOffices, whose delete takes no option.
        /// </summary>
        public bool SpecialFunctionDelete(eSpecialFunctionCategory category, eSpecialFunctionDeleteOption deleteOption)
        {
            DataAccess.Supply oSupply = new DataAccess.Supply();
            oSupply.LoginInfo = this.LoginInfo;

            switch (category)
            {
                case eSpecialFunctionCategory.AppointmentBookText:
                    return oSupply.SpecialFunctionDeleteAppointmentBookText(deleteOption);
                case eSpecialFunctionCategory.ClinicalFindings:
                    return oSupply.SpecialFunctionDeleteClinicalFindings(deleteOption);
                case eSpecialFunctionCategory.Denmark:
                    return oSupply.SpecialFunctionDeleteDenmark(deleteOption);
                case eSpecialFunctionCategory.PlannedCompleted:
                    return oSupply.SpecialFunctionDeletePlannedCompleted(deleteOption);
                case eSpecialFunctionCategory.SocialInsurance:
                    return oSupply.SpecialFunctionDeleteSocialInsurance(deleteOption);
                case eSpecialFunctionCategory.SocialInsuranceOffices:
                    return oSupply.SpecialFunctionDeleteSocialInsuranceOffices();
                case eSpecialFunctionCategory.Orthodontic:
                    return oSupply.SpecialFunctionDeleteOrthodontic(deleteOption);

                default:
                    return false;
            }
        }

        #endregion /SpecialFunctionDelete

        #region SpecialFunctionUpdate
        /// <summary>
        /// Convenience overload that forwards with DoNotDeleteExtractedSource as the update option.
        /// </summary>
        public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, OpusBuild opusBuild)
        {
            return this.SpecialFunctionUpdate(category, opusBuild, eSpecialFunctionUpdateOption.DoNotDeleteExtractedSource);
        }
        public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, OpusBuild opusBuild, eSpecialFunctionUpdateOption updateOption)
        {
            // Unlike the other two switches, this Supply is constructed with LoginInfo.DBCulture.
            // LoginInfo must therefore be set before the call, or reading DBCulture throws
            // NullReferenceException.
            DataAccess.Supply oSupply = new DataAccess.Supply(this.LoginInfo.DBCulture);
            oSupply.LoginInfo = this.LoginInfo;

            switch (category)
            {
                // updateOption reaches only AppointmentBookText, ClinicalFindings, Denmark,
                // PlannedCompleted, SocialInsurance and Orthodontic; the remaining cases call
                // Supply methods that take no option.
                case eSpecialFunctionCategory.AppointmentBookText:
                    return oSupply.SpecialFunctionUpdateAppointmentBookText(updateOption);
                case eSpecialFunctionCategory.BookingCategory:
                    return oSupply.SpecialFunctionUpdateBookingCategory();
                case eSpecialFunctionCategory.ClinicalFindings:
                    return oSupply.SpecialFunctionUpdateClinicalFindings(updateOption);
                case eSpecialFunctionCategory.Denmark:
                    return oSupply.SpecialFunctionUpdateDenmark(updateOption);
                case eSpecialFunctionCategory.ICD10:
                    return oSupply.SpecialFunctionUpdateICD10();
                case eSpecialFunctionCategory.ICD10Diagnosis:
                    return oSupply.SpecialFunctionUpdateICD10Diagnosis();
                case eSpecialFunctionCategory.PlannedCompleted:
                    return oSupply.SpecialFunctionUpdatePlannedCompleted(updateOption);
                case eSpecialFunctionCategory.SocialInsurance:
                    // opusBuild is used only here; every other category in this overload ignores
                    // it.
                    return oSupply.SpecialFunctionUpdateSocialInsurance(updateOption, opusBuild);
                case eSpecialFunctionCategory.Zipcode:
                    return oSupply.SpecialFunctionUpdateZipcode();
                case eSpecialFunctionCategory.SocialInsuranceOffices:
                    return oSupply.SpecialFunctionUpdateSocialInsuranceOffices();
                case eSpecialFunctionCategory.Orthodontic:
                    return oSupply.SpecialFunctionUpdateOrthodontic(updateOption);
                case eSpecialFunctionCategory.SetPermissionGroupDefault:
                    return oSupply.SpecialFunctionSetPermissionGroupDefault();
                case eSpecialFunctionCategory.Material:
                    return oSupply.SpecialFunctionUpdateMaterial();
                // NationalRegistryData has no case in this overload and returns false here; only
                // the DataSet overload handles it.
                default:
                    return false;
            }
        }

        public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, DataSet ds)
        {
            // Applies the same default as the OpusBuild short overload,
            // DoNotDeleteExtractedSource.
            return this.SpecialFunctionUpdate(category, ds, eSpecialFunctionUpdateOption.DoNotDeleteExtractedSource);
        }
        public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, DataSet ds, eSpecialFunctionUpdateOption updateOption)
        {
            // This Supply is built without DBCulture. The caller's DataSet goes to every case, and
            // updateOption is added for the same six categories as in the OpusBuild overload.
            DataAccess.Supply oSupply = new DataAccess.Supply();
            oSupply.LoginInfo = this.LoginInfo;

            switch (category)
            {
                case eSpecialFunctionCategory.AppointmentBookText:
                    return oSupply.SpecialFunctionUpdateAppointmentBookText(ds, updateOption);
                case eSpecialFunctionCategory.BookingCategory:
                    return oSupply.SpecialFunctionUpdateBookingCategory(ds);
                case eSpecialFunctionCategory.ClinicalFindings:
                    return oSupply.SpecialFunctionUpdateClinicalFindings(ds, updateOption);
                case eSpecialFunctionCategory.Denmark:
                    return oSupply.SpecialFunctionUpdateDenmark(ds, updateOption);
                case eSpecialFunctionCategory.ICD10:
                    return oSupply.SpecialFunctionUpdateICD10(ds);
                case eSpecialFunctionCategory.ICD10Diagnosis:
                    return oSupply.SpecialFunctionUpdateICD10Diagnosis(ds);
                case eSpecialFunctionCategory.PlannedCompleted:
                    return oSupply.SpecialFunctionUpdatePlannedCompleted(ds, updateOption);
                case eSpecialFunctionCategory.SocialInsurance:
                    return oSupply.SpecialFunctionUpdateSocialInsurance(ds, updateOption);
                case eSpecialFunctionCategory.Zipcode:
                    return oSupply.SpecialFunctionUpdateZipcode(ds);
                case eSpecialFunctionCategory.SocialInsuranceOffices:
                    return oSupply.SpecialFunctionUpdateSocialInsuranceOffices(ds);
                case eSpecialFunctionCategory.Orthodontic:
                    return oSupply.SpecialFunctionUpdateOrthodontic(ds, updateOption);
                // This is the one category this switch handles beyond the OpusBuild overload.
                case eSpecialFunctionCategory.NationalRegistryData:
                    return oSupply.SpecialFunctionUpdateNationalRegistryData(ds);
                case eSpecialFunctionCategory.Material:
                    return oSupply.SpecialFunctionUpdateMaterial(ds);
                case eSpecialFunctionCategory.SetPermissionGroupDefault:
                    return oSupply.SpecialFunctionSetPermissionGroupDefault(ds);
                // A false result means either a category with no case or a false returned by
                // Supply, and the two are not distinguished.
                default:
                    return false;
            }
        }
        #endregion /SpecialFunctionUpdate
    }
}
