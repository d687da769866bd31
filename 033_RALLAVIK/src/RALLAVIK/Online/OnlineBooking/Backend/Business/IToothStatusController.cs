/*
 * Contract that reads a patient's current tooth statuses and the treatments recorded for one
 * tooth, chosen by its number.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Mouth;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface IToothStatusController {
        IEnumerable<ToothStatus> GetCurrentStatus(PersonalIdentification identification);

        ToothTreatments GetTreatmentsForTooth(PersonalIdentification identification, int toothNumber);
    }
}
