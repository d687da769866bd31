/*
 * Reads patients and guardian links from the Patient, MainActor and lnkPatientGuardian tables, and
 * updates a guardian's access to one patient. Patient reads map each row into two types split at
 * the BirthDate column: the columns before it fill the Patient, and BirthDate with ExtraDigits
 * fill a PersonalIdentification that becomes PersonalNumber. Guardian lookups start from an
 * identification number. GetGuardianPatients first resolves every matching guardian ID and then
 * reads those guardians' patients. SetGuardianAccess resolves the patient, then the guardian
 * linked to that patient, and then runs the update.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class PatientRepository : RepositoryBase<Patient, int>, IPatientRepository
    {
        #region Queries
		/// <summary>
		/// Column aliases must match the Patient property names, including the Adress1 and Adress2
		/// spellings. BirthDate and ExtraDigits stay last because the mapping splits there.
		/// </summary>
		private const string FindBySSNQuery =
            @"SELECT 
                p.ActorID AS Id,
                p.FirstName AS FirstName,
                p.LastName AS LastName,
                p.Address1 AS Adress1,
                p.Address2 AS Adress2,
                p.PostalCode AS PostalCode,
                p.City AS City,
                p.Email AS Email,
                p.Mobile AS MobilePhoneNumber,
                p.MunicipalityCode AS MunicipalityCode,
                p.SMS AS SMS,
                p.RespBusiness_ID AS RespBusiness_ID,
                p.BirthDate AS BirthDate,
                p.PersonalNo AS ExtraDigits
            FROM Patient p 
            WHERE p.BirthDate = @birthDate 
                AND p.PersonalNo = @ExtraDigits 
                AND p.ActorType = 1";

        /// <summary>
        /// Can return several IDs when more than one ActorType 2 row shares the birth date and
        /// extra digits, and GetGuardianIds keeps all of them.
        /// </summary>
        private const string FindGuardianIdBySSNQuery =
            @"SELECT 
                p.ActorID
            FROM 
                MainActor p
            WHERE p.BirthDate = @birthDate
                AND p.PersonalNo = @extraDigits
                AND p.ActorType = 2;";

        /// <summary>
        /// The join limits the match to a guardian linked to the given patient, so a guardian with
        /// the right identification but no link yields no row.
        /// </summary>
        private const string FindGuardianIdBySSNAndPatientQuery =
            @"SELECT 
                p.ActorID
            FROM 
                MainActor p
                    JOIN lnkPatientGuardian lnk
                        ON p.ActorID = lnk.Guardian_ID
                        AND lnk.Patient_ID = @pid
            WHERE p.BirthDate = @birthDate
                AND p.PersonalNo = @extraDigits
                AND p.ActorType = 2;";

        private const string FindByIdQuery =
            @"SELECT 
                p.ActorID AS Id,
                p.FirstName AS FirstName,
                p.LastName AS LastName,
                p.Address1 AS Adress1,
                p.Address2 AS Adress2,
                p.PostalCode AS PostalCode,
                p.City AS City,
                p.Email AS Email,
                p.Mobile AS MobilePhoneNumber,
                p.MunicipalityCode AS MunicipalityCode,
                p.SMS AS SMS,
                p.RespBusiness_ID AS RespBusiness_ID,
                p.BirthDate AS BirthDate,
                p.PersonalNo AS ExtraDigits
            FROM Patient p 
            WHERE p.ActorID = @Id
                AND p.ActorType = 1";

        /// <summary>
        /// The access flag and the SMS flag receive the same value, and a row is touched only where
        /// this exact patient and guardian pair is linked.
        /// </summary>
        private const string SetAccessCommand =
            @"
            UPDATE lnkPatientGuardian 
            SET GuardianAccess = @hasAccess, 
                GuardianSMS = @hasAccess
            WHERE Patient_ID = @patientId 
                AND Guardian_ID = @guardianId;
            ";

        /// <summary>
        /// A patient linked to two of the listed guardians comes back once per link. GuardianAccess
        /// lies before BirthDate, so it falls in the Patient part of the split.
        /// </summary>
        private const string SelectPatientsByGuardianQuery =
            @"
            SELECT 
                p.ActorID AS Id,
                p.FirstName AS FirstName,
                p.LastName AS LastName,
                p.Address1 AS Adress1,
                p.Address2 AS Adress2,
                p.PostalCode AS PostalCode,
                p.City AS City,
                p.Email AS Email,
                p.Mobile AS MobilePhoneNumber,
                p.MunicipalityCode AS MunicipalityCode,
                p.SMS AS SMS,
                p.RespBusiness_ID AS RespBusiness_ID, 
                lnk.GuardianAccess,
                p.BirthDate AS BirthDate,
                p.PersonalNo AS ExtraDigits 
            FROM    
                Patient p
                    JOIN lnkPatientGuardian lnk
                        ON lnk.Patient_ID = p.ActorID
            WHERE 
                lnk.Guardian_ID IN @guardianIds;";

        private const string GetPersonalNoFromIdQuery = @"
            SELECT
                p.DisplayedPersonalNo AS BirthDate
            FROM
                Patient p
            WHERE
                p.ActorID = @pid
                AND p.ActorType = 1";


        #endregion

        #region Constructors

        public PatientRepository(IDbContext context)
            : base(context)
        {

        }
        #endregion Constructors


        #region IPatientRepository Members

        /// <summary>
        /// The identification is rebuilt from the argument rather than from the mapped record. It
        /// holds the same values because the WHERE clause matched them. Returns null when nothing
        /// matches.
        /// </summary>
        public Patient FindBySSN(PersonalIdentification ssn)
        {
            return _context.Query<Patient, PersonalIdentification, Patient>(
                FindBySSNQuery,
                (patient, personalNo) =>
                {
                    patient.PersonalNumber = new PersonalIdentification(ssn.BirthDate, ssn.ExtraDigits);
                    return patient;
                },
                ssn,
                "BirthDate")
                .FirstOrDefault();
        }

        /// <summary>
        /// The mapped BirthDate and ExtraDigits become PersonalNumber directly. Returns null when
        /// no ActorType 1 row has this ID.
        /// </summary>
        public override Patient FindById(int id)
        {
            return _context.Query<Patient, PersonalIdentification, Patient>(
                FindByIdQuery,
                (patient, personalNumber) =>
                {
                    patient.PersonalNumber = personalNumber;
                    return patient;
                },
                new { Id = id },
                "BirthDate")
                .FirstOrDefault();
        }

        /// <summary>
        /// Takes two round trips: guardian IDs are resolved first, and the resulting list is then
        /// passed as the value for the IN clause of the patient query.
        /// </summary>
        public IEnumerable<Patient> GetGuardianPatients(PersonalIdentification guardianPersonalNumber)
        {
            List<int> guardianIds = GetGuardianIds(guardianPersonalNumber);

            List<Patient> results = new List<Patient>();

            results.AddRange(
                    _context.Query<Patient, PersonalIdentification, Patient>(
                        SelectPatientsByGuardianQuery,
                        (patient, personalNumber) =>
                        {
                            patient.PersonalNumber = personalNumber;
                            return patient;
                        },
                        new { guardianIds },
                        "BirthDate").ToList());

            return results;

        }

        public bool SetGuardianAccess(PersonalIdentification patientSSN, PersonalIdentification guardianSSN, bool hasAccess)
        {
            // FindBySSN returns null for an unknown patient, and no row can be updated then.
            Patient patient = FindBySSN(patientSSN);
            if (patient == null)
            {
                return false;
            }
            // FirstOrDefault yields 0 when the guardian is not linked to this patient, and that 0
            // is passed to the update as the guardian ID.
            int guardianId = GetGuardianId(guardianSSN, patient);

            int affectedRows = _context.Execute(
                SetAccessCommand,
                new
                {
                    patientId = patient.Id,
                    guardianId,
                    hasAccess
                });

            // True only when the update touched at least one link row.
            return affectedRows > 0;
        }

        private int GetGuardianId(PersonalIdentification ssn, Patient patient)
        {
            return _context.Query<int>(
                    FindGuardianIdBySSNAndPatientQuery,
                    new
                    {
                        birthDate = ssn.BirthDate,
                        extraDigits = ssn.ExtraDigits,
                        pid = patient.Id
                    })
                .FirstOrDefault();
        }

        private List<int> GetGuardianIds(PersonalIdentification guardianPersonalNumber)
        {
            return _context.Query<int>(
                        FindGuardianIdBySSNQuery,
                        new
                        {
                            birthDate = guardianPersonalNumber.BirthDate,
                            extraDigits = guardianPersonalNumber.ExtraDigits
                        }).ToList();
        }

        #endregion
    }
}
