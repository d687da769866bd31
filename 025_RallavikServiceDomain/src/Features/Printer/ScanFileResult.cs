namespace Rallavik.Service.Domain.Features.Printer;

/// <summary>
/// Scanned file returned with its name, type and raw bytes.
/// </summary>
public class ScanFileResult
{
    public string FileName { get; set; }
    public string FileType { get; set; }
    public byte[] Content { get; set; }
}
