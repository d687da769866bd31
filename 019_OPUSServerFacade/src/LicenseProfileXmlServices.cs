/*
 * Keeps a LicenseProfileXmlFetcher that is created on first access and passed to IniDataAccessor
 * on every access. It also declares virtual license profile lookups, either by XML string or by
 * numeric ID.
 */
#region Using Directives
using System.Data;

using OPUS.DataAccess.Internal;
#endregion
#region Generic Namespace Block
namespace OPUS.Server.Facade
{
#region Namespace Block
	#region Class LicenseProfileXmlServices
	/// <summary>
	/// Summary description for LicenseProfileXmlServices.
	/// </summary>

	public class LicenseProfileXmlServices : BaseServices
	{
		private LicenseProfileXmlFetcher _objDBLicenseProfileXmlFet;
		
		#region Constructor
		
		public LicenseProfileXmlServices()
		{
		}
		#endregion

		#region Custom Properties
	
		protected virtual LicenseProfileXmlFetcher objDBLicenseProfileXmlFet{
			get
			{
				if(_objDBLicenseProfileXmlFet == null)
				{
					_objDBLicenseProfileXmlFet = new LicenseProfileXmlFetcher();
				}
				
				// This runs on every get, not only after creation, so a fetcher supplied through
				// the setter is also initialized before use.
				this.IniDataAccessor(_objDBLicenseProfileXmlFet);
				
				return(_objDBLicenseProfileXmlFet);
			}
			set
			{
				// Assigning null makes the next get build a new fetcher.
				_objDBLicenseProfileXmlFet = value;
			}	
		}		
		#endregion

		#region Public Methods Block
		public virtual DataSet GetLicenseProfileXml(string xmlLicenseProfile)
		{
			return null;
		}
		
		public virtual DataSet GetLicenseProfileXml(int licenceProfileXmlID)
		{
			return null;
		}

		public virtual byte[] GetLicenseProfileXmlString(int licenceProfileXmlID)
		{
			return null;
		}

		#endregion
	}
	#endregion
#endregion
}
#endregion
