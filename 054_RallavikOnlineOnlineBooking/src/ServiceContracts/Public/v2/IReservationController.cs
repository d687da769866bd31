/*
 * Version 2 contract to reserve a time slot, delete a reservation by int id, or check whether a
 * slot is available.
 */
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.v2
{
    public interface IReservationController
    {
        int MakeReservation(TimeSlotDTO slotToReserve);
        int DeleteReservation(int reservationId);
        bool IsTimeAvailable(TimeSlotDTO timeSlotToCheck);

    }
}
