/*
 * Plain holder for a terminal's id, IP address and name.
 */
namespace Rallavik.Service.ApplicationServices.Features.Payment.Model;
#nullable disable

public class BelrirexDevice
{
    public string TerminalId { get; set; }
    public string IpAddress { get; set; }
    public string Name { get; set; }
}
