/*
 * Declares the signature question a payment terminal hub must answer.
 */
namespace Rallavik.Service.Infrastructure.PayTerminals;

public interface IPayTerminalHub
{
    Task<bool> GetSignatureAnswer();
}
