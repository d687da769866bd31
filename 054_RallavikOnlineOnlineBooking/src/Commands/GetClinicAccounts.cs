/*
 * Pairs an empty request with a response listing clinic accounts as DTOs. The list has no default
 * value, so it is null until assigned.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetClinicAccounts
    {
        public class Request : Commands.Request
        {
        }

        public class Response : Commands.Response
        {
            public List<ClinicAccountDTO> Items { get; set; }
        }
    }
}
