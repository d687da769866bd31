#region Using Directives

using System.Data.Sql;
using System.Data.SqlClient;

using OPUS.General;
using OPUS.DataAccess.General;
#endregion

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// This class is responsible for fetching data from the database.
	/// </summary>
	public class PhoneFetcher : OPUSFetcher
	{
        

		public PhoneFetcher() {
            
		}

	}
}
