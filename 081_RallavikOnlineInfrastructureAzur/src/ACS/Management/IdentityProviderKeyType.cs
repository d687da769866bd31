// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values follow order: ApplicationKey 0, Symmetric 1, X509Certificate 2.
    /// </summary>
    public enum IdentityProviderKeyType
    {
        ApplicationKey, 
        Symmetric, 
        X509Certificate
    }
}
