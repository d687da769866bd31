/*
 * Serves smart-card PKI requests. A GET reads certificate data using parameters bound from the
 * query string, and a POST signs a message taken from the body. Both delegate to feature objects
 * after receiving the scoped INetIdService.
 */
using System.Threading;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Mvc;
using static Rallavik.Service.ApplicationServices.Features.Pki.GetPkiCertificate;
using static Rallavik.Service.ApplicationServices.Features.Pki.SignMessage;
using Rallavik.Service.Domain.Features.Pki;

namespace Rallavik.Service.Wpf.Controllers;

[ApiController]
[Route("pki")]
public class PkiController : ControllerBase
{
    private readonly INetIdService _netIdService;

    public PkiController(INetIdService netIdService)
    {
        _netIdService = netIdService;
    }

    [HttpGet]
    [Route("certificate")]
    public async Task<JsonResult> Index([FromQuery] Query query, CancellationToken cancellationToken)
    {
        // Model binding cannot supply the service, so it is set on the bound query before
        // SendAsync runs; the signing command below follows the same order.
        query.NetIdService = _netIdService;
        var result = await query.SendAsync(cancellationToken);
        return new JsonResult(result);
    }

    [HttpPost]
    [Route("signMessage")]
    public JsonResult SignMessage([FromBody] Command command)
    {
        command.NetIdService = _netIdService;
        return new JsonResult(command.Send());
    }
}
