/*
 * Contract exposing a settable certificate plus methods returning security and SAML token strings.
 */
namespace Rallavik.Online.Infrastructure.Authentication
{
    public interface IClientAuthentication
    {
        string RetrieveSecurityToken();
        PrivateCertificate Certificate { get; set; }
        string CreateSamlToken();
    }
}
