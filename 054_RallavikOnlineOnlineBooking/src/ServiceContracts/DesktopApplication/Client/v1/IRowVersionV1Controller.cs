/*
 * Returns the row version bytes of the database with the given Guid.
 */
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface IRowVersionV1Controller
{
    byte[] GetOpusDatabaseRowVersion(Guid id);
}
