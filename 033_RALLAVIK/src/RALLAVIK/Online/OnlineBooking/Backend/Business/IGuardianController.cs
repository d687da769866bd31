/*
 * Declares the guardian contract: looking up one Guardian by personal identification, and listing
 * BookingDrabevik entries for a guardian's identification under a selection mode.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The GuardianController members the services call.
    /// </summary>
    public interface IGuardianController
    {
        Guardian GetGuardian(PersonalIdentification guardianPersonalNumber);
        /// <summary>
        /// Enums.BookingSelectionModeEnum resolves through the enclosing
        /// Rallavik.Online.OnlineBooking namespace, since this file has no using for Enums.
        /// </summary>
        IEnumerable<BookingDrabevik> GetGuardianBookings(PersonalIdentification guardianSSN, Enums.BookingSelectionModeEnum selectionMode);
    }
}
