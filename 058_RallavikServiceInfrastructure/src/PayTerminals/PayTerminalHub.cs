/*
 * Records each newly connected client's connection id in the injected adapter, whose AskSignature
 * sends to the id stored there last.
 */
using System.Threading.Tasks;
using Microsoft.AspNetCore.SignalR;

namespace Rallavik.Service.Infrastructure.PayTerminals;

public class PayTerminalHub : Hub<IPayTerminalHub>
{
    private readonly PayTerminalConnectionAdapter _adapter;

    public PayTerminalHub(PayTerminalConnectionAdapter adapter)
    {
        _adapter = adapter;
    }
    
    public override Task OnConnectedAsync()
    {
        _adapter.ConnectionId = Context.ConnectionId;
        return base.OnConnectedAsync();
    }
}
