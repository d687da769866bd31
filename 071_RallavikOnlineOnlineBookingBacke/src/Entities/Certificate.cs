using System;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// A certificate as the client lists it: a local one (private key, from a file or the
    /// configuration) or one known only online (public part), with its registration flags.
    /// </summary>
    public class Certificate : ObservableObject
    {
        private bool _isRegisteredOnline;
        private bool _isAddedToApplication;

        public Certificate(PrivateCertificate privateCertificate)
        {
            PrivateCertificate = privateCertificate;
            PublicCertificate = PublicCertificate.CreateFromPrivateCertificate(privateCertificate);
        }

        public Certificate(PublicCertificate publicCertificate)
        {
            PublicCertificate = publicCertificate;
        }

        public PrivateCertificate PrivateCertificate { get; }
        public PublicCertificate PublicCertificate { get; }
        public string Thumbprint => PublicCertificate.Thumbprint;
        public DateTime ExpirationDate => PublicCertificate.ExpirationDate;
        public string Password { get; set; }

        public bool IsRegisteredOnline
        {
            get { return _isRegisteredOnline; }
            set { SetProperty(ref _isRegisteredOnline, value, () => IsRegisteredOnline); }
        }

        public bool IsAddedToApplication
        {
            get { return _isAddedToApplication; }
            set { SetProperty(ref _isAddedToApplication, value, () => IsAddedToApplication); }
        }
    }
}
