/*
 * Contract returning treatments as an array; it takes no filtering parameters.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface ITreatmentController {
        Treatment[] GetTreatments();
    }
}
