/*
 * Reads links between patients and guardian actors through lnkPatientGuardian. GetGuardian builds
 * a Guardian for one personal identification. For each given patient it first finds the linked
 * guardian ActorID and then reads that link's access flag, so it runs two queries per patient.
 * GetGuardiansForPatient lists every guardian linked to one patient.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class GuardianRepository : RepositoryBase<Guardian, PersonalIdentification>, IGuardianRepository
    {
        private const string HasAccessQuery = @"SELECT
                lnk.GuardianAccess as HasAccess
            FROM
                lnkPatientGuardian lnk
            WHERE
                lnk.Guardian_ID = @gid
                AND lnk.Patient_ID = @pid;";

        private const string FindGuardianIdQuery = @"SELECT 
                p.ActorID
            FROM 
                MainActor p
                    JOIN lnkPatientGuardian lnk
                        ON p.ActorID = lnk.Guardian_ID
                        AND lnk.Patient_ID = @pid
            WHERE p.BirthDate = @birthDate
                AND p.PersonalNo = @extraDigits
                AND p.ActorType = 2;";

        private const string GetPatientGuardiansQuery = @"SELECT
                lnk.GuardianAccess AS HasAccess,
                lnk.GuardianSMS AS SendSms,
                lnk.GuardianType AS GuardianType,
				m.Mobile AS MobilePhoneNumber,
                m.Email AS EMail,
                m.FirstName AS FirstName,
                m.LastName AS LastName,
                m.BirthDate AS BirthDate,
                m.PersonalNo AS ExtraDigits
            FROM MainActor m
                JOIN lnkPatientGuardian lnk
                    ON m.ActorID = lnk.Guardian_ID
            WHERE lnk.Patient_ID = @id;";

        public GuardianRepository(IDbContext context) : base(context)
        {
        }

        public Guardian GetGuardian(PersonalIdentification guardianPersonalNumber, IEnumerable<Patient> patients)
        {
            var guardianPatients = new List<GuardianPatient>();
            foreach (var patient in patients)
            {
                // Matches the birth date and extra digits against MainActor rows with ActorType 2
                // that are linked to this patient. When none match, FirstOrDefault yields 0.
                var guardianId = GetGuardianId(guardianPersonalNumber, patient);
                // When no link row matches, FirstOrDefault leaves GuardianAccess false.
                var gp = new GuardianPatient()
                {
                    Patient = patient,
                    GuardianAccess = _context.Query<bool>(HasAccessQuery, new { pid = patient.Id, gid = guardianId }).FirstOrDefault()
                };
                guardianPatients.Add(gp);
            }

            // An empty patients sequence still yields a Guardian, with an empty Patients list and
            // the given identification as Id.
            return new Guardian()
            {
                Patients = guardianPatients,
                Id = guardianPersonalNumber
            };
        }

        public IEnumerable<PatientGuardian> GetGuardiansForPatient(Patient patient)
        {
            // Splitting at BirthDate sends BirthDate and ExtraDigits into a
            // PersonalIdentification, which becomes the guardian's Id. All other columns fill
            // PatientGuardian, so those two columns must stay last in the SELECT.
            return _context.Query<PatientGuardian, PersonalIdentification, PatientGuardian>(GetPatientGuardiansQuery, (patientGuardian, personalInfo) =>
            {
                patientGuardian.Id = personalInfo;
                return patientGuardian;
            }, new { id = patient.Id }, splitOn: "BirthDate");
        }

        #region Private methods

        private int GetGuardianId(PersonalIdentification ssn, Patient patient)
        {
            return _context.Query<int>(
                    FindGuardianIdQuery,
                    new
                    {
                        birthDate = ssn.BirthDate,
                        extraDigits = ssn.ExtraDigits,
                        pid = patient.Id
                    }).FirstOrDefault();
        }

        #endregion
    }
}
