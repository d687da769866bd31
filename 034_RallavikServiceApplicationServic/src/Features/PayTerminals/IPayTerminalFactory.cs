/*
 * Builds either a transaction device or a query object from the same terminal settings.
 */
namespace Rallavik.Service.ApplicationServices.Features.PayTerminals;

public interface IPayTerminalFactory
{
    IPayTerminalDevice CreatePayTerminalInstance(PayTerminalSettings type);
    IPayTerminalSettings CreatePayTerminal(PayTerminalSettings type);
}
