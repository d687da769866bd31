/*
 * Holds one X509 certificate in static, settable state shared process-wide.
 */
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;

namespace Rallavik.Online.OnlineBooking.Backend
{
	public static class CommonStorage
	{
		public static X509Certificate2 PrivateCertificate { get; set; }
	}
}
