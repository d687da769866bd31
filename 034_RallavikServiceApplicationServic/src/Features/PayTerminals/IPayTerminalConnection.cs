/*
 * Shared contract giving every terminal object read-write access to its settings.
 */
namespace Rallavik.Service.ApplicationServices.Features.PayTerminals;

public interface IPayTerminalConnection
{
    PayTerminalSettings Settings { get; set; }
}
