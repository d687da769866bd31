/*
 * Guardian repository keyed by personal identification; it finds a guardian among given patients
 * and lists a patient's guardians.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IGuardianRepository : IRepository<Guardian, PersonalIdentification> {
        Guardian GetGuardian(PersonalIdentification guardianPersonalNumber, IEnumerable<Patient> patients);
        IEnumerable<PatientGuardian> GetGuardiansForPatient(Patient patient);
    }
}
