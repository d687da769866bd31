using System;

namespace OPUS.Main
{
    /// <summary>
    /// Used only in use of edikt services.
    /// Represents an edikt code
    /// </summary>
    [Serializable]
    public enum ePatientClassFI
    {
        /// <summary>
        /// None.
        /// </summary>
        None = 0,
        /// <summary>
        /// 1 - NoInsurance - Ikke trygdet.
        /// </summary>
        NoInsurance = 1,
        /// <summary>
        /// 2 - Insurance - Trygdet.
        /// </summary>
        Insurance = 2,
        /// <summary>
        /// 3 - Frontveteran.
        /// </summary>
        Frontveteran = 3

    }
}
