/*
 * Obtains a HelseNorge token by calling the backend client API, authenticated with a backend token
 * that the caller supplies. The API address is read from configuration once per process.
 */
using System;
using System.Threading.Tasks;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public sealed class HelseNorgeAuthenticationClient : AuthenticatedWebApiClientBase, IHelseNorgeAuthenticationClient
	{
		private static readonly Uri _backendApiUri = new Uri(RallavikDesktopAppConfiguration.ClientApiUri);
		private static readonly ILog _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

		protected override ILog Logger
		{
			get { return _logger; }
		}

		public HelseNorgeAuthenticationClient(string backendAuthenticationToken) : base(_backendApiUri, backendAuthenticationToken) { }

		/// <summary>
		/// Get runs synchronously inside this async method, so the returned task is already
		/// finished when the caller receives it.
		/// </summary>
		public async Task<string> GetToken()
		{
			return Get<string>("authentication/helsenorge/token");
		}
	}
}
