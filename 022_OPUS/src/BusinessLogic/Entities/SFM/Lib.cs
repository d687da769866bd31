using System;

namespace OPUS.BusinessLogic.Entities.SFM
{
    /// <summary>
    /// The class presents responses in SFM SAGA that have to do with Libs
    /// </summary>
    public class Lib
    {
        /// <summary>
        /// The class has no JSON attributes, so it is filled by code rather than by
        /// deserialization.
        /// </summary>
        public string Medication { get; set; }

        public string DosageLongText { get; set; }

        public string DosageShortText { get; set; }

        public string ApplicationArea { get; set; }

        public string Usage { get; set; }

        public bool Signed { get; set; }

        public Guid Id { get; set; }

        /// <summary>
        /// Non-nullable, so an unset value reads as DateTime.MinValue rather than null.
        /// </summary>
        public DateTime LastUpdate { get; set; }

        public Guid ProviderId { get; set; }

        public int EmployeeLicenseID { get; set; }
    }
}
