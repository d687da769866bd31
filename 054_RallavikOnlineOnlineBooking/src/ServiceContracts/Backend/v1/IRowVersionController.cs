/*
 * Backend contract that returns a database's row version as raw bytes, looked up by Guid.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IRowVersionController
    {
        byte[] GetOpusDatabaseRowVersion(Guid id);
    }
}
