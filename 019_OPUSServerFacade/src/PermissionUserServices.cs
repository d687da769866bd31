/*
 * Assembles user data into a UserDS, either for all users or for one user id, by running the same
 * five fetchers over one dataset. Each fetcher is built on first use and passed through
 * IniDataAccessor on every read of its property. The UserServices property differs:
 * IniBaseServices runs once, when the property first creates it. Both public methods fetch in the
 * same order: external users, users, user-group links, business permissions, then employee
 * permissions. The dataset returned by each step is handed to the next.
 */
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Scheduler;
using OPUS.General;
using OPUS.Data.Main;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for PermissionUserServices.
	/// </summary>
	public class PermissionUserServices : BaseServices
	{
        #region Member variables
        private UserFetcher _objDBUserFet;
        private UserServices _objUserServices;
        private ExternalUserFetcher _objDBExternalUserFet;
        private UserUserGroupFetcher _objDBUserUserGroupFet;
        private PermissionUserBusinessFetcher _objDBPermissionUserBusinessFet;
        private PermissionUserEmployeeFetcher _objDBPermissionUserEmployeeFet;
        #endregion
		#region Constructors

		public PermissionUserServices()
        {
		
		}
		#endregion
		#region Protected methods
        /// <summary>
        /// Created on first read and re-initialised through IniDataAccessor on every read,
        /// including an instance assigned through the setter. Setting null makes the next read
        /// create a new fetcher.
        /// </summary>
        protected virtual UserFetcher objDBUserFetcher
        {
            get
            {
                if (_objDBUserFet == null)
                {
                    _objDBUserFet = new UserFetcher();
                }

                IniDataAccessor(_objDBUserFet);

                return _objDBUserFet;
            }
            set { _objDBUserFet = value; }
        }

        protected virtual ExternalUserFetcher objDBExternalUserFetcher
        {
            get
            {
                if (_objDBExternalUserFet == null)
                {
                    _objDBExternalUserFet = new ExternalUserFetcher();
                }

                IniDataAccessor(_objDBExternalUserFet);

                return _objDBExternalUserFet;
            }
            set { _objDBExternalUserFet = value; }
        }

        protected virtual UserUserGroupFetcher objDBUserUserGroupFetcher
        {
            get
            {
                if (_objDBUserUserGroupFet == null)
                {
                    _objDBUserUserGroupFet = new UserUserGroupFetcher();
                }

                IniDataAccessor(_objDBUserUserGroupFet);

                return _objDBUserUserGroupFet;
            }
            set { _objDBUserUserGroupFet = value; }
        }

        protected virtual PermissionUserBusinessFetcher objDBPermissionUserBusinessFetcher
        {
            get
            {
                if (_objDBPermissionUserBusinessFet == null)
                {
                    _objDBPermissionUserBusinessFet = new PermissionUserBusinessFetcher();
                }

                IniDataAccessor(_objDBPermissionUserBusinessFet);

                return _objDBPermissionUserBusinessFet;
            }
            set { _objDBPermissionUserBusinessFet = value; }
        }

        protected virtual PermissionUserEmployeeFetcher objDBPermissionUserEmployeeFetcher
        {
            get
            {
                if (_objDBPermissionUserEmployeeFet == null)
                {
                    _objDBPermissionUserEmployeeFet = new PermissionUserEmployeeFetcher();
                }

                IniDataAccessor(_objDBPermissionUserEmployeeFet);

                return _objDBPermissionUserEmployeeFet;
            }
            set { _objDBPermissionUserEmployeeFet = value; }
        }

        /// <summary>
        /// Unlike the data-access properties, IniBaseServices is applied only when this property
        /// creates the instance. An object assigned through the setter is returned as is, without
        /// that call.
        /// </summary>
        protected virtual UserServices objUserServices
        {
            get
            {
                if (_objUserServices == null)
                {
                    _objUserServices = new UserServices();
                    IniBaseServices(_objUserServices);
                }

                return _objUserServices;
            }
            set { _objUserServices = value; }
        }
	#endregion
		#region Public methods
        /// <summary>
		/// Hämtar alla användare
		/// </summary>
		/// <returns></returns>
		public virtual UserDS GetUserList()
		{
			// Starts from an empty UserDS. Each fetcher returns the dataset it filled, and the
			// result is cast back to UserDS, so a fetcher returning another DataSet type throws
			// InvalidCastException.
			UserDS ds = new UserDS();
            
            ds = (UserDS) objDBExternalUserFetcher.GetExternalUserList(ds);
            ds = (UserDS)objDBUserFetcher.GetUserList(ds, false);
            ds = (UserDS)objDBUserUserGroupFetcher.GetUserUserGroupList(ds);
            ds = (UserDS)objDBPermissionUserBusinessFetcher.GetPermissionUserBusinessList(ds);
            ds = (UserDS)objDBPermissionUserEmployeeFetcher.GetPermissionUserEmployeeList(ds);
			return ds;
		}


        /// <summary>
        /// Hämtar angiven användare
        /// </summary>
        /// <param name="userID"></param>
        /// <returns></returns>
        public virtual UserDS GetUser(int userID)
        {

            // Follows the same order as GetUserList, but each fetcher is given userID along with
            // the dataset from the previous step, so all five parts refer to the same user.
            UserDS ds = new UserDS();
            ds = (UserDS)objDBExternalUserFetcher.GetExternalUserByUser(userID, ds);
            ds = (UserDS)objDBUserFetcher.GetUserByID(userID, ds);
            ds = (UserDS)objDBUserUserGroupFetcher.GetByUser(userID, ds);
            ds = (UserDS)objDBPermissionUserBusinessFetcher.GetByUser(userID, ds);
            ds = (UserDS)objDBPermissionUserEmployeeFetcher.GetByUser(userID, ds);
            return ds;
        }
        #endregion
}
}
