/*
 * Data-access contract for int-keyed patients. It adds lookup by personal identification and
 * guardian access between two identified people.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Mouth;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IPatientRepository : IRepository<Patient, int>
    {
        Patient FindBySSN (PersonalIdentification ssn);
        /// <summary>
        /// Takes hasAccess and returns a bool, so one call either grants or revokes access.
        /// </summary>
        bool SetGuardianAccess(PersonalIdentification patientSSN, PersonalIdentification guardianSSN, bool hasAccess);
        IEnumerable<Patient> GetGuardianPatients(PersonalIdentification ssn);
    }
}
