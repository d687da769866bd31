using System;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Bitwise enums.
    /// </summary>
    [Serializable]
    public enum OpusPWType
    {
        Employee = 1,
        Business = Employee * 2,
        Business3 = Business * 2,
        Business4 = Business3 * 2,
        Login = Business4 * 2,
        BusinessEmployee = Login * 2,
        EmployeeEPrescription = BusinessEmployee * 2,
        // 007's UpgradeSupport (CheckPassword) passes its classic types OPUS_PW_Type under these names: worker (1) is the
        // employee, company (2) the business, the super passwords 3 (turnover) and 4 (card) the business passwords 3
        // and 4 (056's Password 3/4 menu items), login (5) the login, company-worker (6) business-or-employee.
        cPW_Worker = Employee,
        cPW_Company = Business,
        cPW_Super_Oms = Business3,
        cPW_Super_FimaKort = Business4,
        cPW_Login = Login,
        cPW_CompanyWorker = BusinessEmployee,
        // 056's main window asks the active provider's password and the prescription password under these names.
        ActiveEmployee = Employee,
        Prescription = EmployeeEPrescription,
        // 018's health declaration: the active employee signs it (frmHealth.sign stores ActiveEmployee as SignEmployee_ID)
        SignHealth = Employee,
        // 018's frmMunicipalityTypeSupport: the provider's own password, and the statistics password the business and
        // organisation selections share (the turnover super password, Business3, as cPW_Super_Oms)
        OpusDentalProvider = Employee,
        OpusDentalStatistics = Business3,
        // 006's remittance window: a student's referral is sent on the clinic administrator's (the business's) password
        PW_TYPE_ADMIN = Business
    }
}
