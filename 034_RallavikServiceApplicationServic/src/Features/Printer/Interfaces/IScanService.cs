/*
 * Scanner access: list scanner names, scan from a named scanner, and apply license credentials,
 * which both queries do first.
 */
using Rallavik.Service.Domain.Features.Printer;
using System.Collections.Generic;

namespace Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;

public interface IScanService
{
    ICollection<string> GetScanners();
    ScanFileResult Scan(string scannerName);
    void ApplyLicenseKey(ScannerCredentials credentials);
}
