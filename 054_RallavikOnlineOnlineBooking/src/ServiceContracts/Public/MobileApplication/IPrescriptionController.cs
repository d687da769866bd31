/*
 * Mobile application contract that lists PrescriptionDTO items for one personal identification.
 * Unlike its sibling, its namespace has no version segment.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Prescription.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MobileApplication
{
    public interface IPrescriptionController
    {
        IEnumerable<PrescriptionDTO> GetPrescriptions(PersonalIdentification personalId);
    }
}
