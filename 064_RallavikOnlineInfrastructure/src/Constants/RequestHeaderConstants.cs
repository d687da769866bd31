/*
 * Holds the names of the request headers that carry the client's version, local IP address and
 * machine name.
 */
namespace Rallavik.Online.Infrastructure.Constants
{
    public static class RequestHeaderConstants
    {
        public const string ClientVersion = "client-version";
        public const string LocalIpAddress = "local-ip-address";
        public const string ClientMachineName = "client-machine-name";
    }
}
