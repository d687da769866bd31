using OPUS.General;

namespace OPUS.DataAccess
{
	public partial class DBManager
	{
		/// <summary>
		/// Seeds a new database by OpusUpdateNewDB (application row, insurance lists, supply data).
		/// </summary>
		partial void SeedNewDB(DataDBVersion version, MSSQLDM dm)
		{
			new OpusUpdateNewDB(version, dm).UpdateNewDB();
		}
	}
}
