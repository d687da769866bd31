/*
 * Reports the local machine: Query.Send reads Environment.MachineName into Name. Send never fills
 * HostName or ClientName, so they stay null, and the inherited ErrorMessage also stays unset.
 */
using Rallavik.Service.ApplicationServices.Core;
using System;

namespace Rallavik.Service.ApplicationServices.Features.Computer;

public class GetComputerName
{
    public class Query
    {
        public Result Send()
        {
            var computerName = Environment.MachineName;

            return new Result
            {
                Name = computerName,
            };
        }
    }

    public class Result : OperationResponse
    {
        public string Name { get; set; }
        public string HostName { get; set; }
        public string ClientName { get; set; }
    }
}
