/*
 * Declares a single operation that fetches BookingDrabevik entries for a whole set of patients at
 * once, filtered by a BookingSelectionModeEnum.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The BookingControllerDrabevik members the services call.
    /// </summary>
    public interface IBookingControllerDrabevik
    {
        IEnumerable<BookingDrabevik> GetBookings(IEnumerable<Patient> patients, BookingSelectionModeEnum selectionMode);
    }
}
