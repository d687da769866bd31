/*
 * Exposes payment-terminal operations as POST actions. Each action wraps the JSON body in a
 * feature query or command, gives it the injected IPayTerminalFactory, awaits Send with the
 * request's cancellation token and returns the feature result as JSON. Errors are not handled here
 * and propagate to ExceptionHandlingMiddleware.
 */
using System.Threading;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Mvc;
using Rallavik.Service.ApplicationServices.Features.Payment;
using static Rallavik.Service.ApplicationServices.Features.Payment.GetTerminalInfo;
using Rallavik.Service.ApplicationServices.Features.Payment.Model;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;

namespace Rallavik.Service.Wpf.Controllers;

[ApiController]
[Route("payment")]
public class PaymentController : ControllerBase
{
    /// <summary>
    /// The features are created with new rather than resolved from DI, so this scoped factory must
    /// be passed into each one explicitly.
    /// </summary>
    private readonly IPayTerminalFactory _factory;
    public PaymentController(IPayTerminalFactory factory)
    {
        _factory = factory;
    }

    [HttpPost]
    [Route("terminals/info")]
    public async Task<JsonResult> DetailedInfoAsync([FromBody] PayTerminalSettings settings, CancellationToken token)
    {
        // Query here is GetTerminalInfo.Query, brought in by the using static directive.
        var result = await new Query(_factory)
        {
            Settings = settings
        }.Send(token);
        
        return new JsonResult(result);
    }

    [HttpPost]
    [Route("payWithCard")]
    public async Task<JsonResult> PayWithCardAsync([FromBody] PayDto payment, CancellationToken token)
    {
        var result = await new Rallavik.Service.ApplicationServices.Features.Payment.PayWithCard.Command(_factory)
        {
            PaymentDto = payment
        }.Send(token);

        return new JsonResult(result);
    }

    [HttpPost]
    [Route("reconciliation")]
    public async Task<JsonResult> ReconciliationAsync([FromBody] PayTerminalSettings settings, CancellationToken token)
    {
        var result = await new Rallavik.Service.ApplicationServices.Features.Payment.CreateReconciliation.Command(_factory)
        {
            Settings = settings
        }.Send(token);

        return new JsonResult(result);
    }
}
