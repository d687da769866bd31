/*
 * Values that identify and reach one terminal. The factory receives this object when it builds
 * device and query instances.
 */
namespace Rallavik.Service.ApplicationServices.Features.PayTerminals;

public class PayTerminalSettings
{
    public string Configuration { get; set; }
    public string TerminalId { get; set; }
    public string IpAddress { get; set; }
    public PayTerminalTypeCloud Type { get; set; }
    public string OperatorId { get; set; }
    public string ExtraId { get; set; }
}
