/*
 * Builds a CertificateRepository on an IAccountService created with RealProxy, where every call
 * returns a null result and no error. It checks that unregistering a certificate known only online
 * sets IsRegisteredOnline to false.
 */
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using Xunit;

namespace ConfigClient.Tests
{
    // The certificate screen's list holds certificates known only online (no private key, so none in the configuration).
    public class CertificateRepositoryTests
    {
        /// <summary>An account service whose every call succeeds with nothing.</summary>
        private class AcceptingAccountService : RealProxy
        {
            public AcceptingAccountService() : base(typeof(IAccountService)) { }

            public override IMessage Invoke(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                // A ReturnMessage with a null return value and no out arguments ends each call as
                // a success. The call's context and message are passed back so the answer is
                // matched to the call.
                return new ReturnMessage(null, null, 0, call.LogicalCallContext, call);
            }
        }

        [Fact]
        public void Unregistering_a_certificate_known_only_online_clears_its_flag()
        {
            var repository = new CertificateRepository((IAccountService)new AcceptingAccountService().GetTransparentProxy());
            // The certificate starts flagged as registered, so the test can see the flag change.
            var certificate = new Certificate(new PublicCertificate { Thumbprint = "825463AF4E4469098983C9DDB34EF98215E18658" }) { IsRegisteredOnline = true };

            repository.UnRegisterCertificateOnline(certificate);

            Assert.False(certificate.IsRegisteredOnline);
        }
    }
}
