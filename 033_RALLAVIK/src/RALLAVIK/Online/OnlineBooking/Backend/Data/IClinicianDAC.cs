/*
 * Clinician access contract: lookups by employee id, clinicians per clinic as an IQueryable, and
 * two lookups per employee that may return null.
 */
using System.Linq;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public interface IClinicianDAC
    {
        Clinician GetActiveClinicianById(int employeeId);
        Clinician GetClinicianById(int employeeId);

        IQueryable<Clinician> GetCliniciansByClinic(Clinic clinic);

        int? GetPrideEmployee1(int employeeId);
        int? GetPrideEmployee2(int employeeId);
    }
}
