/*
 * Read-only contract returning clinics as an array and clinic accounts as a list of transfer
 * objects.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface IClinicController {
        Clinic[] GetClinics();
        List<ClinicAccountDTO> GetClinicAccounts();
    }
}
