/*
 * Pairs a database id with its on-premise address string.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class RallavikDatabaseOnPremiseAddress
    {
        public Guid RallavikDatabaseId { get; set; }
        public string OnPremiseAddress { get; set; }
    }
}
