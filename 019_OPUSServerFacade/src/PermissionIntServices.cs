using OPUS.DataAccess.Internal;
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
	/// Summary description for PermissionIntServices.
	/// </summary>
	public class PermissionIntServices : BaseServices
	{
		//Fackklassens egna inctansvariabler nedan
		private PermissionFetcher _objDBPermissionFet;
		private PermissionModifier _objDBPermissionMod;

		#region Constructors

		public PermissionIntServices()
		{
		}
		#endregion

		#region Protected methods

		protected virtual PermissionFetcher objDBPermissionFet
		{
			get
			{
				if(_objDBPermissionFet == null)
				{
					_objDBPermissionFet = new PermissionFetcher();
				}

				IniDataAccessor(_objDBPermissionFet);
				
				return _objDBPermissionFet;
			}
			set{_objDBPermissionFet = value;}
		}

		protected virtual PermissionModifier objDBPermissionMod
		{
			get
			{
				if(_objDBPermissionMod == null)
				{
					_objDBPermissionMod = new PermissionModifier();
				}

				IniDataAccessor(_objDBPermissionMod);
				
				return _objDBPermissionMod;
			}
			set{_objDBPermissionMod = value;}
		}
	
		#endregion

		#region Public methods

		/// <summary>
		/// Hämta rättigheterna för aktuell licens, används bara för jämförelse med aktuell roll i Admin
		/// </summary>
		/// <param name="licenseProfileId"></param>
		/// <returns></returns>
		public virtual PermissionDS GetLicensePermissionByID(int licenseProfileId)
		{

			//Hämta permission för aktuell licens
			PermissionDS dsLicensePerm = new PermissionViewServices(){LoginInfo = this.LoginInfo}.GetLicensePermissionViewList();

			//fyller i ett elementet "Hela" om licensen har tillhörighet 
			objDBPermissionFet.GetPermissionByLicenseProfileID3( licenseProfileId, dsLicensePerm);
			return (dsLicensePerm);
		}

		#endregion


	}
}
