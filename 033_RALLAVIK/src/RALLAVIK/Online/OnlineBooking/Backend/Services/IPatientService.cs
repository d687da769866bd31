/*
 * Declares lookups of Entities.Orm Patient records: one takes a single integer, and the other
 * takes a sequence of patient IDs.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public interface IPatientService
    {
        Patient GetPatient(int clinicianId);
        IEnumerable<Patient> GetPatients(IEnumerable<int> patientIds);
    }
}
