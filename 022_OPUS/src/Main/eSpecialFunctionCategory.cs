/*
 * Special-function categories, many known by two or more names that share one value: Diagnoses
 * equals ClinicalFindings, so turning a value back into text gives only one of its names.
 */
using System;

namespace OPUS.Main
{
	[Serializable]
    public enum eSpecialFunctionCategory
    {
        ClinicalFindings = 1,
        Diagnoses = 1,

        PlannedCompleted = 2,

        SocialInsurance = 3,
        SocialInsuranceRates = 3,

        Denmark = 4,

        AppointmentBookText = 5,
        AppointmentBookTexts = 5,

        BookingCategory = 6,
        BookingCategories = 6,

        Zipcode = 7,

        ICD10 = 8,

        SocialInsuranceOffices = 9,

        Orthodontic = 10,
        Orthodontics = 10,

        /// <summary>
        /// Four names share 11, so a switch can use only one of them as a case label.
        /// </summary>
        DefaultUserGroup = 11,
        SetPermissionGroupDefault = 11,
        // The restore of the default user groups under frmUserGroup's and frmUser's names.
        rpUserGroup = 11,
        SetActiveUsergroups = 11,

        NationalRegistryData = 12,

        MaterialRegister = 13,
        Material = 13,

        ICD10Diagnosis = 14,
    }
}
