/*
 * Three plain enums name the usages of service identity keys, and the types and usages of service
 * keys.
 */
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    public enum ServiceIdentityKeyUsage
    {
        Password,
        Signing
    }

    public enum ServiceKeyType
    {
        X509Certificate,
        Password,
        Symmetric
    }

    public enum ServiceKeyUsage
    {
        Signing,
        Management,
        Encrypting
    }
}
