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
        EmployeeEPrescription = BusinessEmployee * 2
    }
}
