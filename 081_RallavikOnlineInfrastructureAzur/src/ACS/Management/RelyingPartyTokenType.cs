// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values follow order: SAML_1_1 0, SAML_2_0 1, SWT 2.
    /// </summary>
    public enum RelyingPartyTokenType
    {
        SAML_1_1, 
        SAML_2_0, 
        SWT
    }
}
