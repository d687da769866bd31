/*
 * Handles login and license queries for the facade. Login takes the text before the first colon of
 * the user name as the external name and asks a cached UserServices for the user. If verification
 * fails, it checks whether any users exist, so that an empty database is reported apart from a
 * failed login. Each license call uses its own ApplicationServices that carries this LoginInfo.
 * Any other exception becomes an OpusException of type COULD_NOT_CHECK_LICENSE.
 */
#region Using Directives

using System;
using System.Data;
using System.Diagnostics;

using OPUS.Data.Main;
using OPUS.General;

#endregion
#region Generic Namespace Block
namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for LoginServices.
	/// </summary>
	#region Class Login Services
	public class LoginServices : BaseServices
	{

		#region Protected declaration block



		private UserServices _objUserServices;
		#endregion
		#region Constructor
		/// <summary>
		/// Default constructor
		/// </summary>
		public LoginServices()
		{
			
		}
		#endregion
		#region Protected property block

		protected virtual UserServices ObjUserServices
		{
			get
			{
				if(_objUserServices == null)
				{
					_objUserServices = new UserServices();
				}

				// IniBaseServices runs on every access, so an instance set through the setter is
				// also initialized.
				IniBaseServices(_objUserServices);
				return(_objUserServices);
			}
			set
			{
				_objUserServices = value;
			}
		}

		/// <summary>
		/// Clearing the field forces the next ObjUserServices access to build and initialize a
		/// fresh UserServices.
		/// </summary>
		private void ResetUserServices()
		{
			_objUserServices = null;
			System.GC.Collect();
		}
		#endregion
		
		#region Public methods block
		/// <summary>
		/// The result comes only from ApplicationServices. An OpusException is traced and rethrown.
		/// Any other exception is wrapped with its message and kept as the inner exception, so
		/// failures surface as exceptions, never as false.
		/// </summary>
		public bool CheckLicense(bool overrideConditions)
		{
			bool retVal = false;

			try
			{
				ApplicationServices objAppServices = new ApplicationServices();
				objAppServices.LoginInfo = this.LoginInfo;
				retVal = objAppServices.CheckLicense(overrideConditions);
			}
			catch(OpusException OpusEx)
			{
				Trace.WriteLine("Exception: " + OpusEx.Message);
				retVal = false;
				throw OpusEx;
			}
			catch(Exception Ex)
			{
				Trace.WriteLine("Exception: " + Ex.Message);
				retVal = false;
				throw new OpusException(Ex.Message, OpusExceptionType.COULD_NOT_CHECK_LICENSE, Ex);
			}
			return retVal;
		}

		/// <summary>
		/// Uses the same delegate-and-wrap pattern as CheckLicense, with a fixed message for
		/// wrapped exceptions.
		/// </summary>
		public LicenseDS GetLicenseProfileDataSet(byte[] decryptedXmlString)
		{
			LicenseDS objLicenseDS = null;
			try
			{
				ApplicationServices objAppServices = new ApplicationServices();
				objAppServices.LoginInfo = this.LoginInfo;
				objLicenseDS = objAppServices.GetLicenseProfileDataSet(decryptedXmlString);
			}
			catch(OpusException OpusEx)
			{
				Trace.WriteLine("Exception: " + OpusEx.Message);
				throw OpusEx;
			}
			catch(Exception Ex)
			{
				Trace.WriteLine("Exception: " + Ex.Message);
				throw new OpusException("Could not read license information", OpusExceptionType.COULD_NOT_CHECK_LICENSE, Ex);
			}
			return objLicenseDS;
		}

		public LicenseDS GetLicenseProfileDataSet()
		{
			LicenseDS objLicenseDS = null;
			try
			{
				ApplicationServices objAppServices = new ApplicationServices();
				objAppServices.LoginInfo = this.LoginInfo;
				objLicenseDS = objAppServices.GetLicenseProfileDataSet();
			}
			catch(OpusException OpusEx)
			{
				Trace.WriteLine("Exception: " + OpusEx.Message);
				throw OpusEx;
			}
			catch(Exception Ex)
			{
				Trace.WriteLine("Exception: " + Ex.Message);
				throw new OpusException("Could not read license information", OpusExceptionType.COULD_NOT_CHECK_LICENSE, Ex);
			}
			return objLicenseDS;
		}

		
		public UserDS Login(string userName)
		{
			try
			{				
				
				//try to get user with prefix
				string externalUserName = GetExternalUserName(userName);
				// For "corp:jsmith" the external name is "corp", and both it and the full name are
				// passed to GetUser.
				return (ObjUserServices.GetUser(externalUserName , userName));
			}
			catch(System.Security.VerificationException VerEx)
			{
				// A new UserServices is used for the user count rather than the one that just
				// failed verification.
				ResetUserServices();
				DataSet dataSet = ObjUserServices.GetAllUsers(false);

				// Both the User and the ExternalUser tables must be empty to report an
				// unconfigured database. Otherwise the original verification error is rethrown.
				if(dataSet.Tables["User"].Rows.Count == 0 && dataSet.Tables["ExternalUser"].Rows.Count == 0)
				{
				   throw new OpusException("There is no users or external users in the database",
						OpusExceptionType.USER_NOT_CONFIGURED,
						OpusExceptionSubType.NONE_OF_THE_USERS_ARE_CONFIGURED);
				}
				throw VerEx;
			}
			
		}

		#endregion
		#region Non-Public methods
		
		/// <summary>
		/// Example: "corp:jsmith" gives "corp", ":jsmith" gives an empty string, and "jsmith" has
		/// no colon, so it is returned whole.
		/// </summary>
		private static string GetExternalUserName(string userName)
		{
			string externalUserName = "";
			int index = userName.IndexOf(":");
			if ( index != -1)
			{
				externalUserName = userName.Substring(0,index);
			}
			else
			{
				externalUserName = userName;
			}
			return (externalUserName);
		}
		#endregion
	}
	#endregion
}		
#endregion
