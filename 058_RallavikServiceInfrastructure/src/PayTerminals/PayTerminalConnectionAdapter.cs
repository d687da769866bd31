using Microsoft.AspNetCore.SignalR;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;

namespace Rallavik.Service.Infrastructure.PayTerminals;

/// <summary>
/// This class manages the connection between .NET and the payment terminal webpage.
/// While the communication is synchronous, the SignalR is asynchronous and generates HTTP request, that makes wow more
/// than 60 seconds to process the request.
/// 
/// We did replace the communication using by this class to synchronous, so we just generates INTERNAL error when the a communication error
/// occurs
///
/// https://stackoverflow.com/questions/58629063/why-does-signalr-throw-a-timeout-exception-even-though-the-hub-method-succeeded
/// </summary>
public class PayTerminalConnectionAdapter
{
    /// <summary>
    /// Sends signature prompts to the browser page connected through PayTerminalHub.
    /// </summary>
    private readonly IHubContext<PayTerminalHub, IPayTerminalHub> _context;

    public PayTerminalConnectionAdapter(IHubContext<PayTerminalHub, IPayTerminalHub> context)
    {
        _context = context;
    }

    /// <summary>
    /// Blocks the calling thread until the page answers, so the caller gets a plain bool.
    /// </summary>
    public bool AskSignature()
    {
        return _context.Clients.Client(ConnectionId).GetSignatureAnswer().GetAwaiter().GetResult();
    }

    /// <summary>
    /// Holds only one connection id: the last page to connect replaces any earlier one.
    /// </summary>
    public string ConnectionId { get; set; }
}
