/*
 * Looks up users by filling a UserDS through two fetchers. The external-user fetcher runs first,
 * and the user fetcher then works on the dataset it returned. Both fetchers are created lazily,
 * kept in fields, and passed to IniDataAccessor on every access.
 */
using System.Data;
using System.Data.SqlClient;

using OPUS.Data.Main;
using OPUS.DataAccess.Main;

namespace OPUS.Server.Facade
{
	public class UserServices : BaseServices
	{
		public UserServices()
		{
		}

		private UserFetcher _objDBUserFet;
		protected virtual UserFetcher ObjDBUserFet
		{
			get
			{
				if (_objDBUserFet == null)
					_objDBUserFet = new UserFetcher();
				// Called on each access, not only after creation, so a cached or injected fetcher
				// is set up again before every use.
				IniDataAccessor(_objDBUserFet);

				return _objDBUserFet;
			}
			set { _objDBUserFet = value; }
		}

		private ExternalUserFetcher _objDBExternalUserFet;
		protected virtual ExternalUserFetcher ObjDBExternalUserFet
		{
			get
			{
				if (_objDBExternalUserFet == null)
					_objDBExternalUserFet = new ExternalUserFetcher();
				IniDataAccessor(_objDBExternalUserFet);

				return _objDBExternalUserFet;
			}
			set { _objDBExternalUserFet = value; }
		}

		public virtual DataSet GetUser(int userID)
		{
			try
			{

				DataSet result = new UserDS();

				result = ObjDBExternalUserFet.GetExternalUserByUser(userID, result);
				result = ObjDBUserFet.GetUserByID(userID, result);
				return result;
			}
			catch
			{
				throw;
			}
		}

		public virtual UserDS GetUser(string externalUserName, string userName)
		{
			UserDS result = new UserDS(); ;
			try
			{
				result = (UserDS)ObjDBExternalUserFet.GetExternalUserByUserName(externalUserName, result);
				result = (UserDS)ObjDBUserFet.GetUserByUsername(userName, result);
				return result;
			}
			catch
			{
				throw;
			}
		}

		public virtual DataSet GetAllUsers(bool includeNonInteractiveUsers)
		{
			DataSet result = new UserDS();

			result = ObjDBExternalUserFet.GetExternalUserList(result);
			result = ObjDBUserFet.GetUserList(result, includeNonInteractiveUsers);
			return result;
		}
		/// <summary>
		/// Unlike the overload above, this one skips the external-user fetcher and returns whatever
		/// dataset the user fetcher builds on its own.
		/// </summary>
		public virtual DataSet GetAllUsers()
		{
			return ObjDBUserFet.GetAllUsers();
		}
	}
}
