/*
 * Declares what a service response carries: a database ID, plus an error code, message, stack
 * trace and flag.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.Infrastructure.Messaging
{
    public interface IResponse
    {
        [DataMember(Order = 4)]
        Guid RallavikDatabaseID { get; set; }

        int ErrorCode { get; set; }
        string ErrorMessage { get; set; }
        string ErrorStackTrace { get; set; }
        bool HasError { get; set; }
    }
}
