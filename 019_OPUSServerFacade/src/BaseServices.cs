/*
 * Base for facade services: it keeps the caller's LoginInfo and copies it onto other services with
 * IniBaseServices or onto data accessors with IniDataAccessor.
 */
using OPUS.DataAccess.General;
using OPUS.General;

namespace OPUS.Server.Facade
{
	public class BaseServices
	{
		#region Declarations

		protected LoginInfo _loginInfo;
		#endregion

		#region Constructors

		public BaseServices()
		{
		}
		#endregion Constructors

		public LoginInfo LoginInfo
		{ 
			get {return _loginInfo;} 
			set {_loginInfo = value;}
		}

		protected void IniBaseServices(BaseServices objBS)
		{
			objBS.LoginInfo = LoginInfo;
		}

		protected void IniDataAccessor(OPUSDataAccessor objODA)
		{
			objODA.LoginInfo = LoginInfo;
		}
	}
}
