/*
 * Plain record of one guardianship with guardian identity, scope flags and a validity window; it
 * has no methods.
 */
using System;
namespace Rallavik.Privilix.Commands
{
    public class PSGuardianship
    {
        public string GuardianshipType;
        public string Office;
        public string GuardianIdentificationNumber;
        public string GuardianName;
        public string GuardianFirstName;
        public string GuardianLastName;
        public DateTime? GuardianBirthDate;
        public Boolean IsGuardianshipInPersonalScope;
        public string GuardianServiceArea;
        public Boolean IsValid;
        /// <summary>
        /// Nullable bounds leave an open end as null; IsValid is stored separately, not derived
        /// from them.
        /// </summary>
        public DateTime? ValidFrom;
        public DateTime? ValidTo;
        public string Reason;
        public Boolean IsTemporary;
        
        
    }
}
