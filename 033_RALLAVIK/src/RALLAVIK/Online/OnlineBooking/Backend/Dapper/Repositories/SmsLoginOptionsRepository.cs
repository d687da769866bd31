/*
 * Builds the SMS contact options for a person identified by birth date and personal number.
 * FindById creates a result holding the id, queries the mobile numbers tied to that identity and
 * keeps only those that are not blank. The query combines the patient's own mobile with the
 * mobiles of guardians flagged GuardianSMS. When the identity belongs to a guardian, it also
 * returns that guardian's mobile once for each linked patient with the flag set.
 */
using System.Linq;

using log4net;

using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class SmsLoginOptionsRepository
        :RepositoryBase<SmsLoginOptions, PersonalIdentification>, ISmsLoginOptionsRepository
    {
        public SmsLoginOptionsRepository(IDbContext context)
            :base(context)
        {
        }

        public override SmsLoginOptions FindById(PersonalIdentification id)
        {
            var result = new SmsLoginOptions { Id = id };

            var query = _context.Query<ContactOption>(FindPhoneNumberQuery, new
            {
                birthDate = id.BirthDate,
                personalNumber = id.ExtraDigits
            });

            // Null, empty or whitespace-only numbers are dropped, such as a patient with no mobile
            // stored, but the returned object still carries the id even when no number remains.
            result.ContactOptions.AddRange(query.Where(contact => !string.IsNullOrWhiteSpace(contact.ContactString)));
            return result;
        }

        /// <summary>
        /// UNION removes duplicate rows across the three parts, so the same number for the same
        /// patient and clinic appears once. ActorType 1 is matched as patient and ActorType 2 as
        /// guardian, and DatabaseId is taken from a single Application row.
        /// </summary>
        private const string FindPhoneNumberQuery = @"
SELECT patient.ActorID AS ContactId, patient.Mobile AS ContactString, c.RespBusiness_ID AS ClinicId,
    (SELECT TOP(1) DataBaseId FROM Application) AS DatabaseId
	
FROM MainActor patient
LEFT JOIN CustomerActor c ON (c.ActorID = patient.ActorID)
WHERE (patient.birthdate = @birthDate 
	AND patient.PersonalNo = @personalNumber)
	AND patient.ActorType =1

UNION

--patients Guardians
SELECT 
patient.ActorID AS ContactId, guardian.Mobile AS ContactString, c.RespBusiness_ID AS ClinicId,
    (SELECT TOP(1) DataBaseId FROM Application) AS DatabaseId
	
FROM MainActor patient
LEFT JOIN CustomerActor c ON (c.ActorID = patient.ActorID)
LEFT join lnkPatientGuardian lnk on lnk.Patient_ID = patient.ActorID
Left JOIN MainActor guardian on guardian.ActorID = lnk.Guardian_ID
WHERE (patient.birthdate = @birthDate 
	AND patient.PersonalNo = @personalNumber)
	AND patient.ActorType = 1
	and lnk.GuardianSMS = 1

--Guardians patients
UNION
SELECT 
patient.ActorID AS ContactId, guardian.Mobile AS ContactString, c.RespBusiness_ID AS ClinicId,
    (SELECT TOP(1) DataBaseId FROM Application) AS DatabaseId
	
FROM MainActor patient
LEFT JOIN CustomerActor c ON (c.ActorID = patient.ActorID)
LEFT join lnkPatientGuardian lnk on lnk.Patient_ID = patient.ActorID
Left JOIN MainActor guardian on guardian.ActorID = lnk.Guardian_ID
WHERE (guardian.birthdate = @birthDate 
	AND guardian.PersonalNo = @personalNumber)
	AND guardian.ActorType = 2
	and lnk.GuardianSMS = 1";
    }
}
