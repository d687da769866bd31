/*
 * Routes printing and scanning requests under printers/. Settings and paper size come from
 * parameterless or query-string feature queries, while printing and scanning take JSON bodies and
 * are handed the scoped IPrintService or IScanService. Every action is synchronous and returns the
 * feature result as JSON.
 */
using Microsoft.AspNetCore.Mvc;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using static Rallavik.Service.ApplicationServices.Features.Printer.PrintFile;

namespace Rallavik.Service.Wpf.Controllers;

/// <summary>
/// There is no class-level route attribute, so each action carries its full printers/ path.
/// </summary>
[ApiController]
public class PrinterSettingsController : ControllerBase
{
    private readonly IPrintService _printService;
    private readonly IScanService _scanService;

    public PrinterSettingsController(IPrintService printService, IScanService scanService)
    {
        _printService = printService;
        _scanService = scanService;
    }
    
    [HttpGet]
    [Route("printers/getPrinterSettings")]
    public JsonResult Get()
    {
        var result = new Rallavik.Service.ApplicationServices.Features.Printer.GetPrinterSettings.Query().Send();
        return new JsonResult(result);
    }

    [HttpGet]
    [Route("printers/getPaperSize")]
    public JsonResult GetPaperSize(string printerName, int index)
    {
        // printerName and index come from the query string; an absent index binds to 0 and an
        // absent printerName binds to null.
        var result = new Rallavik.Service.ApplicationServices.Features.Printer.GetPaperSize.Query
        {
            PrinterName = printerName,
            Index = index
        }.Send();
        
        return new JsonResult(result);
    }
    
    [HttpPost]
    [Route("printers/print")]
    public JsonResult Print([FromBody] Rallavik.Service.ApplicationServices.Features.Printer.PrintPdfDto dto)
    {
        // Command is PrintFile.Command from the using static directive; the print service must be
        // set alongside the PDF payload.
        var result = new Command
        {
            PdfFileContent = dto,
            PrintService = _printService
        }.Send();

        return new JsonResult(result);
    }
    
    [HttpPost]
    [Route("printers/getScanners")]
    public JsonResult GetScanners([FromBody] Rallavik.Service.ApplicationServices.Features.Printer.ScannerDto dto)
    {
        // Listing scanners is a POST because it takes a ScannerDto body; ScanFile below receives
        // the same DTO shape.
        var result = new Rallavik.Service.ApplicationServices.Features.Printer.GetScanners.Query(_scanService)
        {
            Data = dto
        }.Send();

        return new JsonResult(result);
    }

    [HttpPost]
    [Route("printers/scan")]
    public JsonResult Scan([FromBody] Rallavik.Service.ApplicationServices.Features.Printer.ScannerDto dto)
    {
        var result = new Rallavik.Service.ApplicationServices.Features.Printer.ScanFile.Query(_scanService)
        {
            Data = dto
        }.Send();
        
        return new JsonResult(result);
    }
}
