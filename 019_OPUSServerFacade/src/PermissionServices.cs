/*
 * Serves permission data by combining several data-access objects into one PermissionDS, and
 * passes datasets to a modifier for deletion. Each accessor is created lazily in its property and
 * handed to the base class's IniDataAccessor on every read, so callers get the object after that
 * call. GetPermissionByGroupID threads one dataset through four fetchers in turn. Each fetcher
 * receives the dataset built so far and returns it for the next step.
 */
using System;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Scheduler;
using OPUS.General;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for PermissionServices.
	/// </summary>
	public class PermissionServices : BaseServices
	{
		#region Member variables
		//Anrop mot fetchern på rätt sätt
		private PermissionFetcher _permissionFetcher;
        private PermissionModifier _permissionModifier;
        private PermissionTypeFetcher _permissionTypeFetcher;
        private PermissionEntityFetcher _permissionEntityFetcher;
        private PermissionEntityGroupFetcher _permissionEntityGroupFetcher;	
		#endregion
		#region Constructors

		public PermissionServices()
        {
		
		}
		#endregion

        #region Protected methods
        /// <summary>
        /// The instance is created on first read only. IniDataAccessor runs on every read,
        /// including for an instance assigned through the setter. Assigning null makes the next
        /// read build a fresh PermissionFetcher.
        /// </summary>
        protected virtual PermissionFetcher objDBPermissionFetcher
        {
            get
            {
                if (_permissionFetcher == null)
                {
                    _permissionFetcher = new PermissionFetcher();
                }

                IniDataAccessor(_permissionFetcher);

                return _permissionFetcher;
            }
            set { _permissionFetcher = value; }
        }

        protected virtual PermissionModifier objDBPermissionModifier
        {
            get
            {
                if (_permissionModifier == null)
                {
                    _permissionModifier = new PermissionModifier();
                }

                IniDataAccessor(_permissionModifier);

                return _permissionModifier;
            }
            set { _permissionModifier = value; }
        }

        protected virtual PermissionTypeFetcher objDBPermissionTypeFetcher
        {
            get
            {
                if (_permissionTypeFetcher == null)
                {
                    _permissionTypeFetcher = new PermissionTypeFetcher();
                }

                IniDataAccessor(_permissionTypeFetcher);

                return _permissionTypeFetcher;
            }
            set { _permissionTypeFetcher = value; }
        }

        protected virtual PermissionEntityFetcher objDBPermissionEntityFetcher
        {
            get
            {
                if (_permissionEntityFetcher == null)
                {
                    _permissionEntityFetcher = new PermissionEntityFetcher();
                }

                IniDataAccessor(_permissionEntityFetcher);

                return _permissionEntityFetcher;
            }
            set { _permissionEntityFetcher = value; }
        }

        protected virtual PermissionEntityGroupFetcher objDBPermissionEntityGroupFetcher
        {
            get
            {
                if (_permissionEntityGroupFetcher == null)
                {
                    _permissionEntityGroupFetcher = new PermissionEntityGroupFetcher();
                }

                IniDataAccessor(_permissionEntityGroupFetcher);

                return _permissionEntityGroupFetcher;
            }
            set { _permissionEntityGroupFetcher = value; }
        }        
        #endregion
		#region Public methods
		/// <summary>
		/// Builds the dataset in a fixed order: permission types, entity groups, entities for the
		/// owner type, then the permission rows for the group given by id and guid under that owner
		/// type.
		/// </summary>
		public virtual PermissionDS GetPermissionByGroupID(int id, Guid guid, PermissionOwnerType type)
		{
			PermissionDS ds = new PermissionDS();
			// Each fetcher's return value replaces ds and is cast back to PermissionDS. A fetcher
			// that returns any other DataSet type raises InvalidCastException here.
			ds = (PermissionDS) objDBPermissionTypeFetcher.GetPermissionTypeList(ds);
            ds = (PermissionDS) objDBPermissionEntityGroupFetcher.GetPermissionEntityGroupList(ds);
			ds = (PermissionDS) objDBPermissionEntityFetcher.GetPermissionEntityList(ds,type);

			ds = (PermissionDS) objDBPermissionFetcher.GetByGroupId(type ,id, guid, ds);
           return ds;
		}
        /// <summary>
        /// Hands the dataset straight to the modifier and returns the object the modifier gives
        /// back, which need not be the argument.
        /// </summary>
        public virtual PermissionDS DeletePermission(PermissionDS dataSet)
        {
            dataSet = (PermissionDS)objDBPermissionModifier.DeletePermissionToSource(dataSet);

            return dataSet;
        }
	    #endregion 
	}
}
