/*
 * Holds a LoginInfo and copies it into other Base objects and OPUSDataAccessor objects so they
 * share the same login.
 */
using OPUS.DataAccess.General;
using OPUS.General;

namespace OPUS.DataAccess.Main
{
	public class Base
	{
		protected LoginInfo _loginInfo;

		public Base()
		{}

		public LoginInfo LoginInfo
		{
			get{return _loginInfo;}
			set{_loginInfo = value;}
		}

		protected void IniBaseServices( Base objBS )
		{
			objBS.LoginInfo = LoginInfo;
		}

		protected void IniDataAccessor( OPUSDataAccessor objODA )
		{
			objODA.LoginInfo = LoginInfo;
		}
	}
}
