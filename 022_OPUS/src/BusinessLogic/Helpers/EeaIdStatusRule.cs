using System;

namespace OPUS.BusinessLogic.Helpers
{
    public static class EeaIdStatusRule
    {
        // No birth date or no 5-digit personal number -> BirthDateAndNameOnly,
        // otherwise DNumber when the patient has one, else Fnr.
        public static EeaIdStatus FromPatient(DateTime? birthDate, string personalNo, bool hasDNumber)
        {
            // DateTime.MinValue counts as a missing birth date. A null personal number counts as
            // length 0, and "1234" or "123456" fail the exact length of 5.
            if (!birthDate.HasValue || birthDate.Value == DateTime.MinValue || (personalNo ?? "").Length != 5)
            {
                return EeaIdStatus.BirthDateAndNameOnly;
            }

            // The identity number is known from here on; hasDNumber only picks between the two
            // identified statuses.
            if (!hasDNumber)
            {
                return EeaIdStatus.Fnr;
            }

            return EeaIdStatus.DNumber;
        }
    }
}
