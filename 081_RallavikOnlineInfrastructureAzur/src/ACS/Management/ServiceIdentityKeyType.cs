// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values follow order: Password 0, Symmetric 1, X509Certificate 2.
    /// </summary>
    public enum ServiceIdentityKeyType
    {
        Password, Symmetric, X509Certificate
    }
}
