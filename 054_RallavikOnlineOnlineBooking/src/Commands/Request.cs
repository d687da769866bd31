/*
 * Abstract root of every request, linking it to the messaging IRequest interface.
 */
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Messaging;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public abstract class Request : IRequest
    {
        protected Request() { }
    }
}
