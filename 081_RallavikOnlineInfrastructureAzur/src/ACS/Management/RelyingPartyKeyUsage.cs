// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values: Encrypting 0, Signing 1; reordering changes their numbers.
    /// </summary>
    public enum RelyingPartyKeyUsage
    {
        Encrypting, 
        Signing
    }
}
