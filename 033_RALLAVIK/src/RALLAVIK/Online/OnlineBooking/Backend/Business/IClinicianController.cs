/*
 * Contract returning, as an array, the clinicians of one given clinic.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface IClinicianController {
        Clinician[] GetCliniciansByClinic(Clinic pClinic);
    }
}
