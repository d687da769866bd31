/*
 * Scans a document. Send applies the license credentials from Data, then scans with the scanner
 * named in Data.Name and returns the service's ScanFileResult.
 */
using Rallavik.Service.ApplicationServices.Core;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using Rallavik.Service.Domain.Features.Printer;

namespace Rallavik.Service.ApplicationServices.Features.Printer;

public class ScanFile
{
    public class Query : OperationRequest
    {
        private readonly IScanService _scanService;

        public Query(IScanService scanService)
        {
            _scanService = scanService;
        }

        public ScannerDto Data { get; set; }

        public Result Send()
        {
            _scanService.ApplyLicenseKey(Data.Credentials);

            var result = _scanService.Scan(Data.Name);

            return new Result
            {
                File = result,
            };
        }
    }

    public class Result : OperationResponse
    {
        public ScanFileResult File { get; set; }
    }
}

/// <summary>
/// Input shared with GetScanners. Listing scanners uses only Credentials, while scanning also needs
/// Name.
/// </summary>
public class ScannerDto
{
    public string Name { get; set; }
    public ScannerCredentials Credentials { get; set; }
}
