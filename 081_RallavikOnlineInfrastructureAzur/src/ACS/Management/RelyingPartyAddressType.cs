// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values follow order: Error 0, Realm 1, Reply 2.
    /// </summary>
    public enum RelyingPartyAddressType
    {
        Error, 
        Realm, 
        Reply
    }
}
