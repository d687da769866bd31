namespace Rallavik.Service.Infrastructure.Pki;

/// <summary>
/// Smart-card reader watched by the PKI hub; the implementation starts monitoring when it is created.
/// </summary>
public interface ISmartCardReader
{
}
