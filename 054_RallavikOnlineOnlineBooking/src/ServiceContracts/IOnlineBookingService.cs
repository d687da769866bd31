/*
 * WCF contract where each command arrives as an IRequest plus a target database Guid.
 * ServiceKnownType calls KnownCommandTypeHelper.GetKnownCommands to list the concrete types WCF
 * may serialize.
 */
using System;
using Rallavik.Online.OnlineBooking.Commands;
using System.ServiceModel;
using Rallavik.Online.Infrastructure.Messaging;

namespace Rallavik.Online.OnlineBooking.ServiceContracts;

[ServiceContract]
[ServiceKnownType("GetKnownCommands", typeof(KnownCommandTypeHelper))]
public interface IOnlineBookingService
{
    [OperationContract]
    PingResponse Ping();

    [OperationContract]
    IResponse ProcessCommand(IRequest pRequest, Guid opusdatabaseID);
}
