/*
 * Provides the license permission view as a PermissionDS, fetched through a PermissionViewFetcher
 * that is created on first use and passed through IniDataAccessor on every access.
 */
using OPUS.DataAccess.Internal;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Scheduler;
using OPUS.Data.Main;
using OPUS.Data;
using OPUS.Data.Dental;
using OPUS.DataAccess.Dental;
using OPUS.Data.Scheduler;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for PermissionViewServices.
	/// </summary>
	public class PermissionViewServices : BaseServices
	{
		//Fackklassens egna inctansvariabler nedan
		private PermissionViewFetcher _objDBPermissionViewFet;

		#region Constructors

		public PermissionViewServices()
		{
		}
		#endregion

		#region Protected methods

		protected virtual PermissionViewFetcher objDBPermissionViewFet
		{
			get
			{
				if(_objDBPermissionViewFet == null)
				{
					_objDBPermissionViewFet = new PermissionViewFetcher();
				}

				IniDataAccessor(_objDBPermissionViewFet);
				
				return _objDBPermissionViewFet;
			}
			set{_objDBPermissionViewFet = value;}
		}
	
		#endregion

		#region Public methods
		public virtual PermissionDS GetLicensePermissionViewList()
		{
            PermissionDS ds = new PermissionDS();
			// The fetcher fills the empty dataset, and its return value is cast back to
			// PermissionDS. That cast throws InvalidCastException if the fetcher returns another
			// DataSet type.
			ds = (PermissionDS)objDBPermissionViewFet.GetPermissionViewList(ds);
			
			return ds;
		}

        #endregion


	}
}
