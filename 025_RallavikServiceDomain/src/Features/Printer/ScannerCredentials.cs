namespace Rallavik.Service.Domain.Features.Printer;

/// <summary>
/// License id and secret for the scanner component.
/// </summary>
public class ScannerCredentials
{
    public string LicenseId { get; set; }
    public string LicenseSecret { get; set; }
}
