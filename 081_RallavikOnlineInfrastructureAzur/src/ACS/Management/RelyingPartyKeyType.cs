// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values: Symmetric 0, X509Certificate 1; reordering changes their numbers.
    /// </summary>
    public enum RelyingPartyKeyType
    {
        Symmetric, 
        X509Certificate
    }
}
