/*
 * Lists the available scanners. Send first applies the license credentials from Data to the scan
 * service, then returns the service's scanner names. Data must be set before Send, and the license
 * step runs on every call, ahead of GetScanners.
 */
using Rallavik.Service.ApplicationServices.Core;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using System.Collections.Generic;

namespace Rallavik.Service.ApplicationServices.Features.Printer;

public class GetScanners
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

            var result = _scanService.GetScanners();

            return new Result
            {
                Scanners = result,
            };
        }
    }

    public class Result : OperationResponse
    {
        public ICollection<string> Scanners { get; set; }
    }
}
