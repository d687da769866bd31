/*
 * Empty SignalR hub; its clients are called through the ICloudConnectHub interface.
 */
using Microsoft.AspNetCore.SignalR;

namespace Rallavik.Service.Infrastructure;

public class CloudConnectHub : Hub<ICloudConnectHub>
{
}
