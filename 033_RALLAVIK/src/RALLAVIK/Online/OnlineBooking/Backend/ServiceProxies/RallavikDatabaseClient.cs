/*
 * Lists, reads, adds, deletes and updates database records through the authenticated web API under
 * the RallavikDatabase route. Reads and deletes address a record by its Guid in the path. Updates
 * send a diff and return the full record the server produces.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public sealed class RallavikDatabaseClient : AuthenticatedWebApiClientBase
	{
		private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

		public RallavikDatabaseClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }


		public RallavikDatabase[] GetAllDatabases()
		{
			return Get<RallavikDatabase[]>("RallavikDatabase");
		}

		protected override ILog Logger
		{
			get { return _Logger; }
		}

		public RallavikDatabase GetDatabase(Guid rallavikDatabaseID)
		{
			// Concatenating the Guid uses its default hyphenated format, for example
			// RallavikDatabase/0f8fad5b-d9cb-469f-a165-70867728950e.
			return Get<RallavikDatabase>("RallavikDatabase/" + rallavikDatabaseID);
		}

		public void AddDatabase(RallavikDatabase rallavikDatabase)
		{
			Post("RallavikDatabase", rallavikDatabase);
		}

		public void DeleteDatabase(Guid rallavikDatabaseID)
		{
			Delete("RallavikDatabase/" + rallavikDatabaseID);
		}

		public RallavikDatabase UpdateDatabase(RallavikDatabaseDiff rallavikDatabaseDiff)
		{
			// The request body is only the diff, while the response is deserialized as a complete
			// RallavikDatabase.
			return Put<RallavikDatabaseDiff, RallavikDatabase>("RallavikDatabase", rallavikDatabaseDiff);
		}
	}
}
