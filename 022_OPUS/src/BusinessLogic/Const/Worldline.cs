/*
 * Read-only static Worldline settings: an integration key string and a certificate subject
 * distinguished name.
 */
namespace OPUS.BusinessLogic.Const
{
    public class Worldline
    {
        public Worldline()
        {
        }

        public static readonly string IntegrationKey = "INTEGRATION_KEY_PLACEHOLDER";
        public static readonly string CertificateSubject = "CN=wl-samport-terminal-server-v1";
    }
}
