/*
 * Carries options for one print job: printer name, copies, paper size and source numbers, custom
 * width and height, orientation and license key.
 */
namespace Rallavik.Service.Domain.Features.Printer;

public class PrintFileSettings
{
    public string PrinterName { get; set; }
    public int Copies { get; set; }
    public int PaperSize { get; set; }
    public int PaperSource { get; set; }
    public bool CustomSize { get; set; }
    public int Width { get; set; }
    public int Height { get; set; }
    public string Orientation { get; set; }
    public string LicenseKey { get; set; }
}
