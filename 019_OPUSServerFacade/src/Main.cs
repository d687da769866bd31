/*
 * Forwards server requests to data access and business service objects, one public method per
 * operation. Most methods create a fresh fetcher, modifier or service, copy this instance's login
 * information onto it, pass the caller's arguments through unchanged and return its result.
 * Failures follow a few patterns. Most methods hand the exception to the inherited HandleError and
 * return a fallback such as null, false, -1, 0 or an empty DataSet. The login and license calls
 * rethrow OpusException, the database maintenance calls rethrow, and some methods have no try
 * block, so exceptions reach the caller. The methods read no state but the inherited login
 * information.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Data.SqlClient;
using OPUS.General;
using static OPUS.General.OpusDelegates;
using OPUS.DataAccess.Main;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Collections;
using OPUS.BusinessLogic.Entities;


namespace OPUS.Server.Facade
{
    public partial class Main : Base
    {
        #region Constructor
        /// <summary>
        /// Constructor for remoting.
        /// </summary>
        public Main()
        {

        }
        #endregion

        #region Login
        /// <summary>
	    /// Checks the license.
	    /// </summary>
	    /// <param name="overrideConditions">if set to <c>true</c> [override conditions].</param>
	    /// <returns></returns>
	    public bool CheckLicense(bool overrideConditions)
        {
            // Starts at true, but that starting value is never returned as it stands. On success
            // it is overwritten with the service's answer, the general catch sets it to false, and
            // an OpusException leaves the method by rethrow.
            bool ret = true;

            try
            {
                // A new LoginServices object is built for every call and given the loginInfo field
                // in its initializer, so the license check runs with this instance's login
                // information rather than anything cached from an earlier call.
                var dal = new LoginServices() { LoginInfo = this.loginInfo };
                // overrideConditions is handed on unchanged. What the flag changes is decided
                // inside LoginServices.CheckLicense, not here.
                ret = dal.CheckLicense(overrideConditions);
            }
            catch (OpusException ex)
            {
                // An OpusException goes back to the caller instead of becoming false. This clause
                // must stay above catch (Exception): C# rejects a catch for a derived type that
                // follows a catch for its base type.
                throw ex;
            }
            catch (Exception ex)
            {
                // Every exception other than OpusException, for example an
                // InvalidOperationException from the service, is given to HandleError.
                this.HandleError(ex);
                // Reporting false here means the caller cannot tell a handled error from a check
                // that simply answered false.
                ret = false;
            }

            return ret;
	    }




        /// <summary>
        /// Gets the license profile data set.
        /// </summary>
        /// <param name="decryptedXmlString">The decrypted XML string.</param>
        /// <returns></returns>
        public OPUS.Data.Main.LicenseDS GetLicenseProfileDataSet(byte[] decryptedXmlString)
        {
            // Stays null unless the service returns a data set. The general catch resets it to
            // null as well, so null is the only failure signal apart from a rethrown
            // OpusException.
            OPUS.Data.Main.LicenseDS ret = null;

            try
            {
                var dal = new LoginServices() { LoginInfo = this.loginInfo };
                // The byte array is passed on exactly as received. Nothing here checks it for null
                // or for its length, so any such problem surfaces from LoginServices and is
                // handled by the catches below.
                ret = dal.GetLicenseProfileDataSet(decryptedXmlString);
            }
            catch (OpusException ex)
            {
                // Same split as CheckLicense: OpusException is rethrown to the caller, while any
                // other exception ends in a null LicenseDS.
                throw ex;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                ret = null;
            }

            return ret;
        }



        /// <summary>
        /// Overload without input bytes. It takes the same LoginServices path and follows the same
        /// error rules as the byte[] version, but calls the service's parameterless
        /// GetLicenseProfileDataSet.
        /// </summary>
        public OPUS.Data.Main.LicenseDS GetLicenseProfileDataSet()
        {
            OPUS.Data.Main.LicenseDS ret = null;

            try
            {
                var dal = new LoginServices() { LoginInfo = this.loginInfo };
                ret = dal.GetLicenseProfileDataSet();
            }
            catch (OpusException ex)
            {
                // Rethrown like the other login calls. Only exceptions that are not OpusException
                // are absorbed and turned into a null result.
                throw ex;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                ret = null;
            }

            return ret;
        }

        /// <summary>
        /// Login.
        /// </summary>
        /// <returns></returns>
        public OPUS.Data.Main.UserDS Login()
        {
            try
            {
                // loginInfo is used twice: as the service's LoginInfo and, through
                // loginInfo.UserName, as the argument to Login. If loginInfo were null, the
                // NullReferenceException would land in the general catch and the method would
                // return null.
                return new LoginServices() { LoginInfo = this.loginInfo }.Login(this.loginInfo.UserName);
            }
            catch (OpusException ex)
            {
                // Errors the service raises as OpusException surface as exceptions at the caller.
                // Every other failure becomes a null UserDS.
                throw ex;
            }
            catch (Exception ex)
            {
                // A null UserDS is therefore the only sign that a non-Opus error happened during
                // login.
                this.HandleError(ex);
                return null;
            }
        }
        #endregion

        #region Computer
        /// <summary>
        /// Gets the computer by computername.
        /// </summary>
        /// <param name="computerName">The computer name to find.</param>
        /// <returns>DataSet containing the info about the computerName</returns>
        public System.Data.DataSet GetComputerByName(string computerName)
        {
            try
            {
                // Unlike the login methods, this method has one catch for all exception types. An
                // OpusException thrown by the fetcher is absorbed as well and turns into a null
                // result.
                DataAccess.Main.ComputerFetcher dal = new DataAccess.Main.ComputerFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The computer name reaches ComputerFetcher unchanged. Matching rules such as case
                // handling or trimming, if any, belong to the fetcher, not to this facade.
                return dal.GetComputerByName(computerName);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the computer by id.
        /// </summary>
        /// <param name="computerId">The computer id to find.</param>
        /// <returns>DataSet containing the info about the computerId</returns>
        public System.Data.DataSet GetComputerById(int computerId)
        {
            try
            {
                DataAccess.Main.ComputerFetcher dal = new DataAccess.Main.ComputerFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Calls the fetcher's GetComputerByID with the id untouched. The facade adds no
                // validation, so a zero or negative id is passed on as is.
                return dal.GetComputerByID(computerId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                // null stands for any handled failure here. A lookup that succeeds but finds
                // nothing returns whatever the fetcher builds for that case.
                return null;
            }
        }

        /// <summary>
        /// Gets the computer list.
        /// </summary>
        /// <param name="includeInactive">if set to <c>true</c> [include inactive].</param>
        /// <returns>DataSet containing the computerlist</returns>
        public System.Data.DataSet GetComputerList(bool includeInactive)
        {
            try
            {
                DataAccess.Main.ComputerFetcher dal = new DataAccess.Main.ComputerFetcher();
                dal.LoginInfo = this.LoginInfo;
                // includeInactive is passed straight through. The facade does no filtering of its
                // own on the returned computer list.
                return dal.GetComputerList(includeInactive);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Computer changes are written through the DataAccess.Main.Facade rather than
        /// ComputerFetcher. The data set returned by UpdateDynamicComputer is handed back, or null
        /// if anything threw.
        /// </summary>
        public System.Data.DataSet UpdateComputer(System.Data.DataSet dataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateDynamicComputer(dataSet);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Deletes the settings of one computer through the data access Facade and returns the
        /// Facade's int result. -1 comes back when an exception was handled.
        /// </summary>
        public int DeleteComputerSettings(int computerID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                // Reads LoginInfo without the this. prefix; it is the same inherited member the
                // surrounding wrappers use.
                dal.LoginInfo = LoginInfo;
                return dal.DeleteComputerSettings(computerID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return -1;
            }
        }
        #endregion Computer

        #region Office
        /// <summary>
        /// Get an Office by Id
        /// </summary>
        /// <param name="officeId"></param>
        /// <returns>DataSet containing an Office</returns>
        public DataSet GetOfficeById(int officeId)
        {
            try
            {
                // Follows the same fetch-and-forward shape as the computer lookups, calling
                // OfficeFetcher.GetOfficeByID with the id unchanged and returning null on a
                // handled error.
                DataAccess.Main.OfficeFetcher dal = new DataAccess.Main.OfficeFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetOfficeByID(officeId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Get the list of Offices
        /// </summary>
        /// <returns>DataSet containing the Office list</returns>
        public System.Data.DataSet GetOfficeList()
        {
            try
            {
                DataAccess.Main.OfficeFetcher dal = new DataAccess.Main.OfficeFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Returns the fetcher's full office list. There is no paging or filtering at this
                // level, so the whole result travels back to the caller in one DataSet.
                return dal.GetOfficeList();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Get an Office by Id. Specification of Data selections possible. Dynamic datarows and datatables
        /// </summary>
        /// <param name="ds">The data selections.</param>
        /// <param name="officeId">Office id</param>
        /// <returns></returns>
        public System.Data.DataSet GetOfficeDynamicById(Data.Main.OfficeDataSelection ds, int officeId)
        {
            try
            {
                DataAccess.Main.OfficeFetcher dal = new DataAccess.Main.OfficeFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The OfficeDataSelection object travels together with the id to
                // GetOfficeDynamicByID. This method does not inspect or change the selection.
                return dal.GetOfficeDynamicByID(ds, officeId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Get Offices. Specification of Data selections possible. Dynamic datarows and datatables
        /// </summary>
        /// <param name="ds">The data selections.</param>
        /// <returns></returns>
        public System.Data.DataSet GetOfficeDynamic(Data.Main.OfficeDataSelection ds)
        {
            try
            {
                DataAccess.Main.OfficeFetcher dal = new DataAccess.Main.OfficeFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Same selection object as GetOfficeDynamicById but without an id argument. The
                // result comes straight from the fetcher, or null after a handled error.
                return dal.GetOfficeDynamic(ds);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Dynamically save Office records. Office table and 1-1-1 tables are handled
        /// by this function.
        /// </summary>
        /// <param name="dsToSave">The dataset to save.</param>
        /// <returns>
        /// The saved dataset. Updated with new guids
        /// </returns>
        public System.Data.DataSet SaveOfficeDynamic(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Saving goes through the data access Facade, not OfficeFetcher. The data set
                // SaveDynamicOffice returns is what the caller should keep using; null means the
                // save threw and was passed to HandleError.
                return dal.SaveDynamicOffice(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        #endregion Office

        #region Enterprise
        /// <summary>
        /// Looks up one enterprise through EnterpriseFetcher.GetEnterpriseByID. The parameter is
        /// named orgId, but it is passed as the enterprise id without conversion.
        /// </summary>
        public System.Data.DataSet GetEnterpriseById(int orgId)
        {
            try
            {
                DataAccess.Main.EnterpriseFetcher dal = new DataAccess.Main.EnterpriseFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetEnterpriseByID(orgId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Same body as GetEnterpriseById: both names call the same fetcher method with the same
        /// argument and both return null after a handled error.
        /// </summary>
        public System.Data.DataSet GetEnterpriseByID(int orgId)
        {
            try
            {
                DataAccess.Main.EnterpriseFetcher dal = new DataAccess.Main.EnterpriseFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetEnterpriseByID(orgId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Fetches every enterprise in one call. A handled failure returns null rather than an
        /// empty DataSet, so callers need a null check before reading tables.
        /// </summary>
        public System.Data.DataSet GetAllEnterprises()
        {
            try
            {
                DataAccess.Main.EnterpriseFetcher dal = new DataAccess.Main.EnterpriseFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetAllEnterprises();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Saves enterprise rows through Facade.SaveDynamicEnterprise. The data set it produces is
        /// returned, or null if the save threw.
        /// </summary>
        public System.Data.DataSet SaveEnterpriseDynamic(System.Data.DataSet dataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.SaveDynamicEnterprise(dataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }
        #endregion

        #region Team
        /// <summary>
        /// Get a Team by Id
        /// </summary>
        /// <param name="teamId">The team id to find.</param>
        /// <returns>DataSet containing info about a team</returns>
        public System.Data.DataSet GetTeamById(int teamId)
        {
            try
            {
                // Builds a TeamFetcher with this instance's LoginInfo and forwards the team id.
                // null covers every handled failure, including a failure inside the fetcher's
                // constructor.
                DataAccess.Main.TeamFetcher dal = new DataAccess.Main.TeamFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetTeamByID(teamId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        #endregion

        #region Room
            /// <summary>
            /// Gets the room by id.
            /// </summary>
            /// <param name="roomId">The room id to find.</param>
            /// <returns>DataSet containing info about a room</returns>
            public System.Data.DataSet GetRoomById(int roomId)
            {
                try
                {
                    // RoomFetcher lookup by id, following the same pattern and the same
                    // null-on-error rule as the other single-record fetches in this class.
                    DataAccess.Main.RoomFetcher dal = new DataAccess.Main.RoomFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    return dal.GetRoomByID(roomId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the room list.
            /// </summary>
            /// <returns>DataSet containing a list of rooms</returns>
            public System.Data.DataSet GetRoomList()
            {
                try
                {
                    DataAccess.Main.RoomFetcher dal = new DataAccess.Main.RoomFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Returns the complete room list from RoomFetcher. Nothing is filtered or
                    // sorted here.
                    return dal.GetRoomList();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Update row in the room table.
            /// </summary>
            /// <param name="dataSet">Dataset containing row from room table</param>
            public System.Data.DataSet UpdateRoom(System.Data.DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Room updates go through Facade.UpdateDynamicRoom. The method returns the
                    // data set that comes back from that call, not the one the caller passed in.
                    return dal.UpdateDynamicRoom(dataSet);
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                    return null;
                }
            }
        #endregion Room

        #region User
            /// <summary>
            /// Gets the user by id.
            /// </summary>
            /// <param name="userId">The user id to find.</param>
            /// <returns>Dataset containing the info about the userId</returns>
            public System.Data.DataSet GetUserById(int userId)
            {
                try
                {
                    // Calls the UserServices business layer instead of a data access fetcher, and
                    // hands it the loginInfo field directly rather than the LoginInfo member used
                    // by the fetcher wrappers.
                    return new UserServices() { LoginInfo = this.loginInfo }.GetUser(userId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the user by name.
            /// </summary>
            /// <param name="adUserName">The AD user name to find.</param>
            /// <param name="userName">The user name to find.</param>
            /// <returns>Dataset containing the info about the user</returns>
            public System.Data.DataSet GetUserByName(string adUserName, string userName)
            {
                try
                {
                    // Both names go to the same GetUser overload in the order adUserName,
                    // userName. Both are strings, so swapping them at a call site would still
                    // compile but look up the wrong values.
                    return new UserServices() { LoginInfo = this.loginInfo }.GetUser(adUserName, userName);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Gets the user list.
            /// </summary>
            /// <returns>DataSet containing a list of users</returns>
            public System.Data.DataSet GetUserList(bool includeNonInteractiveUsers = false)
            {
                try
                {
                    // A call without an argument forwards false for includeNonInteractiveUsers,
                    // because the default is written into the caller's compiled code. The flag is
                    // otherwise passed through untouched.
                    return new UserServices() { LoginInfo = this.loginInfo }.GetAllUsers(includeNonInteractiveUsers);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Gets all users.
            /// </summary>
            /// <returns>DataSet containing a list of users</returns>
            public System.Data.DataSet GetAllUsers()
            {
                try
                {
                    // Uses the service's parameterless GetAllUsers overload rather than the one
                    // taking the interactive-user flag. Its result is whatever that overload
                    // returns, or null after a handled error.
                    return new UserServices() { LoginInfo = this.loginInfo }.GetAllUsers();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Update row in the user table.
            /// </summary>
            /// <param name="dataSet">Dataset containing row from user table</param>
            public System.Data.DataSet UpdateUser(System.Data.DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // User table updates bypass UserServices and go straight to
                    // Facade.UpdateDynamicUser, whose data set is returned.
                    return dal.UpdateDynamicUser(dataSet);
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                    return null;
                }
            }


        #endregion User

            #region UserGroup

            #region Data Access

                /// <summary>
                /// Gets the user group by GUID.
                /// </summary>
                /// <param name="userGroupGUID">Type of the user group GUID.</param>
                /// <returns></returns>
                public OPUS.Data.Main.UserGroupDS GetUserGroupByGUID(System.Guid userGroupGUID)
                {
                    try
                    {
                        // UserGroupServices already returns a typed UserGroupDS, so no cast is
                        // needed here, unlike SaveUserGroup below.
                        return new UserGroupServices() { LoginInfo = this.loginInfo }.GetUserGroup(userGroupGUID);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                public OPUS.Data.Main.UserGroupDS GetUserGroupList()
                {
                    try
                    {
                        // Lists all user groups through UserGroupServices. null after a handled
                        // error.
                        return new UserGroupServices() { LoginInfo = this.loginInfo }.GetUserGroupList();
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                public OPUS.Data.Main.UserGroupDS SaveUserGroup(OPUS.Data.Main.UserGroupDS dataSet)
                {
                    try
                    {
                        DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                        dal.LoginInfo = this.LoginInfo;
                        // The cast to UserGroupDS sits inside the try. If UpdateUserGroup returns
                        // a different DataSet type, the InvalidCastException is handled like any
                        // other error and null comes back; a null result casts to null without
                        // error.
                        return (OPUS.Data.Main.UserGroupDS)(dal.UpdateUserGroup(dataSet));
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

            #endregion Data Access

        #endregion UserGroup

        #region Database

        #region Fetch


        /// <summary>
        /// Gets the current DB version
        /// </summary>
        /// <returns></returns>
        public int GetCurrentDBVer()
        {
            try
            {
                // The bare catch takes every exception without calling HandleError. A failure is
                // therefore silent and reads as version 0 to the caller.
                return new OPUS.DataAccess.DBManager(this.loginInfo).GetCurrentDBVer();
            }
            catch
            {
                return 0;
            }
        }


        /// <summary>
        /// Gets the databaseupdate 30 15 date.
        /// </summary>
        /// <returns></returns>
        public DateTime? GetDBUpdate3015Date()
        {
            try
            {
                // Failures are swallowed without HandleError. A null return is the only sign that
                // the read did not succeed.
                return new OPUS.DataAccess.DBManager(this.loginInfo).GetDBUpdate3015Date();
            }
            catch
            {
                return null;
            }
        }


        /// <summary>
        /// Gets the size of the database.
        /// </summary>
        /// <returns></returns>
        public Tuple<double, double, double> GetDatabaseSize()
        {
            try
            {
                // On success the DBManager's triple is returned as is. After any exception all
                // three values are -1, and HandleError is not called.
                return new OPUS.DataAccess.DBManager(this.loginInfo).GetDatabaseSize();
            }
            catch
            {
                return new Tuple<double, double, double>(-1, -1, -1);
            }
        }


        /// <summary>
        /// Gets the DB build.
        /// </summary>
        /// <returns></returns>
        public int GetDBBuild()
        {
            // No try block here: any exception from DBManager goes straight to the caller, unlike
            // GetCurrentDBVer and GetDatabaseSize above.
            return new OPUS.DataAccess.DBManager(this.loginInfo).GetDBBuild();
        }


        /// <summary>
        /// Sets the auto close off.
        /// </summary>
        public void SetAutoCloseOff()
        {
            // Also unguarded, so a failure inside SetAutoCloseOff surfaces to the caller as an
            // exception. Nothing is returned on success.
            new OPUS.DataAccess.DBManager(this.loginInfo).SetAutoCloseOff();
        }


        /// <summary>
        /// Gets the SQL server version.
        /// </summary>
        /// <returns></returns>
        public string GetSQLServerVersion()
        {
            // Unguarded like GetDBBuild. The version string comes straight from DBManager.
            return new OPUS.DataAccess.DBManager(this.loginInfo).GetSQLServerVersion();
        }



            /// <summary>
            /// Checks the DB.
            /// </summary>
            /// <param name="appVer">The app ver.</param>
            /// <param name="build">The build.</param>
            public DBStatus CheckDB(string appVer, OpusBuild build)
            {
                try
                {
                    // Builds DBManager with appVer and build as well as LoginInfo, then calls
                    // CheckDB. Any exception is rethrown without being passed to HandleError.
                    return new OPUS.DataAccess.DBManager(appVer, build, this.LoginInfo).CheckDB();
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }

            

            /// <summary>
            /// Checks the worker and company pointers.
            /// </summary>
            /// <returns></returns>
            public bool CheckWorkerAndCompanyPointers()
            {
                try
                {
                    // Rethrows any failure, so callers must catch it themselves. No fallback bool
                    // is produced.
                    return new OPUS.DataAccess.DBManager(this.LoginInfo).CheckWorkerAndCompanyPointers();
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }


            /// <summary>
            /// Checks the backup.
            /// </summary>
            /// <param name="maxHoursWithoutBackup">The max hours without backup.</param>
            /// <returns></returns>
            public BackupStatus CheckBackup(int maxHoursWithoutBackup)
            {
                try
                {
                    // maxHoursWithoutBackup is passed through. The facade computes nothing from
                    // it, and any exception reaches the caller.
                    return new OPUS.DataAccess.DBManager(this.LoginInfo).CheckBackup(maxHoursWithoutBackup);
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }

            /// <summary>
            /// Gets the last backup date.
            /// </summary>
            /// <returns></returns>
            public DateTime GetLastBackupDate()
            {
                try
                {
                    // DateTime cannot be null, and failures are rethrown rather than mapped to a
                    // fallback date, so a returned value always comes from DBManager.
                    return new OPUS.DataAccess.DBManager(this.LoginInfo).GetLastBackupDate();
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }

            /// <summary>
            /// Gets the backup date diff.
            /// </summary>
            /// <returns></returns>
            public TimeSpan GetBackupDateDiff()
            {
                try
                {
                    // The TimeSpan comes from DBManager.GetBackupDateDiff. Failures are rethrown,
                    // so a returned value is never a placeholder.
                    return new OPUS.DataAccess.DBManager(this.LoginInfo).GetBackupDateDiff();
                }
                catch (Exception ex)
                {
                    throw ex; //just throw...
                }
            }

            

        #endregion

        #region Modify
        /// <summary>
        /// Updates the DB.
        /// </summary>
        /// <param name="appVer">The app ver.</param>
        /// <param name="build">The build.</param>
        /// <returns></returns>
        public OPUS.Main.DBStatus UpdateDB(string appVer, OpusBuild build)
        {
            try
            {
                // Unlike CheckDB, errors here are first passed to HandleError and then rethrown,
                // so the caller still receives the exception after it has been handled here.
                return new OPUS.DataAccess.DBManager(appVer, build, this.loginInfo).UpdateDB();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                throw ex; //just throw...
            }
        }

            /// <summary>
            /// Gets the DBs.
            /// </summary>
            /// <param name="appVer">The app ver.</param>
            /// <param name="build">The build.</param>
            /// <returns></returns>
            public string[] GetDBs(string appVer, OpusBuild build)
            {
                try
                {
                    // Follows the same handle-then-rethrow rule as UpdateDB and returns the string
                    // array DBManager reports.
                    return new OPUS.DataAccess.DBManager(appVer, build, this.loginInfo).GetDBs();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    throw ex; //just throw...
                }
            }

            /// <summary>
            /// Creates the DB.
            /// </summary>
            /// <param name="dbName">Name of the db.</param>
            /// <param name="dbPath">The db path.</param>
            /// <param name="appVer">The app ver.</param>
            /// <param name="build">The build.</param>
            /// <returns></returns>
            public DBStatus CreateDB(string dbName, string dbPath, string appVer, OpusBuild build)
            {
                try
                {
                    // dbName and dbPath go to CreateDB, while appVer and build go to the DBManager
                    // constructor. The order of the four facade parameters therefore differs from
                    // where each one lands.
                    return new OPUS.DataAccess.DBManager(appVer, build, this.loginInfo).CreateDB(dbName, dbPath);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    throw ex; //just throw...
                }
            }



            /// <summary>
            /// Runs the convert.
            /// </summary>
            /// <param name="appVer">The app ver.</param>
            /// <param name="convertNo">The convert no.</param>
            /// <param name="build">The build.</param>
            public void RunConvert(string appVer, Int16 convertNo, OPUS.Main.OpusBuild build)
            {
                try
                {
                    // convertNo is an Int16 passed unchanged to RunConvert. Errors go to
                    // HandleError and are then rethrown, so a failed conversion is never silent.
                    new OPUS.DataAccess.DBManager(appVer, build, this.LoginInfo).RunConvert(convertNo);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    throw ex; //just throw...
                }
            }
        #endregion

        #region DBGenerate
            /// <summary>
            /// Gets the db generate.
            /// </summary>
            /// <returns></returns>
            public DataSet GetDbGenerate()
            {
                try
                {
                    // Uses DataAccess.DBFetcher rather than a DataAccess.Main fetcher. null after
                    // a handled error.
                    DataAccess.DBFetcher dal = new DataAccess.DBFetcher();
                    dal.LoginInfo = LoginInfo;
                    return dal.GetDbGenerate();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the DB events.
            /// </summary>
            /// <param name="dbGenerateID">The db generate ID.</param>
            /// <returns></returns>
            public DataSet GetDbEvents(int? dbGenerateID)
            {
                // No try block: errors from GetDbEvents reach the caller directly. dbGenerateID is
                // nullable and passed as is, so a null value is left for the fetcher to interpret.
                DataAccess.DBFetcher dal = new DataAccess.DBFetcher();
                dal.LoginInfo = LoginInfo;
                return dal.GetDbEvents(dbGenerateID);
            }

            /// <summary>
            /// Updates the db generate.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <param name="skipLocked">if set to <c>true</c> [skip locked].</param>
            /// <returns></returns>
            public DataSet UpdateDbGenerate(DataSet dataSet, bool skipLocked)
            {
                try
                {
                    DataAccess.DBModifier dal = new DataAccess.DBModifier();
                    dal.LoginInfo = LoginInfo;
                    // skipLocked is forwarded to DBModifier.UpdateDbGenerate. The data set it
                    // returns is handed back, or null on a handled failure.
                    return dal.UpdateDbGenerate(dataSet, skipLocked);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Updates the db events.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <param name="skipStatus">if set to <c>true</c> [skip status].</param>
            /// <returns></returns>
            public DataSet UpdateDbEvents(DataSet dataSet, bool skipStatus)
            {
                try
                {
                    DataAccess.DBModifier dal = new DataAccess.DBModifier();
                    dal.LoginInfo = LoginInfo;
                    // Same shape as UpdateDbGenerate, with skipStatus as the flag passed to
                    // DBModifier.UpdateDbEvents.
                    return dal.UpdateDbEvents(dataSet, skipStatus);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Retries the db event.
            /// </summary>
            /// <param name="sqlCommand">The SQL command.</param>
            /// <returns></returns>
            public int RetryDbEvent(string sqlCommand)
            {
                try
                {
                    DataAccess.DBModifier dal = new DataAccess.DBModifier();
                    dal.LoginInfo = LoginInfo;
                    // The command text goes unchanged to DBModifier.RetryDbEvent. 0 comes back
                    // when an exception was handled.
                    return dal.RetryDbEvent(sqlCommand);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return 0;
                }
            }

            /// <summary>
            /// Gets the DB connections.
            /// </summary>
            /// <returns></returns>
            public DataSet GetDbConnections()
            {
                try
                {
                    DataAccess.DBFetcher dal = new DataAccess.DBFetcher();
                    dal.LoginInfo = LoginInfo;
                    // Fetches connection data through DBFetcher. null after a handled error.
                    return dal.GetDbConnections();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the DB updates from db events.
            /// </summary>
            /// <param name="dbVersion">The db version.</param>
            /// <returns></returns>
            public DataSet GetDBUpdatesFromDbEvents(int dbVersion)
            {
                try
                {
                    DataAccess.DBFetcher dal = new DataAccess.DBFetcher();
                    dal.LoginInfo = LoginInfo;
                    // dbVersion is passed unchanged to DBFetcher.GetDBUpdatesFromDbEvents. null
                    // after a handled error.
                    return dal.GetDBUpdatesFromDbEvents(dbVersion);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
        #endregion

        #endregion Database

        #region Permission
        /// <summary>
        /// Gets the permission by group.
        /// </summary>
        /// <param name="type">The permission owner type.</param>
        /// <param name="id">The id.</param>
        /// <param name="guid">The GUID.</param>
        /// <returns>Dataset containing a list of permissions for a group</returns>
            public OPUS.Data.Main.PermissionDS GetPermissionByGroupID(PermissionOwnerType type, int id, Guid guid)
            {
                try
                {
                    // The facade's parameter order (type, id, guid) is rearranged to (id, guid,
                    // type) for PermissionServices.GetPermissionByGroupID. Keep that mapping in
                    // mind when adding or reordering parameters.
                    return new PermissionServices() { LoginInfo = this.loginInfo }.GetPermissionByGroupID(id, guid, type);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Deletes the permission.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <returns></returns>
            public OPUS.Data.Main.PermissionDS DeletePermission(OPUS.Data.Main.PermissionDS dataSet)
            {
                try
                {
                    // Deletion runs through PermissionServices and returns the PermissionDS the
                    // service hands back, or null after a handled error.
                    return new PermissionServices() { LoginInfo = this.loginInfo }.DeletePermission(dataSet);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Update row in the permission table.
            /// </summary>
            /// <param name="dataSet">Dataset containing row from permission table</param>
            public OPUS.Data.Main.PermissionDS UpdatePermission(OPUS.Data.Main.PermissionDS dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Updates go through Facade.UpdatePermission, which already returns a
                    // PermissionDS, so no cast is needed.
                    return dal.UpdatePermission(dataSet);
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the permission license list.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetPermissionLicenseList()
            {
                try
                {
                    DataAccess.Main.PermissionFetcher dal = new DataAccess.Main.PermissionFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // A fresh, empty DataSet is passed as the argument on every call, so nothing
                    // carries over between requests.
                    return dal.GetPermissionLicenseList(new DataSet());
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the application.
            /// </summary>
            /// <returns></returns>
            public OPUS.Data.Main.ApplicationDS GetApplication()
            {
                try
                {
                    DataAccess.Main.ApplicationFetcher dal = new DataAccess.Main.ApplicationFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Passes a new, empty ApplicationDS to the fetcher and receives a plain
                    // DataSet back.
                    var ds = dal.GetApplication(new OPUS.Data.Main.ApplicationDS());
                    // The cast to ApplicationDS is inside the try. A different DataSet type would
                    // throw InvalidCastException, which is handled and gives null; a null result
                    // casts to null.
                    return (OPUS.Data.Main.ApplicationDS)ds;
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the application permission list.
            /// </summary>
            /// <returns></returns>
            public OPUS.Data.Main.PermissionByOwnerDS GetApplicationPermissionList()
            {
                try
                {
                    DataAccess.Main.PermissionFetcher dal = new DataAccess.Main.PermissionFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Same pattern as GetApplication: a new PermissionByOwnerDS goes in, and the
                    // returned DataSet is cast back to that type on the next line.
                    var ds = dal.GetApplicationPermissionList(new OPUS.Data.Main.PermissionByOwnerDS());
                    return (OPUS.Data.Main.PermissionByOwnerDS)ds;
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the employee permission list.
            /// </summary>
            /// <param name="employeeId">The employee id.</param>
            /// <returns></returns>
            public OPUS.Data.Main.PermissionByOwnerDS GetEmployeePermissionList(int employeeId)
            {
                try
                {
                    DataAccess.Main.PermissionFetcher dal = new DataAccess.Main.PermissionFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The employee id precedes a fresh PermissionByOwnerDS argument. The cast that
                    // follows turns the returned DataSet back into the typed set, and a mismatch
                    // ends in the catch.
                    DataSet ds = dal.GetEmployeePermissionList(employeeId, new OPUS.Data.Main.PermissionByOwnerDS());
                    return (OPUS.Data.Main.PermissionByOwnerDS)ds;
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the business permission list.
            /// </summary>
            /// <param name="businessId">The business id.</param>
            /// <returns></returns>
            public OPUS.Data.Main.PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                try
                {
                    DataAccess.Main.PermissionFetcher dal = new DataAccess.Main.PermissionFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Business variant of GetEmployeePermissionList, with the same typed argument,
                    // the same cast and the same null fallback.
                    DataSet ds = dal.GetBusinessPermissionList(businessId, new OPUS.Data.Main.PermissionByOwnerDS());
                    return (OPUS.Data.Main.PermissionByOwnerDS)ds;
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the permission entity group list.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <returns></returns>
            public DataSet GetPermissionGroupList(DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.PermissionFetcher dal = new DataAccess.Main.PermissionFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The caller's DataSet is passed on as given to GetPermissionEntityGroupList,
                    // instead of a fresh one as in the other permission lists.
                    return dal.GetPermissionEntityGroupList(dataSet);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        #endregion Permission

        #region PermissionUser
            #region Data Access
            /// <summary>
            /// Gets the user by id.
            /// </summary>
            /// <param name="userId">The user id to find.</param>
            /// <returns>Dataset containing the info about the userId</returns>
            public OPUS.Data.Main.UserDS GetPermissionUserById(int userId)
            {
                try
                {
                    // Fetches through PermissionUserServices, which returns a typed UserDS rather
                    // than the untyped DataSet that GetUserById returns.
                    OPUS.Data.Main.UserDS uds = new PermissionUserServices() { LoginInfo = this.loginInfo }.GetUser(userId);
                    return uds;
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the user list.
            /// </summary>
            /// <returns>DataSet containing a list of users</returns>
            public OPUS.Data.Main.UserDS GetPermissionUserList()
            {
                try
                {
                    // Lists users through PermissionUserServices. null after a handled failure.
                    return new PermissionUserServices() { LoginInfo = this.loginInfo }.GetUserList();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Update row in the user permission table.
            /// </summary>
            /// <param name="dataSet">Dataset containing row from user permission table</param>
            public OPUS.Data.Main.UserDS UpdatePermissionUser(OPUS.Data.Main.UserDS dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // UserDS updates go through Facade.UpdatePermissionUser, which returns the
                    // typed set directly, so no cast is needed.
                    return dal.UpdatePermissionUser(dataSet);
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                    return null;
                }
            }

            #endregion Data Access

            /// <summary>
            /// Gets the user permission list.
            /// </summary>
            /// <param name="userId">The user id.</param>
            /// <returns></returns>
            public OPUS.Data.Main.PermissionByOwnerDS GetUserPermissionList(int userId)
            {
                try
                {
                    DataAccess.Main.UserPermissionFetcher dal = new DataAccess.Main.UserPermissionFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Uses UserPermissionFetcher with a fresh PermissionByOwnerDS. The cast below
                    // is covered by the same catch as the call.
                    DataSet ds = dal.GetUserPermissionList(userId, new OPUS.Data.Main.PermissionByOwnerDS());
                    return (OPUS.Data.Main.PermissionByOwnerDS)ds;
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Saves the application.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            public void SaveApplication(OPUS.Data.Main.ApplicationDS dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // The result of UpdateDynamicApplication is discarded and the method returns
                    // nothing, so the caller gets no success or failure signal back.
                    dal.UpdateDynamicApplication(dataSet);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            #region Modify / BL
            /// <summary>
            /// Updates the active users password expiry.
            /// </summary>
            /// <param name="expiryInMonths">The expiry in months.</param>
            /// <param name="userID">The user ID.</param>
            public void UpdateActiveUsersPasswordExpiry(int expiryInMonths, int userID)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // expiryInMonths and userID are forwarded to
                    // Facade.UpdateActiveUsersPasswordExpiry. The method is void, so a handled
                    // failure leaves the caller with no indication.
                    dal.UpdateActiveUsersPasswordExpiry(expiryInMonths, userID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }


            #endregion Modify/BL

        #endregion PermissionUser

        #region Business
            #region Fetch


            /// <summary>
            /// Gets the business by id.
            /// </summary>
            /// <param name="BusinessID">The business ID to find.</param>
            /// <returns>Info about a specific BusinessID</returns>
            public System.Data.DataSet GetBusinessByID(int BusinessID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Single business lookup through BusinessFetcher.GetBusinessByID. null after a
                    // handled error.
                    return dal.GetBusinessByID(BusinessID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Gets the businesses for archive.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetBusinessesForArchive()
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Returns the business rows that BusinessFetcher.GetBusinessesForArchive
                    // selects. null after a handled error.
                    return dal.GetBusinessesForArchive();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Activates the business.
            /// </summary>
            /// <param name="BusinessID">The business ID.</param>
            /// <param name="activate">if set to <c>true</c> [activate].</param>
            public void ActivateBusiness(int BusinessID, bool activate)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Calls ActivateBusiness on BusinessFetcher with the id and flag. Nothing is
                    // returned, so a handled failure is invisible to the caller.
                    dal.ActivateBusiness(BusinessID, activate);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            /// <summary>
            /// Gets the business by clinic id.
            /// </summary>
            /// <param name="clinicId">The clinic id.</param>
            /// <returns></returns>
            public System.Data.DataSet GetBusinessByClinicId(int clinicId)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // clinicId is forwarded unchanged to GetBusinessByClinicId. null after a
                    // handled error.
                    return dal.GetBusinessByClinicId(clinicId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Checks the business exists.
            /// </summary>
            /// <param name="businessLicenseID">The business license ID.</param>
            /// <returns></returns>
            public int CheckBusinessExists(List<int> businessLicenseID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The whole id list goes to CheckBusinessExists in one call. -1 marks a
                    // handled failure, so callers should treat a negative value as an error rather
                    // than as an answer.
                    return dal.CheckBusinessExists(businessLicenseID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return -1;
                }
            }

            /// <summary>
            /// Gets the business by employee ID.
            /// </summary>
            /// <param name="EmployeeID">The employee ID.</param>
            /// <returns></returns>
            public System.Data.DataSet GetBusinessByEmployeeID(int EmployeeID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Looks up businesses for one employee id through BusinessFetcher. null on a
                    // handled error.
                    return dal.GetBusinessByEmployeeID(EmployeeID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the business with eco settings.
            /// </summary>
            /// <param name="BusinessID">The business ID.</param>
            /// <returns></returns>
            public System.Data.DataSet GetBusinessWithEcoSettings(int BusinessID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Fetches the business record with its eco settings through BusinessFetcher.
                    // Same null-on-error rule as the plain lookup.
                    return dal.GetBusinessWithEcoSettings(BusinessID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Fetches one business's email settings through
            /// BusinessFetcher.GetBusinessEmailSetting (singular name on the fetcher) and returns
            /// null after a handled error.
            /// </summary>
            public System.Data.DataSet GetBusinessEmailSettings(int BusinessID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    return dal.GetBusinessEmailSetting(BusinessID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the business list.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetBusinessList()
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Complete business list from the fetcher. No filtering is done at the facade.
                    return dal.GetBusinessList();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Forwards employeeId to the fetcher method of the same name. null when an exception
            /// was handled.
            /// </summary>
            public System.Data.DataSet GetHerIdsForActiveUserBusinessByEmployeeId(int employeeId)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    return dal.GetHerIdsForActiveUserBusinessByEmployeeId(employeeId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Checks the unique business OCRID.
            /// </summary>
            /// <param name="OCRID">The OCRID.</param>
            /// <param name="BusinessID">The business ID.</param>
            /// <returns></returns>
            public bool CheckUniqueBusinessOCRID(string OCRID, int BusinessID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // A handled exception returns false, so an error cannot be told apart from a
                    // false answer from the fetcher.
                    return dal.CheckUniqueBusinessOCRID(OCRID, BusinessID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Checks the unique business clinic ID.
            /// </summary>
            /// <param name="clinicID">The clinic ID.</param>
            /// <param name="BusinessID">The business ID.</param>
            /// <returns></returns>
            public System.Data.DataSet CheckUniqueBusinessClinicID(string clinicID, int BusinessID)
            {
                try
                {
                    DataAccess.Main.BusinessFetcher dal = new DataAccess.Main.BusinessFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // On failure the method returns a new DataSet with no tables instead of null.
                    // Callers do not hit a null reference, but they must cope with a result that
                    // has zero tables.
                    return dal.CheckUniqueBusinessClinicID(clinicID, BusinessID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return new System.Data.DataSet();
                }
            }
            #endregion Fetch

            #region Modify

            /// <summary>
            /// Updates the business logo of a given type.
            /// </summary>
            /// <param name="actorID">The actor ID.</param>
            /// <param name="type">The logo type.</param>
            /// <param name="buffer">The logo data.</param>
            /// <returns></returns>
            public bool UpdateBusinessLogoType(int actorID, int type, byte[] buffer)
            {
                try
                {
                    DataAccess.Main.BusinessModifier dal = new DataAccess.Main.BusinessModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // The type value and buffer are passed as given. The bool result comes from
                    // BusinessModifier, and false also covers handled errors.
                    return dal.UpdateBusinessLogoType(actorID, type, buffer);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Gets and updates the next TVR no.
            /// </summary>
            /// <param name="actorID">The actor ID.</param>
            /// <returns></returns>
            public int GetAndUpdateNextTVRNo(int actorID)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Reading and updating happen in one Facade call, so they are not split across
                    // two facade calls. 0 marks a handled failure.
                    return dal.GetAndUpdateNextTVRNo(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return 0;
                }
            }

            /// <summary>
            /// Saves the business dynamic.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <param name="updateEcosettings">if set to <c>true</c> [update ecosettings].</param>
            /// <returns></returns>
            public System.Data.DataSet SaveBusinessDynamic(System.Data.DataSet dataSet, bool updateEcosettings)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // updateEcosettings goes through to Facade.SaveDynamicBusiness. The data set
                    // it returns is handed back, or null on a handled failure.
                    return dal.SaveDynamicBusiness(dataSet, updateEcosettings );
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Updates the SF no.
            /// </summary>
            /// <param name="businessID">The business ID.</param>
            /// <param name="SFNo">The SF no.</param>
            /// <returns></returns>
            public bool UpdateSFNo(int businessID, string SFNo)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Business id and number string go through unchanged. false covers both a
                    // false result from the Facade and a handled error.
                    return dal.UpdateSFNo(businessID, SFNo);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }
            #endregion Modify

            public System.Data.DataSet SaveBusinessEmailSettings(System.Data.DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Saves email settings through the Facade and returns the resulting data set,
                    // or null after a handled exception.
                    return dal.SaveBusinessEmailSettings(dataSet);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets whether a business is registered as a Norwegian company
            /// </summary>
            /// <param name="businessId"></param>
            /// <returns></returns>
            public bool IsNorwegianRegisteredCompany(int businessId)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // The Facade's method is named IsCompanyNorwegianRegistered. false is also
                    // returned when the lookup throws.
                    return dal.IsCompanyNorwegianRegistered(businessId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Saves Norwegian company registration
            /// </summary>
            /// <param name="businessId"></param>
            /// <param name="isNorwegianRegisteredCompany"></param>
            public void SaveNorwegianCompanyRegistration(int businessId, bool isNorwegianRegisteredCompany)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Writes the flag through SaveNorwegianCompanySpecialFlag. The method is void,
                    // so the caller learns nothing of a handled failure.
                    dal.SaveNorwegianCompanySpecialFlag(businessId, isNorwegianRegisteredCompany);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

        #endregion Business

        #region Password
            #region Data Access
            /// <summary>
            /// Select Password by ID
            /// </summary>
            /// <param name="actorID">Business ID</param>
            /// <returns></returns>
            public System.Data.DataSet SelectBusinessPWByID(int actorID, byte passwordtype)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // passwordtype is a byte passed as given to
                    // EmployeeFetcher.SelectPasswordByActorID, the same fetcher method
                    // SelectEmployeePWByID uses with a fixed type.
                    return dal.SelectPasswordByActorID(actorID, passwordtype);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            #endregion Data Access

        #endregion Password

        #region Employee
        #region Select

            /// <summary>
            /// Select Password by ID
            /// </summary>
            /// <param name="actorID">Employee ID</param>
            /// <returns></returns>
            public System.Data.DataSet SelectEmployeePWByID(int actorID)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;

                    // The type argument is the fixed value 5 here, whereas SelectBusinessPWByID
                    // takes it from the caller. null after a handled error.
                    return dal.SelectPasswordByActorID(actorID, 5); // type = 5
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Checks the unique optional employee no.
            /// </summary>
            /// <param name="employeeNo">The employee no.</param>
            /// <param name="employeeID">The employee ID.</param>
            /// <returns></returns>
            public System.Data.DataSet CheckUniqueOptionalEmployeeNo(string employeeNo, int employeeID)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Checks an optional employee number against the given employee id. A handled
                    // failure gives an empty DataSet with no tables rather than null.
                    return dal.CheckUniqueOptionalEmployeeNo(employeeNo, employeeID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return new System.Data.DataSet();
                }
            }


            /// <summary>
            /// Gets the employees businesses by ELID.
            /// </summary>
            /// <param name="employeeLicenseID">The employee license ID.</param>
            /// <returns></returns>
            public System.Data.DataSet GetEmployeesBusinessesByELID(int employeeLicenseID)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Looks up businesses by employee license id. null after a handled error.
                    return dal.GetEmployeesBusinessesByELID(employeeLicenseID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Gets the employee to activate.
            /// </summary>
            /// <param name="employeeID">The employee ID.</param>
            /// <param name="officeID">The office ID.</param>
            /// <param name="quitted">The quitted.</param>
            /// <returns></returns>
            public System.Data.DataSet GetEmployeeToActivate(int employeeID, int officeID, string quitted)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // quitted is a string passed unchanged with the two ids. Its format is defined
                    // by the fetcher.
                    return dal.GetEmployeeToActivate(employeeID, officeID, quitted);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the largest employee no.
            /// </summary>
            /// <returns></returns>
            public int GetLargestEmployeeNo()
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // -1 comes back after a handled exception. Any other value is the fetcher's
                    // answer.
                    return dal.GetLargestEmployeeNo();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return -1;
                }
            }


            /// <summary>
            /// Gets the customer no range.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetCustomerNoRange()
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Returns the customer number range data set from EmployeeFetcher, or null
                    // after a handled failure.
                    return dal.GetCustomerNoRange();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Gets the employee by resource ID array.
            /// </summary>
            /// <param name="resourceIDArray">The resource ID array.</param>
            /// <returns></returns>
            public DataSet GetEmployeeByResourceIDArray(string resourceIDArray)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // resourceIDArray is a single string, not a list. The facade passes it on as
                    // given.
                    return dal.GetEmployeeByResourceIDArray(resourceIDArray);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        #endregion

        #region Modify

            /// <summary>
            /// Updates the employees businesses by ELID.
            /// </summary>
            /// <param name="employeeLicenseID">The employee license ID.</param>
            /// <param name="newBusinessLicenseID">The new business license ID.</param>
            /// <param name="oldBusinessLicenseID">The old business license ID.</param>
            public void UpdateEmployeesBusinessesByELID(int employeeLicenseID, int newBusinessLicenseID, int oldBusinessLicenseID)
            {
                try
                {
                    DataAccess.Main.EmployeeModifier dal = new DataAccess.Main.EmployeeModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Three license ids, in employee, new, old order, go to EmployeeModifier. The
                    // method is void, so a handled failure is not reported to the caller.
                    dal.UpdateEmployeesBusinessesByELID(employeeLicenseID, newBusinessLicenseID, oldBusinessLicenseID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            /// <summary>
            /// Saves the name of the employee.
            /// </summary>
            /// <param name="EmployeeID">The employee ID.</param>
            /// <param name="title">The title.</param>
            /// <param name="firstName">The first name.</param>
            /// <param name="lastName">The last name.</param>
            /// <param name="classString">The class string.</param>
            /// <param name="workerGroupID">The worker group ID.</param>
            public bool SetUniEmployeeName(int EmployeeID, string title, string firstName, string lastName, string classString, int workerGroupID)
            {
                try
                {
                    DataAccess.Main.EmployeeModifier dal = new DataAccess.Main.EmployeeModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // All six name-related values go through unchanged. false covers both a false
                    // result from EmployeeModifier and a handled error.
                    return dal.SetUniEmployeeName(EmployeeID, title, firstName, lastName, classString, workerGroupID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Sets the employee active status.
            /// </summary>
            /// <param name="EmployeeID">The employee ID.</param>
            /// <param name="active">if set to <c>true</c> [active].</param>
            /// <param name="initials">The initials.</param>
            /// <returns></returns>
            public bool SetEmployeeActiveStatus(int EmployeeID, bool active, string initials)
            {
                try
                {
                    DataAccess.Main.EmployeeModifier dal = new DataAccess.Main.EmployeeModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // initials travels with the active flag to
                    // EmployeeModifier.SetEmployeeActiveStatus. false on a handled error.
                    return dal.SetEmployeeActiveStatus(EmployeeID, active, initials);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            
            /// <summary>
            /// Sets the employee ortho status.
            /// </summary>
            /// <param name="employeeId">The employee Id.</param>
            /// <param name="ortho">if set to <c>true</c> [ortho].</param>
            /// <returns></returns>
            public bool SetEmployeeOrthoStatus(int employeeId, bool ortho)
            {
                try
                {
                    DataAccess.Main.EmployeeModifier dal = new DataAccess.Main.EmployeeModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Sets the ortho flag through EmployeeModifier. false on a handled error.
                    return dal.SetEmployeeOrthoStatus(employeeId, ortho);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }


            /// <summary>
            /// Saves the customer no range.
            /// </summary>
            /// <param name="dr">The customer no range row.</param>
            public void SaveCustomerNoRange(DataRow dr)
            {
                try
                {
                    DataAccess.Main.EmployeeModifier dal = new DataAccess.Main.EmployeeModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // A single DataRow is passed, not a DataSet. Nothing is returned, so a handled
                    // failure stays out of the caller's view.
                    dal.SaveCustomerNoRange(dr);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            #region Dynamic Data Access stuff
                #region Get Data - Employee

                    /// <summary>
                    /// Gets the employee dynamic.
                    /// </summary>
                    /// <param name="cds">The CDS.</param>
                    /// <returns></returns>
                    public System.Data.DataSet GetEmployeeDynamic(OPUS.Data.Main.EmployeeDataSelection cds)
                {
                    try
                    {
                        DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // EmployeeDataSelection is forwarded to the fetcher's dynamic query as is.
                        // null on a handled error.
                        return dal.GetEmployeeDynamic(cds);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                /// <summary>
                /// Gets the employee dynamic by ID.
                /// </summary>
                /// <param name="cds">The CDS.</param>
                /// <returns></returns>
                /// 
                public System.Data.DataSet GetEmployeeDynamicByID(OPUS.Data.Main.EmployeeDataSelection cds, int employeeID)
                {
                    try
                    {
                        DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // Same as GetEmployeeDynamic but narrowed to one employeeID, which follows
                        // the selection in the fetcher call.
                        return dal.GetEmployeeDynamicByID(cds, employeeID);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                    /// <summary>
                    /// Get all active businesses with scheduling
                    /// based on an employee's availability status
                    /// Used for Available/Standby resourceID syncing
                    /// </summary>
                    /// <param name="employeeID"></param>
                    /// <returns></returns>
                    public System.Data.DataSet GetScheduledBusinesses(int employeeID)
                    {
                        try
                        {
                            DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                            dal.LoginInfo = this.LoginInfo;
                            // Forwards the employee id to GetScheduledBusinesses and returns its
                            // data set, or null if it threw.
                            return dal.GetScheduledBusinesses(employeeID);
                        }
                        catch (Exception ex)
                        {
                            this.HandleError(ex);
                            return null;
                        }
                    }

                #endregion Get Data - Employee

                #region Save Data - Employee

                /// <summary>
                /// Dynamically save Employee records.Employee table and 1-1-1 tables are handled
                /// by this function.
                /// </summary>
                /// <param name="dsToSave">The dataset to save.</param>
                /// <returns>
                /// The saved dataset. Updated with new guids
                /// </returns>
                public System.Data.DataSet SaveEmployeeDynamic(System.Data.DataSet dsToSave)
                {
                    try
                    {
                        DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                        dal.LoginInfo = this.LoginInfo;
                        // Dynamic employee saves go through Facade.SaveDynamicEmployee. The
                        // returned data set, not dsToSave, is what the Facade produced; null means
                        // the save threw.
                        return dal.SaveDynamicEmployee(dsToSave);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }
                #endregion Save Data - Employee
            #endregion Dynamic Data Access stuff


             /// <summary>
            /// Checks the employee exists.
            /// </summary>
            /// <param name="employeeLicenseID">The employee license ID.</param>
            /// <returns></returns>
            public int CheckEmployeeExists(List<int> employeeLicenseID)
            {
                try
                {
                    DataAccess.Main.EmployeeFetcher dal = new DataAccess.Main.EmployeeFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The list of employee license ids is checked in one call. -1 marks a handled
                    // failure.
                    return dal.CheckEmployeeExists(employeeLicenseID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return -1;
                }
            }
        #endregion Modify


            #region BL/Service function

                /// <summary>
                /// Changes a password through PasswordActorServices with the old and new values. -1
                /// comes back when an exception was handled; other values are whatever the service
                /// returns.
                /// </summary>
                public int UpdatePWToSourceById(int actorId, int intOpusPWType, string oldPwd, string newPwd)
                {
                        try
                        {
                            return new PasswordActorServices() { LoginInfo = this.loginInfo }.UpdatePWToSourceById(actorId, intOpusPWType, oldPwd, newPwd);
                        }
                        catch (Exception ex)
                        {
                            this.HandleError(ex);
                            return -1;
                        }
                }
                /// <summary>
                /// Compares a password for an actor through PasswordActorServices. false is
                /// returned both for a false answer and for a handled error.
                /// </summary>
                public bool checkActorPassword(int actorID, string pwd)
                {
                        try
                        {
                            return new PasswordActorServices() { LoginInfo = this.loginInfo }.checkActorPassword(actorID, pwd);
                        }
                        catch (Exception ex)
                        {
                            this.HandleError(ex);
                            return false;
                        }
                }

            #endregion
        #endregion Employee

        #region Setting
            #region Data Access
                #region Get Dynamic Data - Settings

                    /// <summary>
                    /// Gets the setting dynamic by setting group.
                    /// </summary>
                    /// <param name="settingGroup">The setting group.</param>
                    /// <returns></returns>
                    public System.Data.DataSet GetSettingDynamicBySettingGroup(int settingGroup)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // A new, empty DataSet is passed as the first argument together with the
                        // group number, so no earlier result is reused.
                        return dal.GetSettingDynamicBySettingGroup(new System.Data.DataSet(), settingGroup);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

            #endregion Dynamic Data

                /// <summary>
                /// Gets the setting list.
                /// </summary>
                /// <returns></returns>
                public System.Data.DataSet GetSettingList(bool forceReload = false)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // forceReload defaults to false, so callers that omit it forward false to
                        // SettingFetcher.GetSettingList.
                        return dal.GetSettingList(forceReload);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }


                /// <summary>
                /// Reads one setting for a single owner. The value comes back typed as object, and
                /// null after a handled error.
                /// </summary>
                public object GetRegSetting(int ownerId, int settingId, SettingType settingType)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        return dal.GetRegSetting(ownerId, settingId, settingType);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                /// <summary>
                /// Two-owner overload. The owner ids go to the fetcher in the same order they
                /// arrive.
                /// </summary>
                public object GetRegSetting(int ownerId1, int ownerId2, int settingId, SettingType settingType)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        return dal.GetRegSetting(ownerId1, ownerId2, settingId, settingType);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                /// <summary>
                /// Looks up a setting by enterprise, business and employee ids, passed in that
                /// order. null on a handled failure.
                /// </summary>
                public object GetRegSettingGroupEconomic(int enterprise_ID, int business_ID, int employee_ID, int settingId)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        return dal.GetRegSettingGroupEconomic(enterprise_ID, business_ID, employee_ID, settingId);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

                /// <summary>
                /// Location counterpart of GetRegSettingGroupEconomic, taking office, room and
                /// computer ids in that order.
                /// </summary>
                public object GetRegSettingGroupLocation(int office_ID, int room_ID, int computer_ID, int settingId)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        return dal.GetRegSettingGroupLocation(office_ID, room_ID, computer_ID, settingId);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }    

                /// <summary>
                /// Gets the regturning a group of settting from Reg_Settings.
                /// </summary>
                /// <param name="ownerId">The owner.</param>
                /// <param name="settingGroupId">The sessing group.</param>
                /// <param name="settingType">Type of the settinger.</param>
                /// <returns></returns>
                public DataSet GetRegSettingGroup(int ownerId, int settingGroupId, SettingType settingType)
                {
                    try
                    {
                        DataAccess.Main.SettingFetcher dal = new DataAccess.Main.SettingFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // Returns a group of settings for one owner as a DataSet. null on a
                        // handled error.
                        return dal.GetRegSettingGroup(ownerId, settingGroupId, settingType);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

            #endregion Data Access

            #region Modify

                /// <summary>
                /// Deletes the reg setting.
                /// </summary>
                /// <param name="ownerId">The owner id.</param>
                /// <param name="settingId">The setting id.</param>
                /// <param name="settingType">Type of the setting.</param>
                public void DeleteRegSetting(int ownerId, int settingId, SettingType settingType)
                {
                    // This delete has no try block, so any exception from SettingModifier reaches
                    // the caller, unlike the fetch methods above.
                    DataAccess.Main.SettingModifier dal = new DataAccess.Main.SettingModifier();
                    dal.LoginInfo = this.LoginInfo;
                    dal.DeleteRegSetting(ownerId, settingId, settingType);
                }

                public void DeleteRegSetting(int ownerId1, int ownerId2, int settingId, SettingType settingType)
                {
                    // Two-owner delete, also unguarded. The owner ids keep their order on the way
                    // to SettingModifier.
                    DataAccess.Main.SettingModifier dal = new DataAccess.Main.SettingModifier();
                    dal.LoginInfo = this.LoginInfo;
                    dal.DeleteRegSetting(ownerId1, ownerId2, settingId, settingType);
                }

                /// <summary>
                /// Updates the reg setting.
                /// </summary>
                /// <param name="ownerId">The owner id.</param>
                /// <param name="settingId">The setting id.</param>
                /// <param name="settingType">Type of the setting.</param>
                /// <param name="settingValue">The setting value.</param>
                public void UpdateRegSetting(int ownerId, int settingId, SettingType settingType, string settingValue)
                {
                    // UpdateRegSetting maps to the modifier's SaveRegSetting. settingValue is a
                    // string whatever the setting type, and exceptions are not caught here.
                    DataAccess.Main.SettingModifier dal = new DataAccess.Main.SettingModifier();
                    dal.LoginInfo = this.LoginInfo;
                    dal.SaveRegSetting(ownerId, settingId, settingType, settingValue);
                }

                /// <summary>
                /// Two-owner update, forwarding to the five-argument SaveRegSetting. Also
                /// unguarded.
                /// </summary>
                public void UpdateRegSetting(int ownerId1, int ownerId2, int settingId, SettingType settingType, string settingValue)
                {
                    DataAccess.Main.SettingModifier dal = new DataAccess.Main.SettingModifier();
                    dal.LoginInfo = this.LoginInfo;
                    dal.SaveRegSetting(ownerId1, ownerId2, settingId, settingType, settingValue);
                }

            #endregion Modify

        #endregion Setting

        #region Price
        #region Fetch

        public System.Data.DataSet GetPriceGroups()
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Returns price groups through PriceFetcher. null on a handled error.
                return dal.GetPriceGroups();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetPriceByType(List<int> typeList)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The list of type values is passed whole to GetPriceByType. null on a handled
                // error.
                return dal.GetPriceByType(typeList);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetPriceListView()
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Full price list view from PriceFetcher, with no filtering here.
                return dal.GetPriceListView();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetPriceListViewByPriceListId(Guid priceListGUID)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Price list view narrowed to one price list GUID.
                return dal.GetPriceListViewByPriceListId(priceListGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetPriceListViewByPriceGUID(Guid priceGUID)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Same view narrowed by one price GUID instead of the list GUID.
                return dal.GetPriceListViewByPriceGUID(priceGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetlnkPriceTreatmentCode(Guid priceGuid, int treatmentCode)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Returns link rows between a price and a treatment code. Both keys go unchanged
                // to the fetcher.
                return dal.GetlnkPriceTreatmentCode(priceGuid, treatmentCode);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetPriceListTables()
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Returns the price list tables data set, or null after a handled error.
                return dal.GetPriceListTables();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public Guid GetDefaultPriceListGUID(int type)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Forwards the int type to PriceFetcher.GetDefaultPriceListGUID. A handled error
                // still yields a Guid value, not an exception.
                return dal.GetDefaultPriceListGUID(type);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return Guid.Empty;
            }
        }

        public Guid GetLatestPriceListByDate(int type)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Same contract as GetDefaultPriceListGUID, but asks the fetcher for
                // GetLatestPriceListByDate.
                return dal.GetLatestPriceListByDate(type);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return Guid.Empty;
            }
        }

        public System.Data.DataSet GetPriceLists(OPUS.Data.Main.PriceListSelection priceListSelection, List<int> actors)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The selection and the actor id list go to PriceFetcher.GetPriceLists unchanged.
                return dal.GetPriceLists(priceListSelection, actors);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetSelectedListOfPriceLists(OPUS.Data.Main.PriceListSelection priceListSelection, List<int> actors, int employeeId, int businessId, int enterpriseId)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Adds employee, business and enterprise ids to the price list selection. All five
                // values are forwarded in order.
                return dal.GetSelectedListOfPriceLists(priceListSelection, actors, employeeId, businessId, enterpriseId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetInsuranceLists(OPUS.Data.Main.InsuranceListSelection insuranceListSelection, List<int> actors)
        {
            try
            {
                DataAccess.Main.PriceFetcher dal = new DataAccess.Main.PriceFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Insurance list counterpart of GetPriceLists, using its own selection type.
                return dal.GetInsuranceLists(insuranceListSelection, actors);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }
        #endregion Fetch

        #region Modify

        public System.Data.DataSet SavePricesDynamic(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Saves prices through Facade.SaveDynamicPrice and returns its data set, or null
                // after a handled error.
                return dal.SaveDynamicPrice(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public void SavePriceViewDynamic(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Void save of the price view. Failures are handled and not reported to the
                // caller.
                dal.SavePriceViewDynamic(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public System.Data.DataSet SavePriceGroupDynamic(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Price group save through the Facade. null on a handled error.
                return dal.SaveDynamicPriceGroup(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public void DeletePriceByGUID(Guid priceGUID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Deletes one price by GUID. The method is void, and errors are handled here.
                dal.DeletePriceByGUID(priceGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public void DeleteEmptyPrices()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Parameterless cleanup call. Which prices qualify is decided in the Facade.
                dal.DeleteEmptyPrices();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public System.Data.DataSet CreateNewPricelist(System.Data.DataSet dsToUpdate, Guid sourceListGUID, double percentIncrease, double rounding)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // percentIncrease and rounding are doubles passed unchanged with the source list
                // GUID. The facade does no arithmetic of its own.
                return dal.CreateNewPricelist(dsToUpdate, sourceListGUID, percentIncrease, rounding);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
            // Reached only after a handled exception, since the try returns directly on success.
            return null;
        }
        #endregion Modify
        #endregion Price

        #region RecordText
        #region Fetch

        public System.Data.DataSet GetRecordTextTables(string priceListGUID, string insuranceListGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Both GUIDs arrive as strings and go unchanged to
                // RecordTextDataFetcher.GetRecordTextTables.
                return dal.GetRecordTextTables(priceListGUID, insuranceListGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public int GetTreatmentCountForPriceGUID(Guid priceGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // -1 marks a handled failure, so a real count of 0 stays distinguishable from an
                // error.
                return dal.GetTreatmentCountForPriceGUID(priceGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        public System.Data.DataSet GetRecordTextView(string selectedPriceListGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The selected price list GUID is a string here, as in GetRecordTextTables.
                return dal.GetRecordTextView(selectedPriceListGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetEmptyTreatmentList()
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Returns the fetcher's empty treatment list data set, or null on a handled
                // failure.
                return dal.GetEmptyTreatmentList();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatmentList(OPUS.Data.Main.TreatmentListSelection treatmentListSelection, OPUS.Data.Main.TreatmentListView treatmentListView, int? enterpriseID, int? businessID, int? employeeID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The three nullable ids are forwarded as is, so null values reach the fetcher
                // unchanged.
                return dal.GetTreatmentList(treatmentListSelection, treatmentListView, enterpriseID, businessID, employeeID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatmentLists(OPUS.Data.Main.TreatmentListSelection treatmentListSelection, int actorID, List<int> BusinessList)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The actor id and business list go with the selection to GetTreatmentLists. null
                // on failure.
                return dal.GetTreatmentLists(treatmentListSelection, actorID, BusinessList);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatmentCode(int? treatmentCodeTypeID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The nullable treatment code type id goes straight through.
                return dal.GetTreatmentCode(treatmentCodeTypeID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatmentCodeForMacro()
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Fetches treatment codes through GetTreatmentCodeForMacro. null on a handled
                // error.
                return dal.GetTreatmentCodeForMacro();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatment(int? treatmentCodeID, int? enterpriseID, int? businessID, int? employeeID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // All four ids are nullable and forwarded as given, in the same order.
                return dal.GetTreatment(treatmentCodeID, enterpriseID, businessID, employeeID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatmentByPriceGUID(Guid priceGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Returns the treatments tied to one price GUID.
                return dal.GetTreatmentByPriceGUID(priceGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetTreatmentListsWithLnkTreatment(Guid? treatmentGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The nullable treatment GUID is forwarded unchanged.
                return dal.GetTreatmentListsWithLnkTreatment(treatmentGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public int Get_FK_Treatment_Relations(List<string> treatmentGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The list of GUID strings is checked in one call. -1 marks a handled failure.
                return dal.Get_FK_Treatment_Relations(treatmentGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        public int GetFKTreatmentRelationsMacro(List<string> treatmentGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Macro counterpart of Get_FK_Treatment_Relations, with the same -1 fallback.
                return dal.GetFKTreatmentRelationsMacro(treatmentGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        public System.Data.DataSet GetLnkTreatmentList(Guid? treatmentListGUID)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The nullable treatment list GUID is forwarded unchanged.
                return dal.GetLnkTreatmentList(treatmentListGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetMaterials()
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Despite the short method name, this calls the fetcher's
                // GetMaterialLinerColourTables.
                return dal.GetMaterialLinerColourTables();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetMaterialLinerByOCode(int oCode)
        {
            try
            {
                DataAccess.Main.RecordTextDataFetcher dal = new DataAccess.Main.RecordTextDataFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Calls GetMaterialsLinerForOCode with the int code.
                return dal.GetMaterialsLinerForOCode(oCode);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAllTreaments()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Goes through the Facade rather than RecordTextDataFetcher. null on a handled
                // error.
                return dal.GetAllTreaments();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public Tuple<int, int> GetTreatmentListLinkCount(Guid treatmentListGuid)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // On success the Facade's pair is returned as is. Both counts become -1 after a
                // handled exception.
                return dal.GetTreatmentListLinkCount(treatmentListGuid);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return new Tuple<int, int>(-1, -1);
            }
        }
        #endregion Fetch

        #region Modify

        public System.Data.DataSet UpdateTreatmentList(System.Data.DataSet dataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Treatment list update through the Facade. null on a handled error.
                return dal.UpdateTreatmentList(dataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet UpdateLnkTreatmentList(System.Data.DataSet dataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Link table update, with the same null-on-error rule.
                return dal.UpdateLnkTreatmentList(dataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet SaveRecordTextDynamic(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Record text save through Facade.SaveDynamicRecordText. null on a handled error.
                return dal.SaveDynamicRecordText(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet SaveMaterialsDynamic(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Unlike the other save methods, the Facade's result is not used: the input data
                // set is returned once SaveMaterials completes.
                dal.SaveMaterials(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
            // Returning dsToSave gives back the same object the caller passed in. null is returned
            // only from the catch.
            return dsToSave;
        }

        public void ResetTreatmentMaterials(List<Guid> materialGuids, System.Data.DataSet ds)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // The list of material GUIDs and a data set go to ResetTreatmentMaterials. The
                // method is void.
                dal.ResetTreatmentMaterials(materialGuids, ds);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public void DeleteLinkBetweenTreatmentListAndMacro(Guid treatmentListGuid)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Forwards the treatment list GUID to DeleteLinkBetweenTreatmentListAndMacro. The
                // method is void, and errors are handled.
                dal.DeleteLinkBetweenTreatmentListAndMacro(treatmentListGuid);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public void DeleteTreatmentListInSettings(Guid treatmentListGuid)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Forwards the treatment list GUID to DeleteTreatmentListInSettings. The method is
                // void.
                dal.DeleteTreatmentListInSettings(treatmentListGuid);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public void SaveMaterialItems(ArrayList materialGuids, int JournalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // The ArrayList of material GUIDs and the journal, line, colour, amount and
                // measurement values pass through in order. amount is a string and objMaterialData
                // an untyped object, and neither is checked here.
                dal.SaveMaterialItems(materialGuids, JournalID, LineNo, ColourCode, amount, measurement, objMaterialData);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public void SaveMaterialItemsWithoutConnectionToMaterialRegister(Guid guid, int journalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Single-GUID variant of SaveMaterialItems with the same remaining arguments.
                dal.SaveMaterialItemsWithoutConnectionToMaterialRegister(guid, journalID, LineNo, ColourCode, amount, measurement, objMaterialData);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion Modify
        #endregion RecordText

        #region Economy

        public void DeletePayments(DateTime startDate)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Forwards startDate to Facade.DeletePayments. The method is void, so the caller
                // gets no sign of a handled failure.
                dal.DeletePayments(startDate);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public string PrepareDataForIcount(DateTime startDate)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.PrepareDataForIcount(startDate);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                // On failure the exception message is returned in place of the Facade's string, so
                // callers cannot tell an error text from a normal result by type alone.
                return ex.Message;
            }
        }

        public bool PrepareDataForKassadagbok(DateTime startDate, int rid)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // startDate and rid are forwarded. false also covers handled errors.
                return dal.PrepareDataForKassadagbok(startDate, rid);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        public bool PrepareDataForKassadagbokSIE(DateTime startDate, int rid)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Same arguments and false fallback as PrepareDataForKassadagbok, but calls the
                // SIE-suffixed Facade method.
                return dal.PrepareDataForKassadagbokSIE(startDate, rid);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Virtual. A handled failure returns today's date, which reads like a normal start date to
        /// the caller.
        /// </summary>
        public virtual DateTime GetStartDateForUpdatePayments()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetStartDateForUpdatePayments();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return DateTime.Today;
            }
        }

        /// <summary>
        /// Virtual. Returns payments from startDate, or null on failure.
        /// </summary>
        public virtual DataSet GetPaymentsForUpdatePayments(DateTime startDate)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetPaymentsForUpdatePayments(startDate);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual lookup of one export record by id. null after a handled error.
        /// </summary>
        public virtual DataSet GetFileEcoExportByID(int fileEcoExportID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetFileEcoExportByID(fileEcoExportID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// warningMessage is passed by ref through to the Facade, so text written there reaches the
        /// caller. If the call throws, whatever was written before the exception stays, and the
        /// method returns 0.
        /// </summary>
        public virtual short WriteSIETransactionFile(int company_ID, DateTime financialYearFrom, DateTime financialYearTo, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN, OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceTypeId, ref string warningMessage)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.WriteSIETransactionFile(company_ID, financialYearFrom, financialYearTo, useCostCenter, useFile, sendopec, clinicID, userName, userSSN, externalServiceTypeId, ref warningMessage);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Virtual. Writes the file again for an earlier export identified by exportedID. 0 after a
        /// handled exception.
        /// </summary>
        public virtual int ReWriteSIETransactionFile(int exportedID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.ReWriteSIETransactionFile(exportedID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Virtual. Forwards the XML text and the identifying values and returns the Facade's
        /// string, or null on failure.
        /// </summary>
        public virtual string SendOpecXml(int fileId, string responseMessage, string xmlFile, int clinicID, string userName, string userSSN)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.SendOpecXml(fileId, responseMessage, xmlFile, clinicID, userName, userSSN);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Same shape as the six-argument SendOpecXml, with a business id in place of the user name
        /// and SSN.
        /// </summary>
        public virtual string SendIntelliCountXml(int fileID, string _responseMessage, string xmlFile, int clinicID, int businessId)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.SendIntelliCountXml(fileID, _responseMessage, xmlFile, clinicID, businessId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// responseMessage is ref, so the Facade can set it for the caller. false on a handled
        /// error, and any earlier write is kept.
        /// </summary>
        public bool ReSendBellaren(int fileID, int businessLicenceID, ref string responseMessage, string opusApplicationVersion)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.ReSendBellaren(fileID, businessLicenceID, ref responseMessage, opusApplicationVersion);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Virtual void delete of a business's accounts. Errors are handled here.
        /// </summary>
        public virtual void DeleteAccountsForBusiness(int bussinessLicenseId)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteAccountsForBusiness(bussinessLicenseId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Virtual. The terminal type and date range are forwarded unchanged.
        /// </summary>
        public virtual DataSet GetReconciliation(int terminalType, DateTime dateFrom, DateTime dateTo)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetReconciliation(terminalType, dateFrom, dateTo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// -1 marks a handled failure; otherwise the Facade's int is returned.
        /// </summary>
        public int UpdateDimensionsForBusiness(DataSet dataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateDimensionsForBusiness(dataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }
        #endregion Economy

        #region Communication templates

        /// <summary>
        /// 0 comes back after a handled failure. Otherwise the value is the Facade's answer.
        /// </summary>
        public int GetMaxTemplateNo()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetMaxTemplateNo();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// All four filters go through unchanged, including onlyActive.
        /// </summary>
        public DataSet GetCommunicationTemplates(int businessID, int employeeID, CommunicationTemplateType templateType, bool onlyActive)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetCommunicationTemplates(businessID, employeeID, templateType, onlyActive);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. showInactive is forwarded as given.
        /// </summary>
        public virtual DataSet GetCommunicationTemplatesList(int businessID, int employeeID, bool showInactive)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetCommunicationTemplatesList(businessID, employeeID, showInactive);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual lookup of a single template by GUID.
        /// </summary>
        public virtual DataSet GetCommunicationTemplateByGUID(Guid CommunicationTemplateGUID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetCommunicationTemplateByGUID(CommunicationTemplateGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual save. Returns the Facade's data set, or null.
        /// </summary>
        public virtual DataSet SaveCommunicationTemplateToSource(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.SaveCommunicationTemplateToSource(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Void delete by GUID. Errors are handled.
        /// </summary>
        public void DeleteCommunicationTemplate(Guid CommunicationTemplateGUID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteCommunicationTemplate(CommunicationTemplateGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Virtual lookup of one communication item by GUID.
        /// </summary>
        public virtual DataSet GetDentalRecordCommunicationItemByGUID(Guid DentalRecordCommunicationItemGUID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetDentalRecordCommunicationItemByGUID(DentalRecordCommunicationItemGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// bookingID is a long, wider than the int ids used elsewhere in this class.
        /// </summary>
        public virtual DataSet GetBookingDataForCommunicationItem(long bookingID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetBookingDataForCommunicationItem(bookingID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Absent-booking counterpart, also keyed by a long booking id. This one is not virtual.
        /// </summary>
        public DataSet GetAbsentBookingDataForCommunicationItem(long bookingID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetAbsentBookingDataForCommunicationItem(bookingID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual save of communication items. null on a handled error.
        /// </summary>
        public virtual DataSet SaveDentalRecordCommunicationItemToSource(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.SaveDentalRecordCommunicationItemToSource(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Void delete by GUID.
        /// </summary>
        public void DeleteDentalRecordCommunicationItem(Guid DentalRecordCommunicationItemGUID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteDentalRecordCommunicationItem(DentalRecordCommunicationItemGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion Communication templates

        #region SMS and Email
        #region Modify

        /// <summary>
        /// Virtual. SaveSMSSettingsDynamic below calls the same Facade method.
        /// </summary>
        public virtual DataSet UpdateSMSSettings(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSMSSettings(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Stores the byte array against an SMS reply id. 0 after a handled error.
        /// </summary>
        public int AddChryptoReply(byte[] chrypto, int smsReplyID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.AddChryptoReply(chrypto, smsReplyID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Same as AddChryptoReply, but keyed by SMS id.
        /// </summary>
        public int AddChryptoToSMS(byte[] chrypto, int smsID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.AddChryptoToSMS(chrypto, smsID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Both booking ids are longs. 0 after a handled error.
        /// </summary>
        public int UpdateSentSMSLinkWithNewBooking(long oldBookingID, long newBookingID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSentSMSLinkWithNewBooking(oldBookingID, newBookingID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Points a scheduled SMS at a new booking. Both ids are longs.
        /// </summary>
        public int RepointScheduledSmsBooking(long smsID, long newBookingID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.RepointScheduledSmsBooking(smsID, newBookingID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// doNotDeleteSentOrAnsweredSMS is forwarded to the Facade, which decides which rows are
        /// kept. The method is void.
        /// </summary>
        public void DeleteSMSByBookingIDToSource(long bookingID, bool doNotDeleteSentOrAnsweredSMS)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteSMSByBookingIDToSource(bookingID, doNotDeleteSentOrAnsweredSMS);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// bookingWasRescheduled defaults to false. The three values pass through in order.
        /// </summary>
        public void UpdateSMSAfterDeleteOfBooking(long bookingID, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.UpdateSMSAfterDeleteOfBooking(bookingID, permanentDeleteOfBooking, bookingWasRescheduled);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Void update keyed by booking id.
        /// </summary>
        public void UpdateSMSOriginalBookingTimestamp(long bookingID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.UpdateSMSOriginalBookingTimestamp(bookingID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Returns the Facade's int, or -1 after a handled error.
        /// </summary>
        public int DeleteAllFeaturedReminderSMSNotSent(int businessID, int patientActorID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.DeleteAllFeaturedReminderSMSNotSent(businessID, patientActorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        /// <summary>
        /// Void delete by SMS id.
        /// </summary>
        public void DeleteSMSBySMSID(int smsID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteSMSBySMSID(smsID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Saves the whole data set. The method is void.
        /// </summary>
        public void SaveAllSMSWithNewCheckSum(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.SaveAllSMSWithNewCheckSum(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Parameterless cleanup. The cut-off is not supplied by the caller.
        /// </summary>
        public void DeleteSMSOlderThan()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteSMSOlderThan();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Virtual. Returns the Facade's data set, or null.
        /// </summary>
        public virtual DataSet DeleteSMSToSource(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.DeleteSMSToSource(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. Updates sent SMS rows.
        /// </summary>
        public virtual DataSet UpdateSMSSentToSource(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSMSSentToSource(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual void delete of one email history entry.
        /// </summary>
        public virtual void DeleteEmailHistory(int emailId)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.DeleteEmailHistory(emailId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Email counterpart of UpdateSMSAfterDeleteOfBooking, with the same default for
        /// bookingWasRescheduled.
        /// </summary>
        public virtual void UpdateEmailAfterDeleteOfBooking(long deletedBookingId, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                dal.UpdateEmailAfterDeleteOfBooking(deletedBookingId, permanentDeleteOfBooking, bookingWasRescheduled);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Virtual. Returns null after a handled error rather than an empty list, so callers
        /// iterating the result need a null check.
        /// </summary>
        public virtual List<string> GetFileNameOfEmailAttachments(int emailId)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetFileNameOfEmailAttachments(emailId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. Updates reply rows.
        /// </summary>
        public virtual DataSet UpdateSMSReplyToSource(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSMSReplyToSource(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. Updates SMS text rows.
        /// </summary>
        public virtual DataSet UpdateSMSTextToSource(DataSet updatedDataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSMSTextToSource(updatedDataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// getNewCheckSum is forwarded to UpdateSMSToSource.
        /// </summary>
        public virtual DataSet UpdateSMSToSource(DataSet updatedDataSet, bool getNewCheckSum)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSMSToSource(updatedDataSet, getNewCheckSum);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Same effect as UpdateSMSSettings: both call Facade.UpdateSMSSettings with the caller's
        /// data set. This one is not virtual.
        /// </summary>
        public DataSet SaveSMSSettingsDynamic(DataSet dataSet)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateSMSSettings(dataSet);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }
        #endregion Modify

        #region Fetch

        /// <summary>
        /// smsType and business id are passed unchanged. null after a handled error.
        /// </summary>
        public string GetDefaultSMSText(SMS_Type smsType, int business_ID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetDefaultSMSText(smsType, business_ID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// On failure returns default(SMS_HandleSMSReminder), the type's default value, which
        /// cannot be told apart from a stored value equal to it.
        /// </summary>
        public SMS_HandleSMSReminder GetHandleSMSReminder(int business_ID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetHandleSMSReminder(business_ID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return default(SMS_HandleSMSReminder);
            }
        }

        /// <summary>
        /// Virtual. The reminder value, business id and date pass through unchanged.
        /// </summary>
        public virtual DataSet GetMovedBookingsWithoutSMSForCreationOfSMS(SMS_HandleSMSReminder handleSMSReminder, int business_ID, DateTime date)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetMovedBookingsWithoutSMSForCreationOfSMS(handleSMSReminder, business_ID, date);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// 0 after a handled error.
        /// </summary>
        public int GetNewCheckSum(int smsID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetNewCheckSum(smsID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Reply counterpart of GetNewCheckSum.
        /// </summary>
        public int GetNewCheckSumReply(int smsReplyID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetNewCheckSumReply(smsReplyID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Returns the stored checksum bytes, or null after a handled error.
        /// </summary>
        public byte[] GetSavedCheckSum(int smsID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSavedCheckSum(smsID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Reply counterpart of GetSavedCheckSum.
        /// </summary>
        public byte[] GetSavedCheckSumReply(int smsReplyID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSavedCheckSumReply(smsReplyID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Uses EmailFetcher rather than the Facade. The nullable filters can be null, while the
        /// four DateTime bounds must be supplied.
        /// </summary>
        public DataSet GetEmailListSent(int? businessID, int? employeeID, int? patientID, int? type, int? status, DateTime createdFrom, DateTime createdTo, DateTime sentFrom, DateTime sentTo)
        {
            try
            {
                DataAccess.Main.EmailFetcher dal = new DataAccess.Main.EmailFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetEmailListSent(businessID, employeeID, patientID, type, status, createdFrom, createdTo, sentFrom, sentTo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual lookup of a single SMS by id.
        /// </summary>
        public virtual DataSet GetSMSBySMSID(int smsID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSBySMSID(smsID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. The booking id and SMS type are forwarded.
        /// </summary>
        public virtual DataSet GetSMSByBookingID(long bookingID, SMS_Type smstype)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSByBookingID(bookingID, smstype);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual settings lookup by business.
        /// </summary>
        public virtual DataSet GetSMSSettingsByBusinessID(int businessID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSSettingsByBusinessID(businessID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. Fetches settings together with service data for a business.
        /// </summary>
        public virtual DataSet GetSMSSettingsAndSMSServiceByBusinessID(int businessID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSSettingsAndSMSServiceByBusinessID(businessID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual. type is an int here, not SMS_Type.
        /// </summary>
        public virtual DataSet GetSMSSetupByBusinessIDANDType(int businessID, int type)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSSetupByBusinessIDANDType(businessID, type);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Virtual parameterless fetch from the Facade.
        /// </summary>
        public virtual DataSet GetAllSMSWithNewCheckSum()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetAllSMSWithNewCheckSum();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// smsTypes defaults to null and is forwarded as null when omitted. The Facade decides what
        /// null means.
        /// </summary>
        public virtual DataSet GetSMSSetupBookingByBusinessID(int businessID, List<int> smsTypes = null)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSSetupBookingByBusinessID(businessID, smsTypes);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// -1 after a handled error.
        /// </summary>
        public int GetSMSStatus(int smsID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSStatus(smsID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        /// <summary>
        /// Virtual. Returns the SMS texts for one business.
        /// </summary>
        public virtual DataSet GetSMSTextList(int businessID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSTextList(businessID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Despite the name, returns a DataSet from the Facade, or null after a handled error.
        /// </summary>
        public virtual DataSet IsServiceStateOK(int businessID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                return dal.IsServiceStateOK(businessID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Uses SMSFetcher. The five nullable filters and eight DateTime bounds go through in
        /// declaration order, so any reordering here must match the fetcher's signature.
        /// </summary>
        public DataSet GetSMSListSent(int? businessID, int? employeeID, int? patientID, int? type, int? status, DateTime createdFrom, DateTime createdTo, DateTime scheduledFrom, DateTime scheduledTo, DateTime sentFrom, DateTime sentTo, DateTime repliedFrom, DateTime repliedTo)
        {
            try
            {
                DataAccess.Main.SMSFetcher dal = new DataAccess.Main.SMSFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSListSent(businessID, employeeID, patientID, type, status, createdFrom, createdTo, scheduledFrom, scheduledTo, sentFrom, sentTo, repliedFrom, repliedTo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// patientID comes before employeeID here, the reverse of GetSMSListSent, and the arguments
        /// are forwarded in this order.
        /// </summary>
        public DataSet GetSMSListReceived(int? businessID, int? patientID, int? employeeID, bool? readByUser, short? status, DateTime repliedFrom, DateTime repliedTo, DateTime registeredFrom, DateTime registeredTo)
        {
            try
            {
                DataAccess.Main.SMSFetcher dal = new DataAccess.Main.SMSFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSListReceived(businessID, patientID, employeeID, readByUser, status, repliedFrom, repliedTo, registeredFrom, registeredTo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// The mobilePrefix string is passed unchanged.
        /// </summary>
        public DataSet GetSMSListReceivedByMobile(string mobilePrefix)
        {
            try
            {
                DataAccess.Main.SMSFetcher dal = new DataAccess.Main.SMSFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSListReceivedByMobile(mobilePrefix);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Overload of GetSMSListReceived that takes a single reply id.
        /// </summary>
        public DataSet GetSMSListReceived(int smsReplyId)
        {
            try
            {
                DataAccess.Main.SMSFetcher dal = new DataAccess.Main.SMSFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSListReceived(smsReplyId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// The external id is a long.
        /// </summary>
        public DataSet GetSMSListReceivedByExternalID(long externalId)
        {
            try
            {
                DataAccess.Main.SMSFetcher dal = new DataAccess.Main.SMSFetcher();
                dal.LoginInfo = this.LoginInfo;
                return dal.GetSMSListReceivedByExternalID(externalId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }
        #endregion Fetch
        #endregion SMS and Email

        #region MainActor
        /// <summary>
        /// Gets the type of the actor.
        /// </summary>
        /// <param name="actorID">The actor ID.</param>
        /// <returns></returns>
        public OPUS.Data.Main.ActorType GetActorType(int actorID)
        {
            try
            {
                // MainServices decides the actor type. A handled error returns
                // ActorType.Undefined, so callers still get a valid enum value.
                return new MainServices() { LoginInfo = this.loginInfo }.GetActorType(actorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return OPUS.Data.Main.ActorType.Undefined;
            }
        }

        /// <summary>
        /// Gets the actor ID by SSN.
        /// </summary>
        /// <param name="ssn">The SSN.</param>
        /// <returns></returns>
        public int GetActorIDBySSN(string ssn)
        {
            try
            {
                // 0 after a handled error.
                return new MainServices() { LoginInfo = this.loginInfo }.GetActorIDBySSN(ssn);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Gets the actor birth date by ID.
        /// </summary>
        /// <param name="actorID">The actor ID.</param>
        /// <returns></returns>
        public DateTime GetActorBirthDateByID(int actorID)
        {
            try
            {
                // DateTime.MinValue after a handled error, since DateTime cannot be null.
                return new MainServices() { LoginInfo = this.loginInfo }.GetActorBirthDateByID(actorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return DateTime.MinValue;
            }
        }

        /// <summary>
        /// Gets the report texts.
        /// </summary>
        /// <param name="RID">The RID.</param>
        /// <param name="Type">The type.</param>
        /// <returns>DataSet containing a list of texts</returns>
        public System.Data.DataSet GetReportTexts(int RID, int Type)
        {
            try
            {
                // RID and Type pass to MainServices.GetReportTexts unchanged.
                return new MainServices() { LoginInfo = this.loginInfo }.GetReportTexts(RID, Type);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }
      


        /// <summary>
        /// Gets the new OPUS ID.
        /// </summary>
        /// <param name="Business">The business.</param>
        /// <param name="employee">The employee.</param>
        /// <param name="patient">The patient.</param>
        /// <returns></returns>
        public
        DataSet GetNewOPUSID(byte Business, byte employee, byte patient)
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // The three bytes go to MainFetcher.GetNewOPUSID in the order business, employee,
                // patient.
                return dal.GetNewOPUSID(Business, employee, patient);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }



        }


        /// <summary>
        /// Updates the OPUSID.
        /// </summary>
        /// <param name="updatedDataSet">The updated data set.</param>
        /// <param name="inUse">if set to <c>true</c> [in use].</param>
        /// <returns></returns>
        public System.Data.DataSet UpdateOPUSID(System.Data.DataSet updatedDataSet, byte inUse)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // inUse is a byte passed unchanged with the data set.
                return dal.UpdateOPUSID(updatedDataSet, inUse);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Saves the image actor.
        /// </summary>
        /// <param name="dsToSave">The data set to save.</param>
        public DataSet SaveImageActor(DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Saves the image actor through the Facade. null on a handled error.
                return dal.SaveImageActor(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Save Prelastname with transaction
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public System.Data.DataSet SavePreLastName(System.Data.DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Calls Facade.SavePrelastName (lower-case l).
                return dal.SavePrelastName(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Updates the gender.
        /// </summary>
        /// <param name="dsToSave">The ds to save.</param>
        /// <returns></returns>
        public bool UpdateGender(DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false after a handled error.
                return dal.UpdateGender(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }


        /// <summary>
        /// Gives the customerno to patients with0.
        /// </summary>
        /// <returns></returns>
        public DataSet GiveCustomernoToPatientsWith0()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Returns an empty DataSet after a handled error.
                return dal.GiveCustomernoToPatientsWith0();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return new DataSet();
            }
        }


        /// <summary>
        /// Saves the last name.
        /// </summary>
        /// <param name="lastName">The last name.</param>
        /// <param name="actorID">The actor ID.</param>
        public bool SaveLastName(string lastName, int actorID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false after a handled error.
                return dal.SaveLastName(lastName, actorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }

        }

        /// <summary>
        /// Gets the main actor gender.
        /// </summary>
        /// <returns></returns>
        public DataSet GetMainActorGender()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Returns gender data for main actors, or null on a handled error.
                return dal.GetMainActorGender();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Gets the main actor records.
        /// </summary>
        /// <param name="includeAddressProtection">if set to <c>true</c> [include address protection].</param>
        /// <returns></returns>
        public DataSet GetMainActorRecords(bool includeAddressProtection)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // includeAddressProtection is forwarded.
                return dal.GetMainActorRecords(includeAddressProtection);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Gets the main actor duplicates.
        /// </summary>
        /// <param name="request"></param>
        /// <returns></returns>
        public DataSet GetMainActorDuplicates(MainActorDuplicatesRequest request)
        {
            try
            {
                // The object initializer sets LoginInfo before GetMainActorDuplicates is called in
                // the same expression, so the Facade has it before the call runs.
                return new DataAccess.Main.Facade() { LoginInfo = this.LoginInfo }.GetMainActorDuplicates(request);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the main actor by ids.
        /// </summary>
        /// <param name="request"></param>
        /// <returns></returns>
        public DataSet GetMainActorByIds(MainActorByIdsRequest request)
        {
            try
            {
                // Same initializer-then-call form, with MainActorByIdsRequest as the argument.
                return new DataAccess.Main.Facade() { LoginInfo = this.LoginInfo }.GetMainActorByIds(request);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the main actors by search text.
        /// </summary>
        /// <param name="request"></param>
        /// <returns></returns>
        public DataSet GetMainActorsBySearchText(MainActorSearchRequest request)
        {
            try
            {
                // The search request is forwarded unchanged.
                return new DataAccess.Main.Facade() { LoginInfo = this.LoginInfo }.GetMainActorsBySearchText(request);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public DataSet GetActorIdsWithHelfoWarning(MainActorByIdsRequest request)
        {
            try
            {
                // Reuses MainActorByIdsRequest as the argument.
                return new DataAccess.Main.Facade() { LoginInfo = this.LoginInfo }.GetActorIdsWithHelfoWarning(request);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public DataSet GetMergePatientSummary(MainActorByIdsRequest request)
        {
            try
            {
                // Returns the merge summary for the same request type.
                return new DataAccess.Main.Facade() { LoginInfo = this.LoginInfo }.GetMergePatientSummary(request);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the main actor displayed personal no.
        /// </summary>
        /// <param name="actorID">The actor ID.</param>
        /// <returns></returns>
        public string GetMainActorDisplayedPersonalNo(int actorID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null after a handled error.
                return dal.GetMainActorDisplayedPersonalNo(actorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the CT akt by ID.
        /// </summary>
        /// <param name="actorID">The actor ID.</param>
        /// <returns></returns>
        public DataSet getCTaktByID(int actorID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Calls getCTaktByID on the Facade.
                return dal.getCTaktByID(actorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Saves the C takt.
        /// </summary>
        /// <param name="dsToSave">The data set to save.</param>
        /// <returns></returns>
        public DataSet SaveCTakt(DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Save through the Facade. null on a handled error.
                return dal.SaveCTakt(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Updates the grade.
        /// </summary>
        /// <param name="dsToSave">The ds to save.</param>
        /// <returns></returns>
        public bool UpdateGrade(DataSet dsToSave)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false on a handled error.
                return dal.UpdateGrade(dsToSave);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }
        #endregion

        #region Patient

        #region Fetch

                /// <summary>
                /// Gets whether the patient has an invoice.
                /// </summary>
                /// <param name="actorID">The actor ID.</param>
                /// <param name="businessLicenseID">The business license ID.</param>
                /// <returns></returns>
                public System.Data.DataSet GetPatientHasInvoice(int actorID, int businessLicenseID)
                {
                    // No try block: exceptions from PatientFetcher reach the caller.
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = LoginInfo;
                    return dal.GetPatientHasInvoice(actorID, businessLicenseID);
                }

                /// <summary>
                /// Gets the impression tray.
                /// </summary>
                /// <param name="actorID">The actor ID.</param>
                /// <returns></returns>
                public System.Data.DataSet GetImpressionTray(int actorID)
                {
                    // Unguarded like GetPatientHasInvoice.
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = LoginInfo;
                    return dal.GetImpressionTray(actorID);
                }

                /// <summary>
                /// Gets the text record.
                /// </summary>
                /// <param name="actorID">The actor ID.</param>
                /// <returns></returns>
                public System.Data.DataSet GetPatientHasTextRecord(int actorID)
                {
                    // Unguarded. Exceptions reach the caller.
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = LoginInfo;
                    return dal.GetPatientHasTextRecord(actorID);
                }

            /// <summary>
            /// Checks if patient has ortho agreement
            /// </summary>
            /// <param name="actorID"></param>
            /// <returns></returns>
            public System.Data.DataSet GetPatientHasOrthoAgreementByActorID(int actorID)
            {
                // Unguarded. Exceptions reach the caller.
                DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                dal.LoginInfo = LoginInfo;
                return dal.GetPatientHasOrthoAgreementByActorID(actorID);
            }

            /// <summary>
            /// Get Patient info about a certain actor. Specification of Columns selections possible. Dynamic datarows and datatables
            /// </summary>
            /// <param name="cds">The CDS.</param>
            /// <returns></returns>
            public System.Data.DataSet GetPatientDynamic(OPUS.Data.Main.PatientDataSelection cds)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Guarded, unlike the four lookups above. null on a handled error.
                    return dal.GetPatientDynamic(cds);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


           /// <summary>
           /// Gets the Patient info about a certain actor. Specification of Data selections possible. Dynamic datarows and datatables
           /// </summary>
           /// <param name="cds">The CDS.</param>
           /// <param name="patientID">The patient ID.</param>
           /// <returns></returns>
            public System.Data.DataSet GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection cds, int patientID)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The selection and patient id are forwarded. null on a handled error.
                    return dal.GetPatientDynamicByID(cds, patientID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the guardians by patient ids.
            /// </summary>
            /// <param name="patientIDs">The patient IDs.</param>
            /// <returns></returns>
            public DataSet GetGuardiansByPatientIDs(IEnumerable<int> patientIDs)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The IEnumerable<int> is passed as is. If it is a lazy query, the fetcher is
                    // the one that enumerates it.
                    return dal.GetGuardiansByPatientIDs(patientIDs);
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Check if patient with SSN exists
            /// </summary>
            /// <param name="actorID">Own actorID. Ignored if 0</param>
            /// <param name="birthDate">The birth date.</param>
            /// <param name="ssn">SSN No</param>
            /// <returns>Number of patients found. (0 if not found)</returns>
            public int CheckUniqueSSN(int actorID, DateTime birthDate, string ssn)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Returns 0 after a handled error, the same value the doc comment gives for no
                    // match, so a failure reads as unique.
                    return dal.CheckUniqueSSN(actorID, birthDate, ssn);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return 0;
                }
            }

            /// <summary>
            /// Get patient list based on searchconditions.
            /// </summary>
            /// <param name="arrCond">Search conditions</param>
            /// <param name="arrOrder">Ordering Columns</param>
            /// <param name="businessID">The business ID.</param>
            /// <param name="employeeID">The employee ID.</param>
            /// <returns></returns>
            public System.Data.DataSet GetPatientSearchResult(OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrder, int businessID, int employeeID)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The conditions, ordering and two ids are forwarded. null on a handled error.
                    return dal.GetPatientSearchResult(arrCond, arrOrder, businessID, employeeID);

    
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }

            }

            /// <summary>
            /// Gets the patients.
            /// </summary>
            /// <param name="employeeID">The employee ID.</param>
            /// <param name="businessID">The business ID.</param>
            /// <param name="onlyActive">if set to <c>true</c> [only active].</param>
            /// <param name="onlyNonDeceased">if set to <c>true</c> [only non deceased].</param>
            /// <returns></returns>
            public System.Data.DataSet GetPatients(int employeeID, int businessID, bool onlyActive, bool onlyNonDeceased)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;

                    // Calls lower-case getPatients on the fetcher, with the four arguments in the
                    // same order.
                    return dal.getPatients(employeeID, businessID, onlyActive, onlyNonDeceased);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the patients for external service.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetPatientsForExternalService()
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;


                    // null after a handled error.
                    return dal.GetPatientsForExternalService();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the patient login for internet application.
            /// </summary>
            /// <param name="displayedPersonalNo">The displayed personal no.</param>
            /// <param name="password">The password.</param>
            /// <returns></returns>
            public System.Data.DataSet GetPatientLoginForInternetApplication(string displayedPersonalNo, string password)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Both strings go unchanged to the fetcher. null after a handled error.
                    return dal.GetPatientLoginForInternetApplication(displayedPersonalNo, password);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets all web application users.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetAllWebApplicationUsers()
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null after a handled error.
                    return dal.GetAllWebApplicationUsers();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the web application password.
            /// </summary>
            /// <param name="username">The username.</param>
            /// <returns></returns>
            public string GetWebApplicationPassword(string username)
            {
                try
                {
                    // Reads through PatientModifier, not PatientFetcher.
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = LoginInfo;
                    return dal.GetWebApplicationPassword(username);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        #endregion Fetching 
        #region Modify

            /// <summary>
            /// Updates the ortho refund.
            /// </summary>
            /// <param name="actorID">The actor ID.</param>
            /// <param name="refund">The refund.</param>
            /// <returns></returns>
            public bool UpdateOrthoRefund(int actorID, short refund)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // refund is a short. false on a handled error.
                    return dal.UpdateOrthoRefund(actorID, refund);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Updates the registered provider.
            /// </summary>
            /// <param name="actorID">The actor IDs.</param>
            /// <param name="oldBusID">The old business ID.</param>
            /// <param name="oldEmpID">The old employee ID.</param>
            /// <param name="newBusID">The new business ID.</param>
            /// <param name="newEmpID">The new employee ID.</param>
            /// <returns></returns>
            public bool UpdateRegisteredProvider(string actorID, int oldBusID, int oldEmpID, int newBusID, int newEmpID)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // actorID is a string here, not an int. The old and new business and employee
                    // ids follow in that order.
                    return dal.UpdateRegisteredProvider(actorID, oldBusID, oldEmpID, newBusID, newEmpID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Updates the patient group.
            /// </summary>
            /// <param name="previousGroup">The previous group.</param>
            /// <param name="newGroup">The new group.</param>
            public void UpdatePatientGroup(string previousGroup, string newGroup)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Void. The previous and new group strings are forwarded.
                    dal.UpdatePatientGroup(previousGroup, newGroup);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            public bool UpdateExaminationDate(int actorID, DateTime newDate, bool setDateToNull)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // setDateToNull travels with newDate, and PatientModifier decides which one
                    // applies. false on a handled error.
                    return dal.UpdateExaminationDate(actorID, newDate, setDateToNull);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            public bool UpdateOPGDate(int actorID, DateTime newDate, bool setDateToNull)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Same three-argument shape as UpdateExaminationDate.
                    return dal.UpdateOPGDate(actorID, newDate, setDateToNull);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            public bool UpdateXRayDate(int actorID, DateTime newDate, bool setDateToNull)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Same three-argument shape as UpdateExaminationDate.
                    return dal.UpdateXRayDate(actorID, newDate, setDateToNull);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            public bool UpdateBWDate(int actorID, DateTime newDate, bool setDateToNull)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Same three-argument shape as UpdateExaminationDate.
                    return dal.UpdateBWDate(actorID, newDate, setDateToNull);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            public void UpdatePatientActorNotCalledByDelay(int actorID)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Void. Errors are handled here.
                    dal.UpdatePatientActorNotCalledByDelay(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            public void UpdatePatientActorNotCalledByPlan(int actorID)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Void. Errors are handled here.
                    dal.UpdatePatientActorNotCalledByPlan(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }

            public bool UpdateImpressionTray(int actorID, string trayValueLower, string trayValueUpper)
            {
                // No try block: this and the patient updates below down to UpdateCustomerLocked
                // let exceptions reach the caller.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateImpressionTray(actorID, trayValueLower, trayValueUpper);
            }

            public bool UpdatePatientClass(int actorID, short patientClass)
            {
                // The short patientClass is forwarded. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdatePatientClass(actorID, patientClass);
            }

            public void ChangePatientClassBetweenNormalAndFreeDentistryForPatientAge24(int age, int businessId)
            {
                // The age and business id are forwarded. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                dal.ChangePatientClassBetweenNormalAndFreeDentistryForPatientAge24(age, businessId);
            }

            public bool UpdateBoxNumber(int actorID, string boxNo)
            {
                // The box number string is forwarded. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateBoxNumber(actorID, boxNo);
            }

            public bool UpdateLastCariesRisk(int actorID, short risk)
            {
                // risk is a short. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateLastCariesRisk(actorID, risk);
            }

            public bool UpdateLastParodontitisRisk(int actorID, short risk)
            {
                // risk is a short. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateLastParodontitisRisk(actorID, risk);
            }

            public bool UpdateLastTechnicalRisk(int actorID, short risk)
            {
                // risk is a short. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateLastTechnicalRisk(actorID, risk);
            }

            public bool UpdateLastGeneralRisk(int actorID, short risk)
            {
                // risk is a short. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateLastGeneralRisk(actorID, risk);
            }

            public bool UpdateLastSubscriptionRisk(int actorID, short risk)
            {
                // risk is a short. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateLastSubscriptionRisk(actorID, risk);
            }

            public bool UpdatePatientSubscription(int actorID, int subscriptionID)
            {
                // subscriptionID is forwarded. Unguarded.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdatePatientSubscription(actorID, subscriptionID);
            }

            public bool UpdatePatientSe(int actorID, DataRow patient)
            {
                // Passes a DataRow together with the actor id.
                DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdatePatientSe(actorID, patient);
            }

            public bool UpdateCustomerLocked(int actorID, bool locked)
            {
                // Uses CustomerModifier, not PatientModifier.
                DataAccess.Main.CustomerModifier dal = new DataAccess.Main.CustomerModifier();
                dal.LoginInfo = this.LoginInfo;
                return dal.UpdateCustomerLocked(actorID, locked);
            }

            /// <summary>
            /// Saves the patient as finished.
            /// </summary>
            /// <param name="actorID">The actor ID.</param>
            public bool SavePatientAsFinished(List<int> actorID)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // The whole actor id list goes to savePatientAsFinished in one call.
                    return dal.savePatientAsFinished(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }


            /// <summary>
            /// Saves the Patient dynamically
            /// </summary>
            /// <param name="dsToSave">The dataset to save.</param>
            /// <returns>Info info about the row</returns>
            public System.Data.DataSet SavePatientDynamic(System.Data.DataSet dsToSave, bool setCustomerNo, int userID)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // setCustomerNo and userID pass through to SaveDynamicPatient.
                    return dal.SaveDynamicPatient(dsToSave, setCustomerNo, userID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Saves the NSB values.
            /// </summary>
            /// <param name="dsToSave">The ds to save.</param>
            /// <returns></returns>
            public DataSet saveNSBValues(DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.saveNSBValues(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the NSB values.
            /// </summary>
            /// <param name="patientID">The patient ID.</param>
            /// <returns></returns>
            public DataSet getNSBValues(int patientID)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Reads through PatientFetcher.GetNSBValues (upper-case Get), though this
                    // method is named getNSBValues.
                    return dal.GetNSBValues(patientID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Saves the actor group.
            /// </summary>
            /// <param name="dsToSave">The ds to save.</param>
            /// <returns></returns>
            public System.Data.DataSet SaveActorGroup(System.Data.DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.MainActorModifier dal = new DataAccess.Main.MainActorModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // SaveActorGroup calls UpdateActorGroups on MainActorModifier.
                    return dal.UpdateActorGroups(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Deletes the actor groups.
            /// </summary>
            /// <param name="dsToSave">The ds to save.</param>
            /// <returns></returns>
            public System.Data.DataSet DeleteActorGroups(System.Data.DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.MainActorModifier dal = new DataAccess.Main.MainActorModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.DeleteActorGroups(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            /// <summary>
            /// Deletes the patient by ID.
            /// </summary>
            /// <param name="patientID">The patient ID.</param>
            /// <returns></returns>
            public bool DeletePatient(int patientID)
            {
                try
                {
                    DataAccess.Main.PatientModifier dal = new DataAccess.Main.PatientModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // false on a handled error.
                    return dal.DeletePatient(patientID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }


            /// <summary>
            /// Updates the actor group table.
            /// </summary>
            /// <param name="dsToUpdate">The ds to update.</param>
            /// <returns></returns>
            public System.Data.DataSet UpdateActorGroupTable(System.Data.DataSet dsToUpdate)
            {
                try
                {
                    DataAccess.Main.MainActorModifier dal = new DataAccess.Main.MainActorModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.UpdateActorGroupTable(dsToUpdate);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }

            }

            /// <summary>
            /// Deletes from actor grouptable.
            /// </summary>
            /// <param name="dsToDelete">The ds to delete.</param>
            /// <returns></returns>
            public System.Data.DataSet DeleteFromActorGrouptable(System.Data.DataSet dsToDelete)
            {
                try
                {
                    DataAccess.Main.MainActorModifier dal = new DataAccess.Main.MainActorModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.DeleteFromActorGroupTable(dsToDelete);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }



            /// <summary>
            /// Gets the actor groups.
            /// </summary>
            /// <param name="actorID">The actor ID.</param>
            /// <returns></returns>
            public DataSet GetActorGroups(int actorID)
            {
                try
                {
                    DataAccess.Main.MainActorFetcher dal = new DataAccess.Main.MainActorFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Unlike most methods, the null return sits after the catch, because the try
                    // returns directly on success.
                    return dal.GetActorGroups(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
                return null;
            }

        #endregion

        #region BL
            /// <summary>
            /// Gets the box no by box no actor ID.
            /// </summary>
            /// <param name="actorID">This ID will not be searched for.</param>
            /// <param name="boxNo">The box no.</param>
            /// <returns></returns>
            public DataSet GetBoxNoByBoxNoActorID(int actorID, string boxNo)
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // actorID and boxNo are forwarded. Per the doc comment, actorID is left out of
                    // the search.
                    return dal.GetBoxNoByBoxNoActorID(actorID, boxNo);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }



            /// <summary>
            /// Gets All Patients With Class Set
            /// </summary>
            /// <returns></returns>
            public DataSet GetAllPatientsWithClassSet()
            {
                try
                {
                    DataAccess.Main.PatientFetcher dal = new DataAccess.Main.PatientFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetAllPatientsWithClassSet();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            #region Archive
                /// <summary>
                /// Gets the main data control filler.
                /// </summary>
                /// <param name="ds">The ds.</param>
                /// <param name="quitted">The quitted.</param>
                /// <returns></returns>
                public OPUS.Data.Main.DSControlFiller GetMainDataControlFiller(OPUS.Data.Main.DSControlFiller ds, string quitted)
                {
                    try
                    {
                        DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // The caller's DSControlFiller and quitted string go to MainFetcher, and
                        // the typed set it returns is handed back.
                        return dal.GetMainDataControlFiller(ds, quitted);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }


                /// <summary>
                /// Get archive list
                /// </summary>
                /// <param name="selectedColumns">Collection of trueorfalse for active selection column</param>
                /// <param name="active">if set to <c>true</c> [active].</param>
                /// <param name="actorType">Type of the actor.</param>
                /// <param name="regDate1">The reg date1.</param>
                /// <param name="regDate2">The reg date2.</param>
                /// <param name="birthDate1">The birth date1.</param>
                /// <param name="birthDate2">The birth date2.</param>
                /// <param name="birthDate3">The birth date3.</param>
                /// <param name="birthDate4">The birth date4.</param>
                /// <param name="bookingDate">The booking date.</param>
                /// <param name="recallData">if set to <c>true</c> [recall data].</param>
                /// <param name="recallNotes">if set to <c>true</c> [recall notes].</param>
                /// <param name="guardian">if set to <c>true</c> [guardian].</param>
                /// <param name="recallDate1">The recall date1.</param>
                /// <param name="recallDate2">The recall date2.</param>
                /// <param name="condRegDate">if set to <c>true</c> [cond reg date].</param>
                /// <param name="condBirthDate">if set to <c>true</c> [cond birth date].</param>
                /// <param name="condActive">if set to <c>true</c> [cond active].</param>
                /// <param name="condQuitted">if set to <c>true</c> [cond quitted].</param>
                /// <param name="condDeceased">if set to <c>true</c> [cond deceased].</param>
                /// <param name="condMoved">if set to <c>true</c> [cond moved].</param>
                /// <param name="condCustomerNo">if set to <c>true</c> [cond customer no].</param>
                /// <param name="condNotCustomerNo">if set to <c>true</c> [cond not customer no].</param>
                /// <param name="condRespEmployeeID">The resp employee ID.</param>
                /// <param name="condRespBusinessID">The resp business ID.</param>
                /// <param name="condNextBooking">if set to <c>true</c> [cond next booking].</param>
                /// <param name="condRecallDate">if set to <c>true</c> [cond recall date].</param>
                /// <param name="condNoRecall">if set to <c>true</c> [cond no recall].</param>
                /// <param name="orderPatientNo">if set to <c>true</c> [order patient no].</param>
                /// <param name="patientCall">if set to <c>true</c> [patient call].</param>
                /// <param name="orthoTreat">if set to <c>true</c> [ortho treat].</param>
                /// <param name="patientCategory">if set to <c>true</c> [patient category].</param>
                /// <param name="recallEmployeeID">The recall employee ID.</param>
                /// <param name="patientGroupID">The patient group.</param>
                /// <param name="municipalityID">The municipality ID.</param>
                /// <param name="schoolID">The school ID.</param>
                /// <param name="homeID">The home ID.</param>
                /// <param name="employeeLID">The employee LID.</param>
                /// <param name="employeeID">The new employee ID.</param>
                /// <param name="orthoActiveDate">The ortho active date.</param>
                /// <param name="abRisk">The ab risk.</param>
                /// <param name="chkEndedDuringPeriod">if set to <c>true</c> [CHK ended during period].</param>
                /// <param name="sio">if set to <c>true</c> [sio].</param>
                /// <param name="excludeAppointment">Exclude treatments with appintment flag</param>
                /// <param name="nextAppointmentType">1-Only Specified, 2-Exclude Specified, 3-None</param>
                /// <returns></returns>
                public System.Data.DataSet GetArchiveList(OPUS.BusinessLogic.Enums.ArchiveListSelection selectedColumns,
                                                        bool active,
                                                        OPUS.Data.Main.ActorType actorType,
                                                        DateTime regDate1,
                                                        DateTime regDate2,
                                                        DateTime birthDate1,
                                                        DateTime birthDate2,
                                                        DateTime birthDate3,
                                                        DateTime birthDate4,
                                                        DateTime bookingDate, 
                                                        bool recallData,
                                                        bool recallNotes,
                                                        bool guardian,
                                                        DateTime recallDate1,
                                                        DateTime recallDate2,
                                                        bool condRegDate,
                                                        bool condBirthDate, 
                                                        bool condActive,
                                                        bool condQuitted,
                                                        bool condDeceased, 
                                                        bool condMoved,
                                                        bool condCustomerNo,
                                                        bool condNotCustomerNo,
                                                        int condRespEmployeeID,
                                                        int condRespBusinessID,
                                                        bool condNextBooking,
                                                        bool condRecallDate,
                                                        bool condNoRecall,
                                                        bool orderPatientNo,
                                                        bool patientCall,
                                                        bool orthoTreat,
                                                        bool patientCategory,
                                                        int recallEmployeeID,
                                                        string patientGroupID,
                                                        string municipalityID,
                                                        List<int> schoolID,
                                                        string homeID,
                                                        bool healthData,
                                                        string _caries, string _periodontitis, string _technical, string _general,
                                                        bool healthgroup,
                                                        bool school, string schoolClass,
                                                        string hGroup,
                                                        bool subscription,
                                                        bool unsigned,
                                                        int employeeLID,
                                                        int employeeID,
                                                        DateTime retentionDate,
                                                        DateTime orthoActiveDate,
                                                        string abRisk, 
                                                        bool chkEndedDuringPeriod,
                                                        List<string> schoolDistrictArea,
                                                        List<int> addressProtection,
                                                        bool sio,
                                                        bool excludeAppointment,
                                                        int nextAppointmentType, 
                                                        int activeBusinessID,
                                                        int business_id = 0,
                                                        bool university = false,
                                                        DateTime? dateActorGroupStart = null,
                                                        DateTime? dateActorGroupEnd = null,
                                                        string queueFilter = "",
                                                        bool home = false,
                                                        int countyID = 0,
                                                        bool orgNo = false,
                                                        bool stbPatinetGroup = false,
                                                        bool isSTBPatient = false,
                                                        bool onlyConsenting = false,
                                                        bool excludeSelfCallers = false )
            {
                try
                {
                    // Optional parameters from business_id on take their defaults at the call
                    // site. For example, a caller stopping after activeBusinessID sends
                    // business_id 0, university false and both actor group dates as null.
                    DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Every parameter, including the defaulted ones, is forwarded positionally in
                    // declaration order. Adding a parameter means keeping both lists and the
                    // fetcher's signature in the same order.
                    return dal.GetArchiveList(selectedColumns,
                                              active,
                                              actorType,
                                              regDate1,
                                              regDate2,
                                              birthDate1,
                                              birthDate2,
                                              birthDate3,
                                              birthDate4,
                                              bookingDate,
                                              recallData,
                                              recallNotes,
                                              guardian,
                                              recallDate1,
                                              recallDate2,
                                              condRegDate,
                                              condBirthDate,
                                              condActive,
                                              condQuitted,
                                              condDeceased,
                                              condMoved,
                                              condCustomerNo,
                                              condNotCustomerNo,
                                              condRespEmployeeID,
                                              condRespBusinessID,
                                              condNextBooking,
                                              condRecallDate,
                                              condNoRecall,
                                              orderPatientNo,
                                              patientCall,
                                              orthoTreat,
                                              patientCategory,
                                              recallEmployeeID,
                                              patientGroupID,
                                              municipalityID,
                                              schoolID,
                                              homeID,
                                              healthData,
                                              _caries, _periodontitis, _technical, _general, 
                                              healthgroup,
                                              school, schoolClass,
                                              hGroup,
                                              subscription,
                                              unsigned,
                                              employeeLID,
                                              employeeID,
                                              retentionDate,
                                              orthoActiveDate,
                                              abRisk,
                                              chkEndedDuringPeriod,
                                              schoolDistrictArea,
                                              addressProtection,
                                              sio,
                                              excludeAppointment,
                                              nextAppointmentType,
                                              activeBusinessID,
                                              business_id,
                                              university,
                                              dateActorGroupStart,
                                              dateActorGroupEnd,
                                              queueFilter,
                                              home,
                                              countyID, orgNo, stbPatinetGroup, isSTBPatient, onlyConsenting, excludeSelfCallers);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
            #endregion Archive
        #endregion BL
        #endregion Patient

        #region Announcement
        #region Fetch
        /// <summary>
        /// Checks whether an announcement exists for the given SSN
        /// </summary>
        /// <param name="ssn"></param>
        /// <returns></returns>
        public virtual System.Data.DataSet CheckCustomerAnnouncement(string ssn)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Virtual. The ssn is forwarded to CheckCustomerAnnouncement.
                return dal.CheckCustomerAnnouncement(ssn);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }

        }

        public virtual System.Data.DataSet GetCustomerAnnouncement(string ssn)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetCustomerAnnouncement(ssn);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }

        }

        public virtual System.Data.DataSet GetCustomerPossibleMatch(System.DateTime birthDate, string firstName, string lastName, string address1, string postalCode)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // The five matching fields are forwarded unchanged.
                return dal.GetCustomerPossibleMatch(birthDate, firstName, lastName, address1, postalCode);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }



        public virtual System.Data.DataSet GetAnnouncements(bool treated, int filter, System.DateTime dateFrom,
                System.DateTime dateTo)
        {

            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;

                // treated, filter and the date range are forwarded.
                return dal.GetAnnouncements(treated, filter, dateFrom, dateTo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual object GetSingelData(string sqlstring)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Returns an object from the Facade. null after a handled error, which looks the
                // same as a null result.
                return dal.GetSingelData(sqlstring);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet GetPRIVILIXService()
        {

            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;

                // null on a handled error.
                return dal.GetPRIVILIXService();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual void UpdatePRIVILIXService(bool onOff,
                int scheduledDays,
                System.DateTime scheduledTime,
                bool enableFullSync,
                bool importNewPatients,
                bool autoDeleteGuardians,
                bool allAges,
                short minAge,
                short maxAge)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // The nine service options pass through in order.
                dal.UpdatePRIVILIXService(onOff,
                               scheduledDays,
                               scheduledTime,
                               enableFullSync,
                               importNewPatients,
                               autoDeleteGuardians,
                               allAges,
                               minAge,
                               maxAge);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public virtual void TriggerPRIVILIXFullSync()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Void. Errors are handled here.
                dal.TriggerPRIVILIXFullSync();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public virtual bool SaveAnnouncementNote(int ID, string Note)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false on a handled error.
                return dal.SaveAnnouncementNote(ID, Note);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        public virtual bool UpdateAnnouncement(int AnnID, OPUS.Data.Main.AnnouncementResult value, int EmpID, int UserID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false on a handled error.
                return dal.UpdateAnnouncement(AnnID, value, EmpID, UserID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        public virtual void UpdateGuardian(OPUS.Data.Main.dsPatient ds)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Void. Errors are handled here.
                dal.UpdateGuardian(ds);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public virtual System.Data.DataSet GetCustomerHistory(int AnnouncementID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetCustomerHistory(AnnouncementID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet GetCustomerHistoryByActorID(int actorID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetCustomerHistoryByActorID(actorID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual bool RemoveCustomerHistory(int AnnouncementID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false on a handled error.
                return dal.RemoveCustomerHistory(AnnouncementID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        public virtual int SaveCustomerHistoryOriginalData(int actorID, int? userID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // userID is nullable here, unlike in SaveCustomerHistoryModifiedData.
                return dal.SaveCustomerHistoryOriginalData(actorID, userID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        public virtual int SaveCustomerHistoryModifiedData(int actorID, int userID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // 0 on a handled error.
                return dal.SaveCustomerHistoryModifiedData(actorID, userID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return 0;
            }
        }

        public virtual bool ExistNewerAnnouncement(int AnnID, string PersonalNo)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // false on a handled error.
                return dal.ExistNewerAnnouncement(AnnID, PersonalNo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

        public virtual System.Data.DataSet GetAnnouncementSettings(int BusinessID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetAnnouncementSettings(BusinessID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet GetPRIVILIXMunicipalitycodes()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetPRIVILIXMunicipalitycodes();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet GetCompanyEmployees(int companyId, int employeeId)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetCompanyEmployees(companyId, employeeId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet SaveAnnouncementSettings(System.Data.DataSet dataSet, bool isNorway)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // The returned set is passed back unchanged.
                System.Data.DataSet returnedSet = dal.SaveAnnouncementSettings(dataSet, isNorway);
                return returnedSet;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet GetPatientByPersonalNr(string PersonalNo)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetPatientByPersonalNr(PersonalNo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Data.DataSet GetPatientBySSN(System.DateTime birthDate, string personalNo)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetPatientBySSN(birthDate, personalNo);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual System.Collections.Generic.List<string> GetActiveChildrenFromDB(int childAge)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null after a handled error rather than an empty list.
                return dal.GetActiveChildrenFromDB(childAge);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        public DataSet GetPatientsFromDB(System.DateTime start, System.DateTime end)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetPatientsFromDB(start, end);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }
        #endregion
        #region Modify
        public virtual void InsertPatient(OPUS.Data.Main.dsPatient ds)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Void. Errors are handled here.
                dal.InsertPatient(ds);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public virtual void InsertAnnouncement(OPUS.Data.Main.dsAnnouncement ds, int userId)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Void. Errors are handled here.
                dal.InsertAnnouncement(ds, userId);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        public virtual OPUS.Data.Main.dsAnnouncement GetAnnouncement(bool auto, int ID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // auto and ID are forwarded, and the typed dsAnnouncement is returned.
                return dal.GetAnnouncement(auto, ID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public virtual void UpdateAutoAnnouncements(OPUS.Data.Main.dsAnnouncement ds, System.Windows.Forms.ProgressBar progressBar1, OPUS.Main.AnnouncementRequest req, int EmpID, int UserID)
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // The ProgressBar control is passed through to the Facade along with the data set,
                // request and ids.
                dal.UpdateAutoAnnouncements(ds, progressBar1, req, EmpID, UserID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion

        #region BL
        public virtual DataSet GetPatientWith0()
        {
            try
            {
                DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                dal.LoginInfo = this.LoginInfo;
                // Returns an empty DataSet on a handled error.
                return dal.GetPatientWith0();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return new DataSet();
            }
        }
        #endregion
    #endregion

        #region Address
        public System.Data.DataSet GetAddressPostalInfo(string city)
        {
            try
            {
                DataAccess.Main.AddressFetcher dal = new DataAccess.Main.AddressFetcher();
                dal.LoginInfo = LoginInfo;
                // String overload. null on a handled error.
                return dal.GetAddressPostalInfo(city);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAddressPostalInfo(int city)
        {
            try
            {
                DataAccess.Main.AddressFetcher dal = new DataAccess.Main.AddressFetcher();
                dal.LoginInfo = LoginInfo;
                // Int overload, with the same fetcher method name.
                return dal.GetAddressPostalInfo(city);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetMunicipalityInfo(string municipalityCode)
        {
            try
            {
                DataAccess.Main.AddressFetcher dal = new DataAccess.Main.AddressFetcher();
                dal.LoginInfo = LoginInfo;
                // null on a handled error.
                return dal.GetMunicipalityInfo(municipalityCode);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        #endregion

        #region Customer
        #region Select
            public System.Data.DataSet GetCustomerByCustomerNo(int customerNo)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetCustomerByCustomerNo(customerNo);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public string GetRememberNotes(int actorID)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetRememberNotes(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }

            }

            public bool GetPopupRememberNotes(int actorID)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // false on a handled error.
                    return dal.GetPopupRememberNotes(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }

            }

            public System.Data.DataSet GetCustomerDynamicByID(int actorID)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Calls the fetcher's GetCustomer.
                    return dal.GetCustomer(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet GetCustomerByEmployeeID(int employeeID)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetCustomerByEmployeeID(employeeID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
            public System.Data.DataSet GetCustomerByArraySQLID(string actorID)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // actorID is a string here.
                    return dal.GetCustomerByArraySQLID(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
            /// <summary>
            /// Get customer list based on searchconditions.
            /// </summary>
            /// <param name="arrCond">Search conditions</param>
            /// <param name="arrOrder">Ordering Columns</param>
            /// <returns></returns>
            public System.Data.DataSet GetCustomerSearchResult(OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrder, OPUS.Data.Main.ActorType actorType)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetCustomerSearchResult(arrCond, arrOrder, actorType);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }

            }

            /// <summary>
            /// Get all companies in customer as a dataset sorted on LastName
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetCompanyCustomers(string companyName)
            {
                try
                {
                    DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetCompanyCustomers(companyName);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }

            }
        #endregion

        #region Modify

            public System.Data.DataSet SaveCustomerDynamic(System.Data.DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Saves the customer through the Facade. null on a handled error.
                    return dal.SaveDynamicCustomer(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
        #endregion Modify

        #region BL
                /// <summary>
                /// Getting SocialInsuranceOfficeCode
                /// </summary>
                /// <returns>The social insurance office code</returns>
                public string getSocialInsuranceOfficeCode(int officeNo)
                {
                    try
                    {
                        DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // Returns an empty string after a handled error.
                        return dal.getSocialInsuranceOfficeCode(officeNo);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return "";
                    }
                }

                /// <summary>
                /// Getting SocialInsuranceOfficeName
                /// </summary>
                /// <returns>The social insurance office name</returns>
                public string getSocialInsuranceOfficeName(int officeNo)
                {
                    try
                    {
                        DataAccess.Main.CustomerFetcher dal = new DataAccess.Main.CustomerFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // Returns an empty string after a handled error.
                        return dal.getSocialInsuranceOfficeName(officeNo);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return "";
                    }
                }
                /// <summary>
                /// Creates the new customer no.
                /// </summary>
                /// <param name="employee_ID">The employee_ ID.</param>
                /// <returns></returns>
                public int CreateNewCustomerNo(OPUS.Data.Main.ActorType actorType, int actorID, int employee_ID, bool onlyWhereCustNoIsNull)
                {
                    try
                    {
                        DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                        dal.LoginInfo = this.LoginInfo;
                        // 0 on a handled error.
                        return dal.CreateNewCustomerNo(actorType, actorID, employee_ID, onlyWhereCustNoIsNull);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return 0;
                    }
                }
           #endregion
        #endregion

        #region Guardian

            public System.Data.DataSet GetGuardianByID(int actorID)
            {
                try
                {
                    DataAccess.Main.GuardianFetcher dal = new DataAccess.Main.GuardianFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetGuardianByID(actorID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }



            public System.Data.DataSet SaveGuardianDynamic(System.Data.DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Saves the guardian through the Facade. null on a handled error.
                    return dal.SaveDynamicGuardian(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Selects the adult guardianships by patient ID.
            /// </summary>
            /// <param name="patientID">The patient ID.</param>
            /// <returns></returns>
            public System.Data.DataSet SelectAdultGuardianshipsByPatientID(int patientID)
            {
                try
                {
                    DataAccess.Main.AdultGuardianshipFetcher dal = new DataAccess.Main.AdultGuardianshipFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetAdultGuardianshipsByPatientID(patientID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        #endregion

        #region PayTerminal

            /// <summary>
            /// Gets the pay terminals.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetPayTerminals()
            {
                try
                {
                    DataAccess.Main.PayTerminalFetcher dal = new DataAccess.Main.PayTerminalFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetPayTerminals();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Updates the CAT.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <returns></returns>
            public System.Data.DataSet UpdatePayTerminal(System.Data.DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // Updates the pay terminal through the Facade's UpdateDynamicPayTerminal.
                    return dal.UpdateDynamicPayTerminal(dataSet);
                }
            catch (Exception ex)
            {
                    this.HandleError(ex);
                    return null;
                }
            }



            /// <summary>
            /// Gets the pay terminal by ID.
            /// </summary>
            /// <param name="PTPhysicalID">The PT physical ID.</param>
            /// <returns></returns>
            public System.Data.DataSet GetPayTerminalById(int PTPhysicalID)
            {
                try
                {
                    DataAccess.Main.PayTerminalFetcher dal = new DataAccess.Main.PayTerminalFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Calls the fetcher's GetPayTerminalPhysicalByID.
                    return dal.GetPayTerminalPhysicalByID(PTPhysicalID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Saves the dynamic pay terminal.
            /// </summary>
            /// <param name="dsToSave">The ds to save.</param>
            /// <returns></returns>
            public System.Data.DataSet SaveDynamicPayTerminal(System.Data.DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.Facade dal = new DataAccess.Main.Facade();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.SaveDynamicPayTerminal(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }



            /// <summary>
            /// Gets the available pay terminal logical.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetAvailablePayTerminalLogical(int BusinessID, int ComputerID)
            {
                try
                {
                    DataAccess.Main.PayTerminalFetcher dal = new DataAccess.Main.PayTerminalFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetAvailablePayTerminalLogical(BusinessID, ComputerID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        #endregion

        #region PayTerminalLink

            /// <summary>
            /// Gets the CAT link.
            /// </summary>
            /// <param name="BusinessID">The business ID.</param>
            /// <param name="ComputerID">The computer ID.</param>
            /// <returns></returns>
            public System.Data.DataSet GetPayTerminalLink(int BusinessID, int ComputerID)
            {
                try
                {
                    DataAccess.Main.PayTerminalFetcher dal = new DataAccess.Main.PayTerminalFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetPayTerminalLink(BusinessID, ComputerID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Updates the CAT link.
            /// </summary>
            /// <param name="dataSet">The data set.</param>
            /// <returns></returns>
            public System.Data.DataSet UpdatePayTerminalLink(System.Data.DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.PayTerminalModifier dal = new DataAccess.Main.PayTerminalModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Uses PayTerminalModifier.
                    return dal.UpdatePayTerminalLink(dataSet);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Gets the CAT links all.
            /// </summary>
            /// <returns></returns>
            public System.Data.DataSet GetPayTerminalLinksAll()
            {
                try
                {
                    DataAccess.Main.PayTerminalFetcher dal = new DataAccess.Main.PayTerminalFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetPayTerminalLinksAll();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        #endregion

        #region NatReg
        #region Select

            /// <summary>
            /// Check if any NatReg data exists.
            /// </summary>
            /// <returns>true if data exists (at least 1 row in main table NatReg); otherwise false</returns>
            public bool NatRegDataExists()
            {
                try
                {
                    DataAccess.Main.NatRegFetcher dal = new DataAccess.Main.NatRegFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // false on a handled error.
                    return dal.NatRegDataExists();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Get NatReg list based on paramater values.
            /// </summary>
            /// <param name="arrCond">Search conditions</param>
            /// <param name="arrOrder">Ordering Columns</param>
            /// <returns></returns>
            public System.Data.DataSet GetNatRegSearchResult(OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrder)
            {
                try
                {
                    DataAccess.Main.NatRegFetcher dal = new DataAccess.Main.NatRegFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetNatRegSearchResult(arrCond, arrOrder);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }

            }

            /// <summary>
            /// Get NatReg data list from NatReg table for 1 specific SSN and the 1-1-1, 1-1-many tables connected.
            /// </summary>
            /// <param name="ssn">SSN</param>
            /// <returns>The dataset (DSApplication)</returns>
            public System.Data.DataSet GetNatRegPersonBySSN(string ssn)
            {
                try
                {
                    DataAccess.Main.NatRegFetcher dal = new DataAccess.Main.NatRegFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetNatRegPersonBySSN(ssn);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            /// <summary>
            /// Get NatReg data list from NatReg table for 1 specific family SSN by the prefix of 6 characters of search SSN and the 1-1-1, 1-1-many tables connected.
            /// </summary>
            /// <param name="ssn">SSN</param>
            /// <returns>The dataset (DSApplication)</returns>
            public System.Data.DataSet GetNatRegFamilyBySSN(string ssn)
            {
                try
                {
                    DataAccess.Main.NatRegFetcher dal = new DataAccess.Main.NatRegFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetNatRegFamilyBySSN(ssn);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }



        #endregion
        #endregion

        #region Utility

            #region Special Function


            #endregion Special Function

            #region Municipality

        /// <summary>
        /// Gets the municipality by id.
        /// </summary>
        /// <param name="municipalityID">The municipality ID.</param>
        /// <returns></returns>
        public DataSet GetMunicipalityByID(int municipalityID)
            {
                try
                {
                    DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Int overload of GetMunicipalityByID.
                    return dal.GetMunicipalityByID(municipalityID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

        /// <summary>
        /// Gets the municipality by ids.
        /// </summary>
        /// <param name="municipalityIDs">The municipality IDs.</param>
        /// <returns></returns>
        public DataSet GetMunicipalityByID(string municipalityIDs)
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // String overload of GetMunicipalityByID.
                return dal.GetMunicipalityByID(municipalityIDs);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Gets the school by id.
        /// </summary>
        /// <param name="schoolID">The school ID.</param>
        /// <returns></returns>
        public DataSet GetSchoolByID(string schoolID)
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetSchoolByID(schoolID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the schools with municipality.
        /// </summary>
        /// <returns></returns>
        public DataSet GetSchoolsWithMunicipality()
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetSchoolsWithMunicipality();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Gets the NoThanks flag for patient
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        public bool GetNoThanksToTreatmentFlag(int patientID)
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // false on a handled error.
                return dal.GetNoThanksToTreatmentFlag(patientID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }

            #endregion Municipality

            #region STB Patient Group

        /// <summary>
        /// Gets the STB patient groups.
        /// </summary>
        /// <returns></returns>
        public DataSet GetSTBPatientGroups()
            {
                try
                {
                    DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetSTBPatientGroups();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            #endregion STB Patient Group

        /// <summary>
        /// Gets the XRay settings copy from list. XRay settings for all business.
        /// </summary>
        /// <returns></returns>
        public DataSet GetXRaySettingsCopyFromList()
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                return dal.GetXRaySettingsCopyFromList();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }


        /// <summary>
        /// Gets the CAT type.
        /// </summary>
        /// <param name="ID">The ID.</param>
        /// <returns></returns>
        public int GetCATType(int ID)
        {
            try
            {
                DataAccess.Main.MainFetcher dal = new DataAccess.Main.MainFetcher();
                dal.LoginInfo = this.LoginInfo;
                // -1 on a handled error.
                return dal.GetCATType(ID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }
        #endregion Utility

        #region ExternalService
        #region Fetch

            public virtual DataSet GetExternalServices()
            {
                // No try block here or in the other external service methods.
                var dal = new ExternalServiceFetcher()
                {
                    LoginInfo = LoginInfo
                };
                return dal.GetExternalServices();
            }

            public virtual DataSet GetExternalServices(ExternalServiceValidFor IsValidFor, int OwnerId)
            {
                var dal = new ExternalServiceFetcher()
                {
                    LoginInfo = LoginInfo
                };
                // Unguarded. Exceptions reach the caller.
                return dal.GetExternalServices(IsValidFor, OwnerId);
            }


            public virtual DataSet GetExternalServices(Guid ExternalServiceGUID, ExternalServiceValidFor IsValidFor, int OwnerId)
            {
                var dal = new ExternalServiceFetcher()
                {
                    LoginInfo = LoginInfo
                };
                // Unguarded. Exceptions reach the caller.
                return dal.GetExternalServices(ExternalServiceGUID, IsValidFor, OwnerId);
            }

            public bool HasExternalServiceForskrivningsmodulFilledIn()
            {
                var dal = new ExternalServiceFetcher()
                {
                    LoginInfo = LoginInfo
                };
                // Unguarded. Exceptions reach the caller.
                return dal.HasExternalServiceForskrivningsmodulFilledIn();
            }

            public bool HasExternalServicePrivilixFilledIn(int businessId)
            {
                var dal = new ExternalServiceFetcher()
                {
                    LoginInfo = LoginInfo
                };
                // Unguarded. Exceptions reach the caller.
                return dal.HasExternalServicePrivilixFilledIn(businessId);
            }

            public string GetExternalServiceURLFinland()
            {
                var dal = new ExternalServiceFetcher() { LoginInfo = LoginInfo };
                // Unguarded. Exceptions reach the caller.
                return dal.GetExternalServiceURLFinland();
            }

            public bool GetExternalServiceEArchiveFinlandIsActive()
            {
                var dal = new ExternalServiceFetcher() { LoginInfo = LoginInfo };
                // Unguarded. Exceptions reach the caller.
                return dal.GetExternalServiceEArchiveFinlandIsActive();
            }

            public bool GetExternalServiceKRR(ref string krrUrl, ref string authorizationUrl, ref string externalId)
            {
                var dal = new ExternalServiceFetcher() { LoginInfo = LoginInfo };
                // The three ref strings are passed on.
                return dal.GetExternalServiceKRR(ref krrUrl, ref authorizationUrl, ref externalId);
            }
        #endregion

        #region Modify
            public virtual void AddExternalServicesEmployeeSettings(int employeeActorId)
        {
            var dal = new ExternalServiceModifier()
            {
                LoginInfo = LoginInfo
            };
            // Void and unguarded.
            dal.AddExternalServicesEmployeeSettings(employeeActorId);
        }


            public virtual DataSet UpdateExternalServicesToSource(DataSet DataSetToUpdate)
            {
                var dal = new ExternalServiceModifier()
                {
                    LoginInfo = LoginInfo
                };
                // Unguarded.
                return dal.UpdateExternalServicesToSource(DataSetToUpdate);
            }
        #endregion
        #endregion ExternalService

            #region Opec service
            /// <summary>
            /// Sends the opec XML.
            /// </summary>
            /// <param name="xmlFileToSend">The XML file to send.</param>
            /// <returns></returns>
            public OpusResponse SendOpecXml(string xmlFileToSend)
            {
                var dal = new ExternalServiceFetcher()
                {
                    LoginInfo = LoginInfo
                };
                // Unguarded, and distinct from the six-argument SendOpecXml.
                return dal.SendOpecXml(xmlFileToSend);
            }

            #endregion Opec service


        #region Common pivotreports
            public System.Data.DataSet GetPivotReports(int businessID)
            {
                try
                {
                    DataAccess.Main.PivotReportDataFetcher dal = new DataAccess.Main.PivotReportDataFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetPivotReports(businessID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet GetPivotReportByGUID(System.Guid reportGUID, System.Guid pivotGridReportSource_GUID)
            {
                try
                {
                    DataAccess.Main.PivotReportDataFetcher dal = new DataAccess.Main.PivotReportDataFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetPivotReportByGUID(reportGUID, pivotGridReportSource_GUID);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet GetPivotReportTypes()
            {
                try
                {
                    DataAccess.Main.PivotReportDataFetcher dal = new DataAccess.Main.PivotReportDataFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetPivotReportTypes();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }


            public System.Data.DataSet GetPivotReportData(string commandTSQL, string dataSourceName)
            {
                try
                {
                    DataAccess.Main.PivotReportDataFetcher dal = new DataAccess.Main.PivotReportDataFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // The command text is passed unchanged.
                    return dal.GetPivotReportData(commandTSQL, dataSourceName);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet GetPivotReportData(string commandTSQL, string dataSourceName, XDocument xParams)
            {
                try
                {
                    DataAccess.Main.PivotReportDataFetcher dal = new DataAccess.Main.PivotReportDataFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // Overload that adds an XDocument of parameters.
                    return dal.GetPivotReportData(commandTSQL, dataSourceName, xParams);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet SavePivotReports(System.Data.DataSet dsToSave)
            {
                try
                {
                    DataAccess.Main.PivotReportDataModifier dal = new DataAccess.Main.PivotReportDataModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.SavePivotReports(dsToSave);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
        #endregion



        #region Audit

        public System.Data.DataSet GetAuditRecords(AuditEvent auditEvent, int companyId)
        {
            try
            {
                DataAccess.Main.AuditFetcher dal = new DataAccess.Main.AuditFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Single-event overload.
                DataSet ds = dal.GetAuditRecord(auditEvent, companyId);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAuditRecords(List<int> auditEvents, int companyId)
        {
            try
            {
                DataAccess.Main.AuditFetcher dal = new DataAccess.Main.AuditFetcher();
                dal.LoginInfo = this.LoginInfo;
                // Overload that takes a list of events.
                DataSet ds = dal.GetAuditRecord(auditEvents, companyId);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAuditUserAuditRecords(int companyId)
        {
            try
            {
                DataAccess.Main.AuditFetcher dal = new DataAccess.Main.AuditFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                DataSet ds = dal.GetAuditUserAuditRecords(companyId);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAuthorizationRecords(int companyId)
        {
            try
            {
                DataAccess.Main.AuditFetcher dal = new DataAccess.Main.AuditFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                DataSet ds = dal.GetAuthorizationRecords(companyId);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAuthorizationRecordsByTimeSpan(System.DateTime dateFrom, System.DateTime dateTo, int companyId)
        {
            try
            {
                DataAccess.Main.AuditFetcher dal = new DataAccess.Main.AuditFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                DataSet ds = dal.GetAuthorizationRecordsByTimeSpan(dateFrom, dateTo, companyId);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet GetAuditUserAuditRecordsByTimeSpan(System.DateTime dateFrom, System.DateTime dateTo,
                                                                      int companyId)
        {
            try
            {
                DataAccess.Main.AuditFetcher dal = new DataAccess.Main.AuditFetcher();
                dal.LoginInfo = this.LoginInfo;
                // null on a handled error.
                DataSet ds = dal.GetAuditUserAuditRecordsByTimeSpan(dateFrom, dateTo, companyId);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public System.Data.DataSet UpdateAuthorizationRecordToSource(int AssignedToUserId, string AssignedToUserName,
            int AssignedByUserId, string AssignedByUserName, string groupName, Guid userGroupGuid, string EndedByUserName,
            int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active,
            DataSet dataSet)
        {
            try
            {
                DataAccess.Main.AuditModifier dal = new DataAccess.Main.AuditModifier();
                dal.LoginInfo = this.LoginInfo;
                // The values are forwarded in order together with the data set.
                DataSet ds = dal.UpdateAuthorizationRecordToSource(AssignedToUserId, AssignedToUserName, AssignedByUserId,
                    AssignedByUserName, groupName, userGroupGuid, EndedByUserName, EndedbyUserId, DateAssigned, DateEnded, EventId, BusinessId, Active,
                                                                   dataSet);
                return ds;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return null;
            }
        }

        public int UpdateAuthorizationRecord(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId, string AssignedByUserName, string groupName,
            Guid userGroupGuid, string EndedByUserName, int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active)
        {
            try
            {
                DataAccess.Main.AuditModifier dal = new DataAccess.Main.AuditModifier();
                dal.LoginInfo = this.LoginInfo;
                // -1 on a handled error.
                return dal.UpdateAuthorizationRecord(AssignedToUserId, AssignedToUserName, AssignedByUserId, 
                    AssignedByUserName, groupName, userGroupGuid, EndedByUserName, EndedbyUserId, DateAssigned, DateEnded, EventId, BusinessId, Active);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        public int InsertAuthorizationRecord(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId, string AssignedByUserName, string groupName,
            Guid userGroupGuid, string EndedByUserName, int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active)
        {
            try
            {
                DataAccess.Main.AuditModifier dal = new DataAccess.Main.AuditModifier();
                dal.LoginInfo = this.LoginInfo;
                // -1 on a handled error.
                return dal.InsertAuthorizationRecord(AssignedToUserId, AssignedToUserName, AssignedByUserId, 
                    AssignedByUserName, groupName, userGroupGuid, EndedByUserName, EndedbyUserId, DateAssigned, DateEnded, EventId, BusinessId, Active);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return -1;
            }
        }

        #endregion

        #region Service functions
            public System.Data.DataSet GetEmployeeResource()
            {
                try
                {
                    DataAccess.Main.ServiceFunctionsFetcher dal = new DataAccess.Main.ServiceFunctionsFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetEmployeeResource();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public int GetSuscriptionsCount (int fromEmployeeId, int fromBusinessId, DateTime fromDate)
            {
                try
                {
                    DataAccess.Main.ServiceFunctionsFetcher dal = new DataAccess.Main.ServiceFunctionsFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // -1 on a handled error.
                    return dal.GetSuscriptionsCount(fromEmployeeId, fromBusinessId, fromDate);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return -1;
                }   
            }

            public void UpdateSubscriptionEmployee(int fromEmployeeId, int fromBusinessId, DateTime fromDate, int toEmployeeId)
            {
                try
                {
                    DataAccess.Main.ServiceFunctionsModifier dal = new DataAccess.Main.ServiceFunctionsModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // Void. Errors are handled here.
                    dal.UpdateSubscriptionEmployee(fromEmployeeId, fromBusinessId, fromDate, toEmployeeId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }
        #endregion

        // ############# START TBA region #############
            public System.Data.DataSet GetTbaBusinessTypes()
            {
                try
                {
                    DataAccess.Main.TbaFetcher dal = new DataAccess.Main.TbaFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetTbaBusinessTypes();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet GetTbaServices()
            {
                try
                {
                    DataAccess.Main.TbaFetcher dal = new DataAccess.Main.TbaFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetTbaServices();
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet GetTbaCustomerServices(int actorId)
            {
                try
                {
                    DataAccess.Main.TbaFetcher dal = new DataAccess.Main.TbaFetcher();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.GetTbaCustomerServices(actorId);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }

            public System.Data.DataSet SaveTbaCustomer(System.Data.DataSet dataSet)
            {
                try
                {
                    DataAccess.Main.TbaModifier dal = new DataAccess.Main.TbaModifier();
                    dal.LoginInfo = this.LoginInfo;
                    // null on a handled error.
                    return dal.SaveTbaCustomer(dataSet);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return null;
                }
            }
        // ############# END TBA region #############

            #region FileImport

                /// <summary>
                /// Gets the number of file imports.
                /// </summary>
                /// <param name="checksum">The checksum.</param>
                /// <param name="fileGuid">The file GUID.</param>
                /// <returns></returns>
                public int GetNumberOfFileImports(string checksum, Guid fileGuid)
                {
                    try
                    {
                        DataAccess.Main.ImportFetcher dal = new DataAccess.Main.ImportFetcher();
                        dal.LoginInfo = this.LoginInfo;
                        // -1 on a handled error.
                        return dal.GetNumberOfFileImports(checksum, fileGuid);
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return -1;
                    }
                }

                /// <summary>
                /// Saves the import file info.
                /// </summary>
                /// <param name="filename">The filename.</param>
                /// <param name="checksum">The checksum.</param>
                /// <param name="fileGuid">The file GUID.</param>
                /// <param name="importStatus">The import status.</param>
                /// <returns></returns>
                public bool? SaveImportFileInfo(string filename, string checksum, Guid fileGuid, int importStatus)
                {
                    try
                    {
                        DataAccess.Main.ImportModifier dal = new DataAccess.Main.ImportModifier();
                        dal.LoginInfo = this.LoginInfo;
                        dal.SaveImportFileInfo(filename, checksum, fileGuid, importStatus);
                        // Never returns false: the result is true on success and null on a handled
                        // error.
                        return true;
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        return null;
                    }
                }

            #endregion

            /// <summary>
            /// Run specific delete in specific category
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="deleteOption">Specfic delete option within category</param>
            /// <returns>True (default) if delete (either normal delete or accelerated) run completed ok; otherwise false.</returns>
            public bool SpecialFunctionDelete(eSpecialFunctionCategory category, eSpecialFunctionDeleteOption deleteOption)
            {
                try
                {
                    // false on a handled error.
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionDelete(category, deleteOption);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="opusBuild">OpusBuild (including version) to update</param>
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, OpusBuild opusBuild)
            {
                try
                {
                    // false on a handled error.
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, opusBuild);                
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// DataSet input from client
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="ds">DataSet to save input from client to source</param>           
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, DataSet ds)
            {
                try
                {
                    // false on a handled error.
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, ds);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// With update option
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="opusBuild">OpusBuild (including version) to update</param>
            /// <param name="updateOption">Specfic update option within category</param>
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, OpusBuild opusBuild, eSpecialFunctionUpdateOption updateOption)
            {
                try
                {
                    // false on a handled error.
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, opusBuild,  updateOption);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }

            /// <summary>
            /// Run specific update in specific category
            /// With update option
            /// DataSet input from client
            /// </summary>
            /// <param name="category">Category of special function</param>
            /// <param name="ds">DataSet to save input from client to source</param>
            /// <param name="updateOption">Specfic update option within category</param>        
            /// <returns>True (default) if update ok; otherwise false.</returns>
            public bool SpecialFunctionUpdate(eSpecialFunctionCategory category, DataSet ds, eSpecialFunctionUpdateOption updateOption)
            {
                try
                {
                    // false on a handled error.
                    return new SupplyServices() { LoginInfo = this.loginInfo }.SpecialFunctionUpdate(category, ds, updateOption);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                    return false;
                }
            }
    }
}
