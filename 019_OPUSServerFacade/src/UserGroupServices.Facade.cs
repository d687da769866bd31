/*
 * Answers user-group queries by creating an empty UserGroupDS and passing it through two fetchers
 * in turn. The group fetcher fills in group rows, then the user-to-group fetcher adds membership
 * rows to the dataset it was handed. Each fetcher is created lazily and kept for the life of the
 * service.
 */
using System;

using OPUS.Data.Main;
using OPUS.DataAccess.Main;

namespace OPUS.Server.Facade
{
	public class UserGroupServices:BaseServices
	{
		#region Constructors
		public UserGroupServices()
		{
		}
		#endregion

		private UserGroupFetcher _objDBUserGroupFet;
		protected virtual UserGroupFetcher objDBUserGroupFet
		{ 
			get {
				if (_objDBUserGroupFet == null) 
					_objDBUserGroupFet = new UserGroupFetcher();
				
				// Set on every access, not only when the fetcher is created, so a later change to
				// this service's LoginInfo reaches the cached fetcher.
				_objDBUserGroupFet.LoginInfo = this.LoginInfo;

				return _objDBUserGroupFet;
			} 
			set { _objDBUserGroupFet = value; } 
		}

		private UserUserGroupFetcher _objDBUserUserGroupFet;
		protected virtual UserUserGroupFetcher objDBUserUserGroupFet
		{
			get
			{
				if(_objDBUserUserGroupFet == null)
					_objDBUserUserGroupFet = new UserUserGroupFetcher();
				_objDBUserUserGroupFet.LoginInfo = this.LoginInfo;

				return _objDBUserUserGroupFet;
			}
			set { _objDBUserUserGroupFet = value; }
		}

		#region Fetch method

		public virtual UserGroupDS GetUserGroupList()
		{
			UserGroupDS returnDS = new UserGroupDS();

			//Get UserGroup
			returnDS = (UserGroupDS)objDBUserGroupFet.GetUserGroupList(returnDS);
			// Runs second and works on the dataset the group fetcher returned, so groups and their
			// members come back in one UserGroupDS.
			returnDS = (UserGroupDS)objDBUserUserGroupFet.GetUserUserGroupList(returnDS);

			return returnDS;
		}

		public virtual UserGroupDS GetUserGroup(Guid userGroupGUID)
		{
			UserGroupDS returnDS = new UserGroupDS();

			//Get UserGroup
			returnDS = (UserGroupDS)objDBUserGroupFet.GetUserGroupByID(userGroupGUID, returnDS);
			returnDS = (UserGroupDS)objDBUserUserGroupFet.GetByUserGroup(userGroupGUID, returnDS);

			return returnDS;
		}
		#endregion

	}
}
