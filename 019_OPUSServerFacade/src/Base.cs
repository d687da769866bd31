/*
 * Base class that keeps a LoginInfo, copies it onto data accessors through IniDataAccessor, and
 * offers HandleError, which throws the exception it is given.
 */
using System;

using OPUS.General;

namespace OPUS.Server.Facade
{
	public class Base
	{
		#region Declarations

		protected LoginInfo loginInfo;

		#endregion

		#region Constructors
		
		public Base()
		{
		}
		
		#endregion Constructors

		public void HandleError(Exception ex)
		{			
			throw ex;
		}

		public LoginInfo LoginInfo
		{ 
			get {return loginInfo;} 
			set {loginInfo = value;}
		}

		protected void IniDataAccessor(OPUS.DataAccess.General.OPUSDataAccessor opusDataAccessor)
		{			
			opusDataAccessor.LoginInfo = loginInfo;
		}
	}
}
