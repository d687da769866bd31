/*
 * Declares a backend authentication service holding an account ID, certificate and token, which
 * can retrieve security tokens and create SAML tokens.
 */
namespace Rallavik.Online.Infrastructure.Authentication
{
    public interface IBackendAuthenticationService
    {
        string RetrieveSecurityToken();

        System.Guid AccountId { get; set; }
        PrivateCertificate Certificate { get; set; }
        string CreateSamlToken();
        string Token { get; set; }
    }
}
