/*
 * Declares one parameterless call returning PrivateCertificate entries, so any choice among
 * certificates is made by the implementation or by the caller.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Backend.Data;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The CertificateController members the services call.
    /// </summary>
    public interface ICertificateController
    {
        IEnumerable<PrivateCertificate> GetCertificates();
    }
}
