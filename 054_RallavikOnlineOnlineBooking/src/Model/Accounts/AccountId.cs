using System;

namespace Rallavik.Online.OnlineBooking.Model.Accounts
{
    /// <summary>
    /// Account unique identifier. Represented by <see cref="Guid"/>.
    /// </summary>
    /// <param name="Value">Account Id.</param>
    public record AccountId(Guid Value);
}
