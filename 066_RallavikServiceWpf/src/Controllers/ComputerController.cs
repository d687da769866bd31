/*
 * Answers small GET probes under the computer route: the machine name from a feature query, the
 * installed version, the port the request arrived on, and a constant true, so any reply at all
 * tells the caller the service is reachable.
 */
using System;
using Microsoft.AspNetCore.Mvc;
using Rallavik.Windows.Utilities;

namespace Rallavik.Service.Wpf.Controllers;

[ApiController]
[Route("computer")]
public class ComputerController : ControllerBase
{
    [HttpGet]
    public JsonResult Index()
    {
        var result = new ApplicationServices.Features.Computer.GetComputerName.Query().Send();
        return new JsonResult(result);
    }

    /// <summary>
    /// Required if Pms CloudConnect is installed on different computer than Pms
    /// </summary>
    [HttpGet]
    [Route("getVersion")]
    public JsonResult GetInstalledVersion()
    {
        var result = new { Version = VersionService.Version.ToString() };
        return new JsonResult(result);
    }

    [HttpGet]
    [Route("getPort")]
    public JsonResult GetPort()
    {
        // The port comes from the request's Host header, so a client calling localhost:5000 gets
        // 5000, and a Host without an explicit port yields null.
        var result = new { Port = HttpContext.Request.Host.Port };
        return new JsonResult(result);
    }

    [HttpGet]
    [Route("isInstalled")]
    public JsonResult IsInstalled()
    {
        return new JsonResult(true);
    }
}
