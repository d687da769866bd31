using System;
using System.Collections.Generic;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Entities;
using System.Data;
using System.Windows.Forms;

namespace OPUS.WebService
{
    public partial class MainWebService : OPUS.WebService.BaseServer
    {
        /// <summary>
        /// Does nothing beyond the base constructor, so LoginInfo holds whatever BaseServer gives
        /// it. Each member below reads LoginInfo at call time, so callers set it after construction
        /// and before the first call.
        /// </summary>
        public MainWebService() { }

        /// <summary>
        /// Opens a connection with LoginInfo.ConnectionString and starts a transaction on it,
        /// returning both through the ref parameters and overwriting whatever the caller's
        /// variables held. The caller owns both objects: it must commit or roll back, then close or
        /// dispose the connection. If Open throws, sqlConn already refers to the new, unopened
        /// connection while sqlTransaction keeps its previous value.
        /// </summary>
        public void StartTransaction(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction)
        {
            // The connection is assigned to the caller's variable before Open, which is why a
            // failed Open still leaves sqlConn non-null.
            sqlConn = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            // BeginTransaction is called without an isolation level, so the connection's default
            // level applies.
            sqlTransaction = sqlConn.BeginTransaction();
        }

        /// <summary>
        /// Has the same contract as StartTransaction, but builds the connection string from
        /// LoginInfo.ServerInstanceName and LoginInfo.DatabaseName with Windows authentication. Any
        /// user name or password in LoginInfo.ConnectionString plays no part, so the process
        /// account itself needs access to the database.
        /// </summary>
        public void StartTransactionIntegratedSecurity(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction)
        {
            System.Data.SqlClient.SqlConnectionStringBuilder sqlConnStr = new System.Data.SqlClient.SqlConnectionStringBuilder();
            // The data source is the server instance name alone; no port, timeout or pooling
            // options are set, so the builder's defaults apply to those.
            sqlConnStr.DataSource = LoginInfo.ServerInstanceName;
            sqlConnStr.InitialCatalog = LoginInfo.DatabaseName;
            // With IntegratedSecurity set to true the connection logs in as the current Windows
            // identity, and no credentials are put on the builder.
            sqlConnStr.IntegratedSecurity = true;

            // For instance name SRV\INST and database DB the builder yields a string such as Data
            // Source=SRV\INST;Initial Catalog=DB;Integrated Security=True.
            sqlConn = new System.Data.SqlClient.SqlConnection(sqlConnStr.ToString());
            sqlConn.Open();
            sqlTransaction = sqlConn.BeginTransaction();
        }

        #region Exception
        /// <summary>
        /// Exception handling
        /// </summary>
        /// <param name="ex"></param>
        private void ShowOpusException(OPUS.General.OpusException ex)
        {
            // This method always throws and never returns. The new OpusException carries the
            // message "OK" and takes its type and subtype from ex, each converted to int and cast
            // back to the matching enum, so those two values are the only ones carried over from
            // ex.
            throw new OPUS.General.OpusException("OK", (OPUS.General.OpusExceptionType)Convert.ToInt32(ex.ExceptionType), (OPUS.General.OpusExceptionSubType)Convert.ToInt32(ex.ExceptionSubType));
        }
        #endregion

        #region Facade.Main

        /// <summary>
        /// Returns true without consulting the license facade when the per-database setting read
        /// below is present and true. In every other case the facade decides, and
        /// overrideConditions is passed through to it unchanged.
        /// </summary>
        public bool CheckLicense(bool overrideConditions)
        {
            // The setting is read through OpusSetting, not through the facade, so it is checked
            // before any facade object is created.
            OPUS.Global.OpusSetting opusSetting = new OPUS.Global.OpusSetting(false);
            // The two numeric arguments identify the setting to read; the result is an untyped
            // object that may be null.
            object bypassLicenseConditionsPerDatabase = opusSetting.GetSetting(1000, (byte)12);
            // A null result falls through to the facade check. A non-null value must be a boxed
            // bool, or the cast throws InvalidCastException and no license check happens. Example:
            // a stored true returns true here; a stored false or a missing setting goes on to the
            // facade.
            if (bypassLicenseConditionsPerDatabase != null && (bool)bypassLicenseConditionsPerDatabase)
            {
                return true;
            }
            else
            {
                // This branch is reached only when the bypass setting is missing or false.
                OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
                mainFacade.LoginInfo = this.LoginInfo;
                return mainFacade.CheckLicense(overrideConditions);
            }
        }

        /// <summary>
        /// Parameterless overload: it asks the facade for the license profile with nothing but the
        /// current login and returns the typed LicenseDS.
        /// </summary>
        public OPUS.Data.Main.LicenseDS GetLicenseProfileDataSet()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetLicenseProfileDataSet();
        }

        /// <summary>
        /// Hands the caller's byte buffer to the facade's byte-array overload unchanged; no
        /// decoding, copying or length check happens in this layer, and a null buffer is passed on
        /// as null.
        /// </summary>
        public LicenseDS GetLicenseProfileDataSet(byte[] decryptedXmlString)
        {
            Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetLicenseProfileDataSet(decryptedXmlString);
        }

        /// <summary>
        /// No credentials are passed as arguments: the facade gets only LoginInfo, so LoginInfo
        /// must be fully set before this call. The returned UserDS comes straight from the facade.
        /// </summary>
        public OPUS.Data.Main.UserDS Login()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.Login();
        }

        /// <summary>
        /// The name is passed unchanged, with no trimming or case change in this layer.
        /// </summary>
        public System.Data.DataSet GetComputerByName(string computerName)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetComputerByName(computerName);
        }

        /// <summary>
        /// Id counterpart of GetComputerByName, bound to the same login.
        /// </summary>
        public System.Data.DataSet GetComputerById(int computerId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetComputerById(computerId);
        }

        /// <summary>
        /// includeInactive defaults to true, so a call without arguments asks the facade to include
        /// inactive computers as well.
        /// </summary>
        public System.Data.DataSet GetComputerList(bool includeInactive = true)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetComputerList(includeInactive);
        }

        /// <summary>
        /// Returns the data set that the facade returns. It may be a different object from the
        /// argument, so callers should read the returned set rather than assume the argument was
        /// changed in place.
        /// </summary>
        public System.Data.DataSet UpdateComputer(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateComputer(dataSet);
        }

        /// <summary>
        /// The facade's int result is returned unchanged; this layer gives it no meaning of its
        /// own.
        /// </summary>
        public int DeleteComputerSettings(int computerID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.DeleteComputerSettings(computerID);
        }

        /// <summary>
        /// Looks up a single office through the facade using the current login.
        /// </summary>
        public System.Data.DataSet GetOfficeById(int officeId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetOfficeById(officeId);
        }

        /// <summary>
        /// Takes no filter, so the whole choice of rows is left to the facade.
        /// </summary>
        public System.Data.DataSet GetOfficeList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetOfficeList();
        }

        /// <summary>
        /// The OfficeDataSelection value chooses what the facade loads for the office, and officeId
        /// narrows the result to that one office.
        /// </summary>
        public System.Data.DataSet GetOfficeDynamicById(OPUS.Data.Main.OfficeDataSelection ds, int officeId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetOfficeDynamicById(ds, officeId);
        }

        /// <summary>
        /// Same selection as GetOfficeDynamicById but with no id, so the selection is applied
        /// without narrowing to one office.
        /// </summary>
        public System.Data.DataSet GetOfficeDynamic(OPUS.Data.Main.OfficeDataSelection ds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetOfficeDynamic(ds);
        }

        /// <summary>
        /// Saves the caller's set through the facade and returns the set the facade hands back.
        /// </summary>
        public System.Data.DataSet SaveOfficeDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveOfficeDynamic(dsToSave);
        }

        /// <summary>
        /// Business lookup by id; the parameter keeps its capitalised name and is forwarded as is.
        /// </summary>
        public System.Data.DataSet GetBusinessByID(int BusinessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessByID(BusinessID);
        }

        /// <summary>
        /// Takes no arguments; the facade alone decides which businesses it returns for archiving.
        /// </summary>
        public System.Data.DataSet GetBusinessesForArchive()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessesForArchive();
        }

        /// <summary>
        /// Returns nothing, so a failure shows up only as an exception raised by the facade. The
        /// same call is used to set activate either true or false.
        /// </summary>
        public void ActivateBusiness(int BusinessID, bool activate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.ActivateBusiness(BusinessID, activate);
        }

        /// <summary>
        /// Looks the business up through an employee id and not through the business id.
        /// </summary>
        public System.Data.DataSet GetBusinessByEmployeeID(int EmployeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessByEmployeeID(EmployeeID);
        }

        /// <summary>
        /// Returns the business together with the eco settings that the facade attaches for this
        /// id.
        /// </summary>
        public System.Data.DataSet GetBusinessWithEcoSettings(int BusinessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessWithEcoSettings(BusinessID);
        }

        /// <summary>
        /// Reads the inherited LoginInfo property without the this. prefix; it is the same value
        /// that the other members assign.
        /// </summary>
        public bool IsNorwegianRegisteredCompany(int businessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.IsNorwegianRegisteredCompany(businessID);
        }

        /// <summary>
        /// Write counterpart of IsNorwegianRegisteredCompany for the same business id; it has no
        /// return value.
        /// </summary>
        public void SaveNorwegianCompanyRegistration(int businessID, bool isNorwegianRegisteredCompany)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            mainFacade.SaveNorwegianCompanyRegistration(businessID, isNorwegianRegisteredCompany);
        }

        /// <summary>
        /// Returns the email settings data set for the business as the facade supplies it.
        /// </summary>
        public System.Data.DataSet GetBusinessEmailSettings(int BusinessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessEmailSettings(BusinessID);
        }

        /// <summary>
        /// Takes no filter argument and returns the facade's business list.
        /// </summary>
        public System.Data.DataSet GetBusinessList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessList();
        }

        /// <summary>
        /// employeeId is the only argument; this layer adds no business or user filter of its own.
        /// </summary>
        public System.Data.DataSet GetHerIdsForActiveUserBusinessByEmployeeId(int employeeId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetHerIdsForActiveUserBusinessByEmployeeId(employeeId);
        }

        /// <summary>
        /// Returns a bool straight from the facade, whereas the clinic-id check below returns a
        /// DataSet, so the two uniqueness checks are read differently by callers.
        /// </summary>
        public bool CheckUniqueBusinessOCRID(string OCRID, int BusinessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckUniqueBusinessOCRID(OCRID, BusinessID);
        }

        /// <summary>
        /// Unlike CheckUniqueBusinessOCRID, this returns a DataSet, which callers inspect
        /// themselves to decide whether the id is unique.
        /// </summary>
        public System.Data.DataSet CheckUniqueBusinessClinicID(string ClinicID, int BusinessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckUniqueBusinessClinicID(ClinicID, BusinessID);
        }

        /// <summary>
        /// The updateEcoSettings flag travels with the data set to the facade unchanged; the
        /// returned set is the facade's.
        /// </summary>
        public System.Data.DataSet SaveBusinessDynamic(System.Data.DataSet dataSet, bool updateEcoSettings)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveBusinessDynamic(dataSet, updateEcoSettings);
        }

        /// <summary>
        /// Both the business id and the number text are forwarded as given, and the facade's bool
        /// is returned.
        /// </summary>
        public bool UpdateSFNo(int businessID, string SFNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateSFNo(businessID, SFNo);
        }

        /// <summary>
        /// Saves email settings through the facade and returns its data set.
        /// </summary>
        public System.Data.DataSet SaveBusinessEmailSettings(DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveBusinessEmailSettings(dataSet);
        }
        /// <summary>
        /// The byte array is handed over by reference without copying, and neither its length nor
        /// the type value is checked in this layer.
        /// </summary>
        public bool UpdateBusinessLogoType(int actorID, int type, byte[] buffer)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateBusinessLogoType(actorID, type, buffer);
        }

        /// <summary>
        /// Each call reaches the facade once and nothing is cached here, so two calls make two
        /// separate facade requests.
        /// </summary>
        public int GetAndUpdateNextTVRNo(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetAndUpdateNextTVRNo(actorID);
        }

        /// <summary>
        /// Looks up the business by clinic id, as opposed to the business id used by
        /// GetBusinessByID.
        /// </summary>
        public System.Data.DataSet GetBusinessByClinicId(int clinicId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessByClinicId(clinicId);
        }

        /// <summary>
        /// Sends the whole list of license ids in one call and returns a single int. An empty or
        /// null list is passed on without a check.
        /// </summary>
        public int CheckBusinessExists(List<int> businessLicenseID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckBusinessExists(businessLicenseID);
        }

        /// <summary>
        /// Reads one room by id through a facade bound to the current login.
        /// </summary>
        public System.Data.DataSet GetRoomById(int roomId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRoomById(roomId);
        }

        /// <summary>
        /// Returns the facade's room list; no filter is passed.
        /// </summary>
        public System.Data.DataSet GetRoomList() 
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRoomList();
        }

        /// <summary>
        /// Sends the edited room set to the facade and returns the set it gives back.
        /// </summary>
        public System.Data.DataSet UpdateRoom(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateRoom(dataSet);
        }

        /// <summary>
        /// Single-user lookup by numeric id.
        /// </summary>
        public System.Data.DataSet GetUserById(int userId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetUserById(userId);
        }

        /// <summary>
        /// Both names are passed together, and this layer does not decide which one the facade uses
        /// for matching.
        /// </summary>
        public System.Data.DataSet GetUserByName(string externalUserName, string userName)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetUserByName(externalUserName, userName);
        }

        /// <summary>
        /// includeNonInteractiveUsers defaults to false, so a call without arguments leaves the
        /// choice of such users to that default.
        /// </summary>
        public System.Data.DataSet GetUserList(bool includeNonInteractiveUsers = false)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetUserList(includeNonInteractiveUsers);
        }

        /// <summary>
        /// Takes no flag at all, in contrast to GetUserList with its optional filter.
        /// </summary>
        public System.Data.DataSet GetAllUsers()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetAllUsers();
        }

        /// <summary>
        /// Returns the facade's data set after the update, which may be a different object from the
        /// argument.
        /// </summary>
        public System.Data.DataSet UpdateUser(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateUser(dataSet);
        }

        /// <summary>
        /// Returns a typed UserGroupDS for the given GUID.
        /// </summary>
        public OPUS.Data.Main.UserGroupDS GetUserGroupByGUID(Guid userGroupGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetUserGroupByGUID(userGroupGUID);
        }

        /// <summary>
        /// Typed list of user groups with no filter.
        /// </summary>
        public OPUS.Data.Main.UserGroupDS GetUserGroupList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetUserGroupList();
        }

        /// <summary>
        /// Saves the typed set and returns the facade's typed result.
        /// </summary>
        public OPUS.Data.Main.UserGroupDS SaveUserGroup(OPUS.Data.Main.UserGroupDS dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveUserGroup(dataSet);
        }

        /// <summary>
        /// Passes fifteen arguments to the facade positionally. Five bool flags sit next to each
        /// other, as do two int ids, so any change must keep the facade call in the same order, or
        /// values land in the wrong parameter without a compile error. importError is passed by
        /// ref, so a value the facade sets reaches the caller, and progressInfo is the callback the
        /// facade can call to report progress.
        /// </summary>
        public System.Data.DataSet ImportData(int newRecallEmployeeID, string actorstring, System.Data.DataSet dsToImport, int newEmployeeID,
            int newBusinessID, string appVer, OPUS.Main.OpusBuild build, int userID, bool healthData, bool journalData, bool recallData, bool bookingData,
            bool preserveCustomerNo, OPUS.General.OpusDelegates.WriteProgressInfo progressInfo, ref bool importError)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            // The argument order here mirrors the parameter list one for one, ending with the ref
            // flag.
            return mainFacade.ImportData(newRecallEmployeeID, actorstring, dsToImport, newEmployeeID,
                newBusinessID, appVer, build, userID, healthData, journalData, recallData, bookingData,
                preserveCustomerNo, progressInfo, ref importError);
        }

        /// <summary>
        /// Any exception, whether from creating the facade, from the connection or from the query,
        /// is swallowed and turned into 0. A caller therefore cannot tell a failure from a genuine
        /// version 0.
        /// </summary>
        public int GetCurrentDBVer()
        {
            try
            {
                OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
                mainFacade.LoginInfo = this.LoginInfo;
                return mainFacade.GetCurrentDBVer();
            }
            catch
            {
                // Fallback value used for every failure path.
                return 0;
            }
        }

        /// <summary>
        /// Returns null on any exception, so a caller sees the same value as when the facade itself
        /// returns null.
        /// </summary>
        public DateTime? GetDBUpdate3015Date()
        {
            try
            {
                OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
                mainFacade.LoginInfo = this.LoginInfo;
                return mainFacade.GetDBUpdate3015Date();
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// On any exception this returns a tuple of three -1 values. Callers can test Item1 == -1
        /// to spot the failure, as long as the facade never returns -1 itself.
        /// </summary>
        public Tuple<double, double, double> GetDatabaseSize()
        {
            try
            {
                OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
                mainFacade.LoginInfo = this.LoginInfo;
                return mainFacade.GetDatabaseSize();
            }
            catch
            {
                // All three items are set to -1, so checking any one of them is enough.
                return new Tuple<double, double, double>(-1, -1, -1);
            }
        }

        /// <summary>
        /// The three id lists pick actors, employees and businesses, the four bools pick which data
        /// groups go into the export, and progressInfo is passed on for progress callbacks.
        /// </summary>
        public System.Data.DataSet GetExportData(List<int> actors, List<int> employees, List<int> businesses, bool journal, bool health, bool recall, bool booking, OPUS.General.OpusDelegates.WriteProgressInfo progressInfo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetExportData(actors, employees, businesses, journal, health, recall, booking, progressInfo);
        }

        /// <summary>
        /// Single-actor overload: it has no booking flag and no progress callback, so only journal,
        /// health and recall are chosen by the caller.
        /// </summary>
        public System.Data.DataSet GetExportData(int actorID, bool journal, bool health, bool recall)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetExportData(actorID, journal, health, recall);
        }

        /// <summary>
        /// Returns the build number the facade reads for the current database.
        /// </summary>
        public int GetDBBuild()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDBBuild();
        }

        /// <summary>
        /// Takes no arguments; the setting change is made entirely by the facade under the current
        /// login.
        /// </summary>
        public void SetAutoCloseOff()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SetAutoCloseOff();
        }

        /// <summary>
        /// Returns the version text exactly as the facade supplies it.
        /// </summary>
        public string GetSQLServerVersion()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSQLServerVersion();
        }


        /// <summary>
        /// maxHoursWithoutBackup is forwarded unchanged; the comparison with the last backup time
        /// is made by the facade, which returns the BackupStatus.
        /// </summary>
        public OPUS.Main.BackupStatus CheckBackup(int maxHoursWithoutBackup)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckBackup(maxHoursWithoutBackup);
        }

        /// <summary>
        /// Returns the facade's last backup DateTime with no conversion here.
        /// </summary>
        public DateTime GetLastBackupDate()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetLastBackupDate();
        }

        /// <summary>
        /// Returns a TimeSpan from the facade, so the subtraction itself happens in the facade.
        /// </summary>
        public TimeSpan GetBackupDateDiff()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBackupDateDiff();
        }

        /// <summary>
        /// Uses this service's LoginInfo; the overload below accepts another login.
        /// </summary>
        public OPUS.Main.DBStatus CheckDB(string appVer, OPUS.Main.OpusBuild build)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckDB(appVer, build);
        }

        /// <summary>
        /// Binds the facade to the loginInfo argument in place of this.LoginInfo, so a database can
        /// be checked under other connection details while this service's own LoginInfo stays as it
        /// is.
        /// </summary>
        public OPUS.Main.DBStatus CheckDB(string appVer, OPUS.Main.OpusBuild build, OPUS.General.LoginInfo loginInfo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = loginInfo;
            return mainFacade.CheckDB(appVer, build);
        }

        /// <summary>
        /// Returns the facade's bool for the current login with no arguments.
        /// </summary>
        public bool CheckWorkerAndCompanyPointers()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckWorkerAndCompanyPointers();
        }

        /// <summary>
        /// Runs the update for the given application version and build under this service's
        /// LoginInfo and returns the resulting DBStatus.
        /// </summary>
        public OPUS.Main.DBStatus UpdateDB(string appVer, OPUS.Main.OpusBuild build)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateDB(appVer, build);
        }

        /// <summary>
        /// Returns the facade's string array of databases for the given version and build.
        /// </summary>
        public string[] GetDBs(string appVer, OPUS.Main.OpusBuild build)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDBs(appVer, build);
        }

        /// <summary>
        /// Like the loginInfo overload of CheckDB, this uses the supplied login in place of
        /// this.LoginInfo, so creating the database does not depend on this service's own login
        /// being set.
        /// </summary>
        public OPUS.Main.DBStatus CreateDB(string dbName, string dbPath, string appVer, OPUS.Main.OpusBuild build, OPUS.General.LoginInfo loginInfo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = loginInfo;
            return mainFacade.CreateDB(dbName, dbPath, appVer, build);
        }

        /// <summary>
        /// Also bound to the loginInfo argument and not to this.LoginInfo; convertNo is a short
        /// that is forwarded as given.
        /// </summary>
        public void RunConvert(string appVer, short convertNo, OPUS.Main.OpusBuild build, OPUS.General.LoginInfo loginInfo)
        { 
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = loginInfo;
            mainFacade.RunConvert(appVer, convertNo, build);
        }

        /// <summary>
        /// Returns the facade's DbGenerate data set.
        /// </summary>
        public System.Data.DataSet GetDbGenerate()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDbGenerate();
        }

        /// <summary>
        /// A null dbGenerateID is passed on as null; this layer adds no default value.
        /// </summary>
        public DataSet GetDbEvents(int? dbGenerateID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDbEvents(dbGenerateID);
        }

        /// <summary>
        /// skipLocked is forwarded with the set, and the facade's result set is returned.
        /// </summary>
        public DataSet UpdateDbGenerate(DataSet dataSet, bool skipLocked)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateDbGenerate(dataSet, skipLocked);
        }

        /// <summary>
        /// skipStatus is forwarded with the set, and the facade's result set is returned.
        /// </summary>
        public DataSet UpdateDbEvents(DataSet dataSet, bool skipStatus)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateDbEvents(dataSet, skipStatus);
        }

        /// <summary>
        /// The command text is forwarded verbatim and the int result comes back unchanged.
        /// </summary>
        public int RetryDbEvent(string sqlCommand)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.RetryDbEvent(sqlCommand);
        }

        /// <summary>
        /// Returns the facade's data set of connections without filtering.
        /// </summary>
        public System.Data.DataSet GetDbConnections()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDbConnections();
        }

        /// <summary>
        /// dbVersion is the only argument and is forwarded as given.
        /// </summary>
        public System.Data.DataSet GetDBUpdatesFromDbEvents(int dbVersion)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDBUpdatesFromDbEvents(dbVersion);
        }

        /// <summary>
        /// Calls the facade's GetPermissionByGroupID with the group-id argument fixed at -1, so
        /// callers of this member choose only the owner type and the guid.
        /// </summary>
        public OPUS.Data.Main.PermissionDS GetPermissionList(OPUS.Main.PermissionOwnerType type, Guid guid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPermissionByGroupID(type, -1, guid);
        }

        /// <summary>
        /// Routed to the facade's DeletePermission; the typed set the facade returns comes back to
        /// the caller.
        /// </summary>
        public OPUS.Data.Main.PermissionDS DeletePermissionList(OPUS.Data.Main.PermissionDS dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.DeletePermission(dataSet);
        }

        /// <summary>
        /// Saves the typed permission set and returns the facade's typed result.
        /// </summary>
        public OPUS.Data.Main.PermissionDS UpdatePermission(OPUS.Data.Main.PermissionDS dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdatePermission(dataSet);
        }

        /// <summary>
        /// Returns the facade's license permission list as an untyped DataSet.
        /// </summary>
        public System.Data.DataSet GetPermissionLicenseList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPermissionLicenseList();
        }

        /// <summary>
        /// Returns the typed ApplicationDS; SaveApplication further down writes the same type back.
        /// </summary>
        public OPUS.Data.Main.ApplicationDS GetApplication()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetApplication();
        }

        /// <summary>
        /// Application-level permission list in the PermissionByOwnerDS shape.
        /// </summary>
        public OPUS.Data.Main.PermissionByOwnerDS GetApplicationPermissionList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetApplicationPermissionList();
        }

        /// <summary>
        /// Same PermissionByOwnerDS shape, filtered by employee id.
        /// </summary>
        public OPUS.Data.Main.PermissionByOwnerDS GetEmployeePermissionList(int employeeId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeePermissionList(employeeId);
        }

        /// <summary>
        /// Virtual, so a subclass can replace the business permission lookup; the base version just
        /// forwards to the facade.
        /// </summary>
        public virtual OPUS.Data.Main.PermissionByOwnerDS GetBusinessPermissionList(int businessId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBusinessPermissionList(businessId);
        }

        /// <summary>
        /// Takes a data set as its input as well as returning one, and forwards it unchanged.
        /// </summary>
        public System.Data.DataSet GetPermissionGroupList(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPermissionGroupList(dataSet);
        }

        /// <summary>
        /// Returns a typed UserDS for one user id.
        /// </summary>
        public OPUS.Data.Main.UserDS GetPermissionUserById(int userId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPermissionUserById(userId);
        }

        /// <summary>
        /// Typed user list for permission handling, with no filter.
        /// </summary>
        public OPUS.Data.Main.UserDS GetPermissionUserList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPermissionUserList();
        }

        /// <summary>
        /// Saves the typed user set and returns the facade's typed result.
        /// </summary>
        public OPUS.Data.Main.UserDS UpdatePermissionUser(OPUS.Data.Main.UserDS dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdatePermissionUser(dataSet);
        }

        /// <summary>
        /// expiryInMonths is forwarded unchanged, so zero or negative values reach the facade as
        /// given; userID travels with it.
        /// </summary>
        public void UpdateActiveUsersPasswordExpiry(int expiryInMonths, int userID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdateActiveUsersPasswordExpiry(expiryInMonths, userID);
        }

        /// <summary>
        /// refund is a short forwarded with the actor id, and the facade's bool is returned.
        /// </summary>
        public bool UpdateOrthoRefund(int actorID, short refund)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateOrthoRefund(actorID, refund);
        }

        /// <summary>
        /// actorID arrives as a string here while the business and employee ids are ints. The old
        /// pair comes before the new pair, and the facade gets them in that same order.
        /// </summary>
        public bool UpdateRegisteredProvider(string actorID, int oldBusID, int oldEmpID, int newBusID, int newEmpID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateRegisteredProvider(actorID, oldBusID, oldEmpID, newBusID, newEmpID);
        }

        /// <summary>
        /// Both group values are strings and are passed as given; there is no return value.
        /// </summary>
        public void UpdatePatientGroup(string previousGroup, string newGroup)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdatePatientGroup(previousGroup, newGroup);
        }

        /// <summary>
        /// setDateToNull is forwarded next to newDate, so a caller who clears the date still has to
        /// pass some DateTime value.
        /// </summary>
        public bool UpdateExaminationDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateExaminationDate(actorID, newDate, setDateToNull);
        }

        /// <summary>
        /// Same shape as UpdateExaminationDate: a date, a clear flag and a bool result.
        /// </summary>
        public bool UpdateOPGDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateOPGDate(actorID, newDate, setDateToNull);
        }

        /// <summary>
        /// Same date-or-clear pattern, for the X-ray date.
        /// </summary>
        public bool UpdateXRayDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateXRayDate(actorID, newDate, setDateToNull);
        }

        /// <summary>
        /// Same date-or-clear pattern, for the BW date.
        /// </summary>
        public bool UpdateBWDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateBWDate(actorID, newDate, setDateToNull);
        }

        /// <summary>
        /// Has no return value; only the actor id is sent.
        /// </summary>
        public void UpdatePatientActorNotCalledByDelay(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdatePatientActorNotCalledByDelay(actorID);
        }

        /// <summary>
        /// Same shape as UpdatePatientActorNotCalledByDelay, routed to the plan variant.
        /// </summary>
        public void UpdatePatientActorNotCalledByPlan(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdatePatientActorNotCalledByPlan(actorID);
        }

        /// <summary>
        /// The lower and upper values are strings and go to the facade in that order.
        /// </summary>
        public bool UpdateImpressionTray(int actorID, string trayValueLower, string trayValueUpper)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateImpressionTray(actorID, trayValueLower, trayValueUpper);
        }
        /// <summary>
        /// Read counterpart of UpdateImpressionTray for the same actor.
        /// </summary>
        public System.Data.DataSet GetImpressionTray(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetImpressionTray(actorID);
        }

        /// <summary>
        /// patientClass is a short forwarded without a range check.
        /// </summary>
        public bool UpdatePatientClass(int actorID, short patientClass)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdatePatientClass(actorID, patientClass);
        }

        /// <summary>
        /// age and businessId are forwarded as given; the facade gets whatever age value the caller
        /// supplies.
        /// </summary>
        public void ChangePatientClassBetweenNormalAndFreeDentistryForPatientAge24(int age, int businessId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.ChangePatientClassBetweenNormalAndFreeDentistryForPatientAge24(age, businessId);
        }

        /// <summary>
        /// The box number is a string; GetBoxNoByBoxNoActorID further down can look it up.
        /// </summary>
        public bool UpdateBoxNumber(int actorID, string boxNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateBoxNumber(actorID, boxNo);
        }

        /// <summary>
        /// risk is a short with no range check in this layer; the same holds for the other risk
        /// setters below.
        /// </summary>
        public bool UpdateLastCariesRisk(int actorID, short risk)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateLastCariesRisk(actorID, risk);
        }

        /// <summary>
        /// Periodontitis counterpart of UpdateLastCariesRisk.
        /// </summary>
        public bool UpdateLastParodontitisRisk(int actorID, short risk)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateLastParodontitisRisk(actorID, risk);
        }

        /// <summary>
        /// Technical counterpart of UpdateLastCariesRisk.
        /// </summary>
        public bool UpdateLastTechnicalRisk(int actorID, short risk)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateLastTechnicalRisk(actorID, risk);
        }

        /// <summary>
        /// General counterpart of UpdateLastCariesRisk.
        /// </summary>
        public bool UpdateLastGeneralRisk(int actorID, short risk)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateLastGeneralRisk(actorID, risk);
        }

        /// <summary>
        /// Subscription counterpart of UpdateLastCariesRisk.
        /// </summary>
        public bool UpdateLastSubscriptionRisk(int actorID, short risk)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateLastSubscriptionRisk(actorID, risk);
        }

        /// <summary>
        /// Links the patient to a subscription id and returns the facade's bool.
        /// </summary>
        public bool UpdatePatientSubscription(int actorID, int subscriptionID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdatePatientSubscription(actorID, subscriptionID);
        }

        /// <summary>
        /// Virtual, and takes a single DataRow rather than a DataSet; the row is handed over as it
        /// is.
        /// </summary>
        public virtual bool UpdatePatientSe(int actorID, DataRow patient)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdatePatientSe(actorID, patient);
        }

        /// <summary>
        /// Sets or clears the lock flag depending on locked.
        /// </summary>
        public bool UpdateCustomerLocked(int actorID, bool locked)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateCustomerLocked(actorID, locked);
        }

        /// <summary>
        /// Both the actor id and the business license id are passed to the facade.
        /// </summary>
        public System.Data.DataSet GetPatientHasInvoice(int actorID, int businessLicenseID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientHasInvoice(actorID, businessLicenseID);
        }

        /// <summary>
        /// Returns the facade's data set for the actor id.
        /// </summary>
        public System.Data.DataSet GetPatientHasTextRecord(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientHasTextRecord(actorID);
        }

        /// <summary>
        /// Returns the facade's data set for the actor id.
        /// </summary>
        public System.Data.DataSet GetPatientHasOrthoAgreementByActorID(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientHasOrthoAgreementByActorID(actorID);
        }

        /// <summary>
        /// The PatientDataSelection value decides what the facade loads, with no id narrowing.
        /// </summary>
        public System.Data.DataSet GetPatientDynamic(OPUS.Data.Main.PatientDataSelection cds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientDynamic(cds);
        }

        /// <summary>
        /// Same selection, narrowed to one patient id.
        /// </summary>
        public System.Data.DataSet GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection cds, int patientID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientDynamicByID(cds, patientID);
        }

        /// <summary>
        /// Accepts any IEnumerable&lt;int&gt; and passes it on without materialising it, so a lazy
        /// sequence is only enumerated after this method hands it over.
        /// </summary>
        public DataSet GetGuardiansByPatientIDs(IEnumerable<int> patientIDs)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetGuardiansByPatientIDs(patientIDs);
        }

        /// <summary>
        /// Returns an int rather than a bool; actorID, birthDate and ssn are forwarded together.
        /// </summary>
        public int CheckUniqueSSN(int actorID, DateTime birthDate, string ssn)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckUniqueSSN(actorID, birthDate, ssn);
        }

        /// <summary>
        /// The condition and order objects are passed by reference together with the business and
        /// employee ids.
        /// </summary>
        public System.Data.DataSet GetPatientSearchResult(OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrder, int businessID, int employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientSearchResult(arrCond, arrOrder, businessID, employeeID);
        }

        /// <summary>
        /// The two bool filters are forwarded in order: onlyActive first, then onlyNonDeceased.
        /// </summary>
        public System.Data.DataSet GetPatients(int employeeID, int businessID, bool onlyActive, bool onlyNonDeceased)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatients(employeeID, businessID, onlyActive, onlyNonDeceased);
        }

        /// <summary>
        /// Virtual, and takes no arguments; what is included is decided by the facade.
        /// </summary>
        public virtual System.Data.DataSet GetPatientsForExternalService()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientsForExternalService();
        }

        /// <summary>
        /// Both values are forwarded as plain strings, and the facade's data set is returned.
        /// </summary>
        public System.Data.DataSet GetPatientLoginForInternetApplication(string displayedPersonalNo, string password)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPatientLoginForInternetApplication(displayedPersonalNo, password);
        }

        /// <summary>
        /// Takes no filter argument.
        /// </summary>
        public System.Data.DataSet GetAllWebApplicationUsers()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetAllWebApplicationUsers();
        }

        /// <summary>
        /// Returns the facade's string for the user name as it is.
        /// </summary>
        public string GetWebApplicationPassword(string username)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetWebApplicationPassword(username);
        }
        /// <summary>
        /// Sends the whole list of actor ids in a single facade call.
        /// </summary>
        public bool SavePatientAsFinished(List<int> actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SavePatientAsFinished(actorID);
        }

        /// <summary>
        /// setCustomerNo and userID travel with the data set, and the facade's set is returned.
        /// </summary>
        public System.Data.DataSet SavePatientDynamic(System.Data.DataSet dsToSave, bool setCustomerNo, int userID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SavePatientDynamic(dsToSave, setCustomerNo, userID);
        }

        /// <summary>
        /// Routed to the facade's saveNSBValues, whose name begins with a lower-case letter.
        /// </summary>
        public System.Data.DataSet SaveNSBValues(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.saveNSBValues(dsToSave);
        }

        /// <summary>
        /// Routed to the facade's getNSBValues, the read counterpart of SaveNSBValues.
        /// </summary>
        public System.Data.DataSet GetNSBValues(int patientID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.getNSBValues(patientID);
        }

        /// <summary>
        /// Saves the actor group set and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveActorGroup(System.Data.DataSet dsToSave) 
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveActorGroup(dsToSave);
        }
        
        /// <summary>
        /// The data set names the groups to delete, and the facade's result set is returned.
        /// </summary>
        public System.Data.DataSet DeleteActorGroups(System.Data.DataSet dsToSave) 
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.DeleteActorGroups(dsToSave);
        }

        /// <summary>
        /// Returns the facade's bool for the deletion.
        /// </summary>
        public bool DeletePatient(int patientID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.DeletePatient(patientID);
        }

        /// <summary>
        /// Reads the groups for one actor id.
        /// </summary>
        public System.Data.DataSet GetActorGroups(int actorID)
        {
             OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetActorGroups(actorID);
        }

        /// <summary>
        /// Update counterpart of DeleteFromActorGroupTable working on the same table.
        /// </summary>
        public System.Data.DataSet UpdateActorGroupTable(System.Data.DataSet dsToUpdate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.UpdateActorGroupTable(dsToUpdate);
        }

        /// <summary>
        /// Routed to the facade's DeleteFromActorGrouptable, whose spelling differs in the case of
        /// one letter.
        /// </summary>
        public System.Data.DataSet DeleteFromActorGroupTable(System.Data.DataSet dsToDelete)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.DeleteFromActorGrouptable(dsToDelete);
        }

        /// <summary>
        /// Both the actor id and the box number string are forwarded.
        /// </summary>
        public System.Data.DataSet GetBoxNoByBoxNoActorID(int actorID, string boxNo)
        {
            Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetBoxNoByBoxNoActorID(actorID, boxNo);
        }

        /// <summary>
        /// Takes no filter argument.
        /// </summary>
        public System.Data.DataSet GetAllPatientsWithClassSet()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetAllPatientsWithClassSet();
        }
                
        /// <summary>
        /// The caller's DSControlFiller and the quitted string go in, and the facade's
        /// DSControlFiller is returned.
        /// </summary>
        public OPUS.Data.Main.DSControlFiller GetMainDataControlFiller(OPUS.Data.Main.DSControlFiller ds, string quitted)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            
            return mainFacade.GetMainDataControlFiller(ds, quitted);
        }

        /// <summary>
        /// Forwards every parameter positionally in declared order, including the optional ones
        /// from business_id onward. Long runs of bool and DateTime parameters sit side by side, so
        /// any change must be mirrored in the facade call in exactly the same order, or values
        /// shift silently into the neighbouring parameter. When callers omit them, the facade
        /// receives the defaults declared here, for example business_id 0, null actor-group dates
        /// and countyID 0.
        /// </summary>
        public System.Data.DataSet GetArchiveList(OPUS.BusinessLogic.Enums.ArchiveListSelection selectedColumns, bool active, OPUS.Data.Main.ActorType actorType, DateTime regDate1, DateTime regDate2, DateTime birthDate1, DateTime birthDate2, DateTime birthDate3,
            DateTime birthDate4, DateTime bookingDate, bool recallData, bool recallNotes, bool guardian, DateTime recallDate1, DateTime recallDate2, bool condRegDate, bool condBirthDate, bool condActive,
            bool condQuitted, bool condDeceased, bool condMoved, bool condCustomerNo, bool condNotCustomerNo, int condRespEmployeeID, int condRespBusinessID, bool condNextBooking,
            bool condRecallDate, bool condNoRecall, bool orderPatientNo, bool patientCall, bool orthoTreat, bool patientCategory, int recallEmployeeID, string patientGroupID, string municipalityID, List<int> schoolID, string homeID, bool healthData, 
            string _caries, string _periodontitis, string _technical, string _general, bool healthgroup, bool school, string schoolClass, string hGroup, bool subscription, bool unsigned, int employeeLID, int employeeID, DateTime retentionDate,
            DateTime orthoActiveDate, string abRisk, bool chkEndedDuringPeriod, List<string> schoolDistrictArea, List<int> addressProtection, bool sio, bool excludeAppointment, int nextAppointmentType, int activeBusinessID, int business_id = 0, 
            bool university = false, DateTime? dateActorGroupStart = null, DateTime? dateActorGroupEnd = null, string queueFilter = "", bool home = false, int countyID = 0, bool orgNo = false, bool stbPatinetGroup = false, bool isSTBPatient = false, bool onlyConsenting = false, bool excludeSelfCallers = false)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            // Argument order matches the parameter list above one for one, so adding a parameter
            // means adding it here at the same position.
            return mainFacade.GetArchiveList(selectedColumns, active, actorType, regDate1, regDate2, birthDate1, birthDate2, birthDate3,
                birthDate4, bookingDate, recallData, recallNotes, guardian, recallDate1, recallDate2, condRegDate, condBirthDate, condActive,
                condQuitted, condDeceased, condMoved, condCustomerNo, condNotCustomerNo, condRespEmployeeID, condRespBusinessID, condNextBooking,
                condRecallDate, condNoRecall, orderPatientNo, patientCall, orthoTreat, patientCategory, recallEmployeeID, patientGroupID, municipalityID, schoolID, homeID, healthData,
                _caries, _periodontitis, _technical, _general, healthgroup, school, schoolClass, hGroup, subscription, unsigned, employeeLID, employeeID, retentionDate,
                orthoActiveDate, abRisk, chkEndedDuringPeriod, schoolDistrictArea, addressProtection, sio, excludeAppointment, nextAppointmentType, activeBusinessID, business_id, 
                university, dateActorGroupStart, dateActorGroupEnd, queueFilter, home, countyID, orgNo, stbPatinetGroup, isSTBPatient, onlyConsenting, excludeSelfCallers);
        }

        /// <summary>
        /// RID and Type are forwarded in that order.
        /// </summary>
        public System.Data.DataSet GetReportTexts(int RID, int Type)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetReportTexts(RID, Type);
        }

        /// <summary>
        /// Returns the ActorType enum straight from the facade.
        /// </summary>
        public OPUS.Data.Main.ActorType GetActorType(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetActorType(actorID);
        }

        /// <summary>
        /// Returns the facade's int for the SSN; the SSN string is not reformatted here.
        /// </summary>
        public int GetActorIDBySSN(string ssn)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetActorIDBySSN(ssn);
        }

        /// <summary>
        /// Returns a non-nullable DateTime, so how a missing actor is reported is up to the facade.
        /// </summary>
        public DateTime GetActorBirthDateByID(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetActorBirthDateByID(actorID);
        }

        /// <summary>
        /// The three byte arguments are forwarded in business, employee, patient order.
        /// </summary>
        public System.Data.DataSet GetNewOPUSID(byte Business, byte employee, byte patient)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetNewOPUSID(Business, employee, patient);
        }

        /// <summary>
        /// inUse is a byte forwarded with the set.
        /// </summary>
        public System.Data.DataSet UpdateOPUSID(System.Data.DataSet updatedDataSet, byte inUse)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateOPUSID(updatedDataSet, inUse);
        }


        /// <summary>
        /// Saves the image set through the facade and returns its result.
        /// </summary>
        public System.Data.DataSet SaveImageActor(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveImageActor(dsToSave);
        }

        /// <summary>
        /// Saves through the facade and returns its result.
        /// </summary>
        public System.Data.DataSet SavePreLastName(System.Data.DataSet dsToSave) 
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SavePreLastName(dsToSave);
        }
        
        /// <summary>
        /// The last name comes first in the argument list and the actor id second.
        /// </summary>
        public bool SaveLastName(string lastName, int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveLastName(lastName, actorID);
        }
        
        /// <summary>
        /// Takes a data set but returns only a bool.
        /// </summary>
        public bool UpdateGender(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateGender(dsToSave);
        }


        /// <summary>
        /// Takes no arguments; the facade picks the patients and returns a data set.
        /// </summary>
        public System.Data.DataSet GiveCustomernoToPatientsWith0()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GiveCustomernoToPatientsWith0();
        }

        /// <summary>
        /// Returns the facade's gender data set.
        /// </summary>
        public System.Data.DataSet GetMainActorGender()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMainActorGender();
        }

        /// <summary>
        /// includeAddressProtection is forwarded unchanged.
        /// </summary>
        public System.Data.DataSet GetMainActorRecords(bool includeAddressProtection)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMainActorRecords(includeAddressProtection);
        }

        /// <summary>
        /// The request object is forwarded whole; this layer reads none of its fields.
        /// </summary>
        public System.Data.DataSet GetMainActorDuplicates(MainActorDuplicatesRequest request)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMainActorDuplicates(request);
        }

        /// <summary>
        /// Same whole-object forwarding, with a MainActorByIdsRequest.
        /// </summary>
        public System.Data.DataSet GetMainActorByIds(MainActorByIdsRequest request)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMainActorByIds(request);
        }

        /// <summary>
        /// Same whole-object forwarding, with a MainActorSearchRequest.
        /// </summary>
        public System.Data.DataSet GetMainActorsBySearchText(MainActorSearchRequest request)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMainActorsBySearchText(request);
        }

        /// <summary>
        /// Reuses the MainActorByIdsRequest type that GetMainActorByIds takes.
        /// </summary>
        public System.Data.DataSet GetActorIdsWithHelfoWarning(MainActorByIdsRequest request)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetActorIdsWithHelfoWarning(request);
        }

        /// <summary>
        /// Also takes a MainActorByIdsRequest, so one request can feed several of these queries.
        /// </summary>
        public System.Data.DataSet GetMergePatientSummary(MainActorByIdsRequest request)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMergePatientSummary(request);
        }

        /// <summary>
        /// Returns the facade's string for the actor id.
        /// </summary>
        public string GetMainActorDisplayedPersonalNo(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMainActorDisplayedPersonalNo(actorID);
        }

        /// <summary>
        /// Routed to the facade's getCTaktByID, whose name begins with a lower-case letter.
        /// </summary>
        public System.Data.DataSet getCTaktByID(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.getCTaktByID(actorID);
        }

        /// <summary>
        /// Save counterpart of getCTaktByID.
        /// </summary>
        public System.Data.DataSet SaveCTakt(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveCTakt(dsToSave);
        }

        /// <summary>
        /// Takes a data set and returns only the facade's bool.
        /// </summary>
        public bool UpdateGrade(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateGrade(dsToSave);
        }

        /// <summary>
        /// Returns a DataSet rather than a bool; employeeID travels with the number.
        /// </summary>
        public System.Data.DataSet CheckUniqueOptionalEmployeeNo(string employeeNo, int employeeID) 
        {
            Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckUniqueOptionalEmployeeNo(employeeNo, employeeID);
        }

        /// <summary>
        /// Argument order is employee license id, then the new business license id, then the old
        /// one, and the facade receives them in that same order.
        /// </summary>
        public void UpdateEmployeesBusinessesByELID(int employeeLicenseID, int newBusinessLicenseID, int oldBusinessLicenseID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdateEmployeesBusinessesByELID(employeeLicenseID, newBusinessLicenseID, oldBusinessLicenseID);
        }

        /// <summary>
        /// Six values are forwarded in order: id, title, first name, last name, class string and
        /// worker group id.
        /// </summary>
        public bool SetUniEmployeeName(int EmployeeID, string title, string firstName, string lastName, string classString, int workerGroupID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SetUniEmployeeName(EmployeeID, title, firstName, lastName, classString, workerGroupID);
        }

        /// <summary>
        /// initials are passed along with the active flag.
        /// </summary>
        public bool SetEmployeeActiveStatus(int EmployeeID, bool active, string initials)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SetEmployeeActiveStatus(EmployeeID, active, initials);
        }

        /// <summary>
        /// Forwards the ortho flag for the employee and returns the facade's bool.
        /// </summary>
        public bool SetEmployeeOrthoStatus(int employeeId, bool ortho)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SetEmployeeOrthoStatus(employeeId, ortho);
        }

        /// <summary>
        /// The quitted string is passed as well, as in GetMainDataControlFiller.
        /// </summary>
        public System.Data.DataSet GetEmployeeToActivate(int employeeID, int officeID, string quitted)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeeToActivate(employeeID, officeID, quitted);
        }

        /// <summary>
        /// Returns the facade's int.
        /// </summary>
        public int GetLargestEmployeeNo()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetLargestEmployeeNo();
        }

        /// <summary>
        /// Read counterpart of SaveCustomerNoRange.
        /// </summary>
        public System.Data.DataSet GetCustomerNoRange()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCustomerNoRange();
        }

        /// <summary>
        /// The resource ids are passed as a single string, not a list, so its format is up to the
        /// caller.
        /// </summary>
        public System.Data.DataSet GetEmployeeByResourceIDArray(string resourceIDArray)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeeByResourceIDArray(resourceIDArray);
        }

        /// <summary>
        /// Read counterpart of UpdateEmployeesBusinessesByELID.
        /// </summary>
        public System.Data.DataSet GetEmployeesBusinessesByELID(int employeeLicenseID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeesBusinessesByELID(employeeLicenseID);
        }

        /// <summary>
        /// Takes one DataRow and returns nothing, so errors show up only as exceptions.
        /// </summary>
        public void SaveCustomerNoRange(System.Data.DataRow dr)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SaveCustomerNoRange(dr);
        }

        /// <summary>
        /// passwordtype is a byte forwarded with the business id.
        /// </summary>
        public System.Data.DataSet SelectBusinessPWByID(int businessID, byte passwordtype)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SelectBusinessPWByID(businessID, passwordtype);
        }

        /// <summary>
        /// Employee counterpart of SelectBusinessPWByID, with no type argument.
        /// </summary>
        public System.Data.DataSet SelectEmployeePWByID(int employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SelectEmployeePWByID(employeeID);
        }

        /// <summary>
        /// The EmployeeDataSelection value decides what the facade loads, with no id.
        /// </summary>
        public System.Data.DataSet GetEmployeeDynamic(OPUS.Data.Main.EmployeeDataSelection cds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeeDynamic(cds);
        }

        /// <summary>
        /// Same selection, narrowed to one employee id.
        /// </summary>
        public System.Data.DataSet GetEmployeeDynamicByID(OPUS.Data.Main.EmployeeDataSelection cds, int employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeeDynamicByID(cds, employeeID);
        }

        /// <summary>
        /// Returns the facade's data set for the employee id.
        /// </summary>
        public System.Data.DataSet GetScheduledBusinesses(int employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetScheduledBusinesses(employeeID);
        }

        /// <summary>
        /// Saves the employee set and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveEmployeeDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveEmployeeDynamic(dsToSave);
        }

        /// <summary>
        /// Employee counterpart of CheckBusinessExists: one list in, one int out.
        /// </summary>
        public int CheckEmployeeExists(List<int> employeeLicenseID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CheckEmployeeExists(employeeLicenseID);
        }

        /// <summary>
        /// Routed to the facade's UpdatePWToSourceById, whose name ends in a lower-case d. Both
        /// passwords are forwarded as given, and the int result comes back unchanged.
        /// </summary>
        public int UpdatePWToSourceByID(int actorId, int intOpusPWType, string oldPwd, string newPwd)
        {

            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdatePWToSourceById(actorId, intOpusPWType, oldPwd, newPwd);
        }
        /// <summary>
        /// Routed to the facade's checkActorPassword, whose name begins with a lower-case letter.
        /// </summary>
        public bool CheckActorPassword(int actorID, string pwd)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.checkActorPassword(actorID, pwd);
        }

        /// <summary>
        /// Virtual, so a subclass can change how a setting group is read.
        /// </summary>
        public virtual System.Data.DataSet GetSettingDynamicBySettingGroup(int settingGroup)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSettingDynamicBySettingGroup(settingGroup);
        }

        /// <summary>
        /// forceReload defaults to false and is forwarded as given.
        /// </summary>
        public System.Data.DataSet GetSettingList(bool forceReload = false)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSettingList(forceReload);
        }

        /// <summary>
        /// Single-owner form. The result is an untyped object, so callers cast it to the type they
        /// expect.
        /// </summary>
        public object GetRegSetting(int ownerId, int settingId, OPUS.Main.SettingType settingType)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRegSetting(ownerId, settingId, settingType);
        }

        /// <summary>
        /// Two-owner form of GetRegSetting; it also returns an untyped object.
        /// </summary>
        public object GetRegSetting(int ownerId1, int ownerId2, int settingId, OPUS.Main.SettingType settingType)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRegSetting(ownerId1, ownerId2, settingId, settingType);
        }

        /// <summary>
        /// Takes enterprise, business and employee ids together with the setting id, in that order.
        /// </summary>
        public object GetRegSettingGroupEconomic(int enterprise_ID, int business_ID, int employee_ID, int settingId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRegSettingGroupEconomic(enterprise_ID, business_ID, employee_ID, settingId);
        }

        /// <summary>
        /// Takes office, room and computer ids together with the setting id, in that order.
        /// </summary>
        public object GetRegSettingGroupLocation(int office_ID, int room_ID, int computer_ID, int settingId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRegSettingGroupLocation(office_ID, room_ID, computer_ID, settingId);
        }
        /// <summary>
        /// Returns a whole settings group as a DataSet rather than a single object.
        /// </summary>
        public System.Data.DataSet GetRegSettingGroup(int ownerId, int settingGroupId, OPUS.Main.SettingType settingType)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRegSettingGroup(ownerId, settingGroupId, settingType);
        }

        /// <summary>
        /// Single-owner delete; it has no return value.
        /// </summary>
        public void DeleteRegSetting(int ownerId, int settingId, OPUS.Main.SettingType settingType)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeleteRegSetting(ownerId, settingId, settingType);
        }

        /// <summary>
        /// Two-owner delete, matching the two-owner GetRegSetting.
        /// </summary>
        public void DeleteRegSetting(int ownerId1, int ownerId2, int settingId, OPUS.Main.SettingType settingType)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeleteRegSetting(ownerId1, ownerId2, settingId, settingType);
        }

        /// <summary>
        /// settingValue is always a string here, so callers convert other types before they call.
        /// </summary>
        public void UpdateRegSetting(int ownerId, int settingId, OPUS.Main.SettingType settingType, string settingValue)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdateRegSetting(ownerId, settingId, settingType, settingValue);
        }

        /// <summary>
        /// Two-owner form of UpdateRegSetting, also taking a string value.
        /// </summary>
        public void UpdateRegSetting(int ownerId1, int ownerId2, int settingId, OPUS.Main.SettingType settingType, string settingValue)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdateRegSetting(ownerId1, ownerId2, settingId, settingType, settingValue);
        }

        /// <summary>
        /// GetEnterpriseById and GetEnterpriseByID differ only in the case of one letter and call
        /// different facade members of matching names, so callers must pick by exact spelling.
        /// </summary>
        public System.Data.DataSet GetEnterpriseById(int orgId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEnterpriseById(orgId);
        }

        /// <summary>
        /// Routed to the facade's GetEnterpriseByID; see GetEnterpriseById above.
        /// </summary>
        public System.Data.DataSet GetEnterpriseByID(int orgId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEnterpriseByID(orgId);
        }

        /// <summary>
        /// Saves the enterprise set and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveEnterpriseDynamic(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveEnterpriseDynamic(dataSet);
        }

        /// <summary>
        /// Takes no filter.
        /// </summary>
        public System.Data.DataSet GetAllEnterprises()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetAllEnterprises();
        }

        /// <summary>
        /// Reads one team by id.
        /// </summary>
        public System.Data.DataSet GetTeamById(int teamId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTeamById(teamId);
        }

        /// <summary>
        /// Same PermissionByOwnerDS shape as the employee and business permission lists.
        /// </summary>
        public OPUS.Data.Main.PermissionByOwnerDS GetUserPermissionList(int userId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetUserPermissionList(userId);
        }

        /// <summary>
        /// Writes the typed ApplicationDS back and has no return value.
        /// </summary>
        public void SaveApplication(OPUS.Data.Main.ApplicationDS dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SaveApplication(dataSet);
        }

        /// <summary>
        /// Returns the facade's price groups.
        /// </summary>
        public System.Data.DataSet GetPriceGroups()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceGroups();
        }

        /// <summary>
        /// The list of types goes to the facade in one call.
        /// </summary>
        public System.Data.DataSet GetPriceByType(List<int> typeList)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceByType(typeList);
        }

        /// <summary>
        /// Returns the full price list view, with no filter.
        /// </summary>
        public System.Data.DataSet GetPriceListView()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceListView();
        }

        /// <summary>
        /// Filters the view by price list GUID.
        /// </summary>
        public System.Data.DataSet GetPriceListViewByPriceListId(Guid priceListGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceListViewByPriceListId(priceListGUID);
        }

        /// <summary>
        /// Filters the view by price GUID.
        /// </summary>
        public System.Data.DataSet GetPriceListViewByPriceGUID(Guid priceGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceListViewByPriceGUID(priceGUID);
        }

        /// <summary>
        /// Takes a price GUID and a treatment code together.
        /// </summary>
        public System.Data.DataSet GetlnkPriceTreatmentCode(Guid priceGuid, int treatmentCode)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetlnkPriceTreatmentCode(priceGuid, treatmentCode);
        }

        /// <summary>
        /// Returns the facade's price list tables.
        /// </summary>
        public System.Data.DataSet GetPriceListTables()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceListTables();
        }

        /// <summary>
        /// Returns the facade's Guid for the type.
        /// </summary>
        public Guid GetDefaultPriceListGUID(int type)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetDefaultPriceListGUID(type);
        }

        /// <summary>
        /// Returns the facade's Guid for the type.
        /// </summary>
        public Guid GetLatestPriceListByDate(int type)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetLatestPriceListByDate(type);
        }

        /// <summary>
        /// The selection and the actor list are forwarded without the active ids that
        /// GetSelectedListOfPriceLists adds.
        /// </summary>
        public System.Data.DataSet GetPriceLists(OPUS.Data.Main.PriceListSelection priceListSelection, List<int> actors)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPriceLists(priceListSelection, actors);
        }

        /// <summary>
        /// Adds the active employee, business and enterprise ids from the OpusGlobal singleton to
        /// the caller's selection and actor list, so the result depends on who is active in this
        /// process.
        /// </summary>
        public System.Data.DataSet GetSelectedListOfPriceLists(OPUS.Data.Main.PriceListSelection priceListSelection, List<int> actors)
        {
            // Reads the process-wide OpusGlobal instance. ActiveEmployee and ActiveBusiness must
            // both be set, or reading ActorID throws NullReferenceException.
            OPUS.Global.OpusGlobal global = OPUS.Global.OpusGlobal.Instance();
            int activeEmployeeID = global.ActiveEmployee.ActorID;
            int activeBusinessID = global.ActiveBusiness.ActorID;
            // -1 is used when no enterprise is active. Example: with employee 5, business 2 and no
            // enterprise, the facade receives (selection, actors, 5, 2, -1).
            int activeEnterpriseID = -1;
            if (global.ActiveEnterprise != null)
                activeEnterpriseID = global.ActiveEnterprise.ActorID;

            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSelectedListOfPriceLists(priceListSelection, actors, activeEmployeeID, activeBusinessID, activeEnterpriseID);
        }

        /// <summary>
        /// Insurance counterpart of GetPriceLists, with no active ids added.
        /// </summary>
        public System.Data.DataSet GetInsuranceLists(OPUS.Data.Main.InsuranceListSelection insuranceListSelection, List<int> actors)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetInsuranceLists(insuranceListSelection, actors);
        }

        /// <summary>
        /// Saves prices and returns the facade's result set.
        /// </summary>
        public System.Data.DataSet SavePricesDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SavePricesDynamic(dsToSave);
        }

        /// <summary>
        /// Has no return value, unlike SavePricesDynamic.
        /// </summary>
        public void SavePriceViewDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SavePriceViewDynamic(dsToSave);
        }

        /// <summary>
        /// Saves price groups and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SavePriceGroupDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SavePriceGroupDynamic(dsToSave);
        }

        /// <summary>
        /// Deletes one price by GUID and returns nothing.
        /// </summary>
        public void DeletePriceByGUID(Guid priceGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeletePriceByGUID(priceGUID);
        }

        /// <summary>
        /// Takes no arguments; the facade decides which prices count as empty.
        /// </summary>
        public void DeleteEmptyPrices()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeleteEmptyPrices();
        }

        /// <summary>
        /// percentIncrease and rounding are doubles forwarded unchanged, so the arithmetic happens
        /// in the facade; sourceListGUID names the list to start from.
        /// </summary>
        public System.Data.DataSet CreateNewPricelist(System.Data.DataSet dsToUpdate, Guid sourceListGUID, double percentIncrease, double rounding)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.CreateNewPricelist(dsToUpdate, sourceListGUID, percentIncrease, rounding);
        }

        /// <summary>
        /// Both list GUIDs arrive as strings rather than as Guid values.
        /// </summary>
        public System.Data.DataSet GetRecordTextTables(string priceListGUID, string insuranceListGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetRecordTextTables(priceListGUID, insuranceListGUID);
        }

        /// <summary>
        /// Returns the facade's int for the price GUID.
        /// </summary>
        public int GetTreatmentCountForPriceGUID(Guid priceGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentCountForPriceGUID(priceGUID);
        }

        /// <summary>
        /// The list GUID is passed as a string here, too.
        /// </summary>
        public System.Data.DataSet GetRecordTextView(string selectedPriceListGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRecordTextView(selectedPriceListGUID);
        }

        /// <summary>
        /// Takes no arguments and returns a data set.
        /// </summary>
        public DataSet GetEmptyTreatmentList()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmptyTreatmentList();
        }

        /// <summary>
        /// The nullable enterprise, business and employee ids are forwarded as they are, nulls
        /// included.
        /// </summary>
        public System.Data.DataSet GetTreatmentList(OPUS.Data.Main.TreatmentListSelection treatmentListSelection, OPUS.Data.Main.TreatmentListView treatmentListView, int? enterpriseID, int? businessID, int? employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentList(treatmentListSelection, treatmentListView, enterpriseID, businessID, employeeID);
        }

        /// <summary>
        /// The business list is passed beside a single actor id.
        /// </summary>
        public System.Data.DataSet GetTreatmentLists(OPUS.Data.Main.TreatmentListSelection treatmentListSelection, int actorID, List<int> BusinessList)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentLists(treatmentListSelection, actorID, BusinessList);
        }

        /// <summary>
        /// A null type id is passed on as null.
        /// </summary>
        public System.Data.DataSet GetTreatmentCode(int? treatmentCodeTypeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentCode(treatmentCodeTypeID);
        }

        /// <summary>
        /// Takes no arguments; the treatment codes returned are the ones the facade selects for
        /// macros.
        /// </summary>
        public DataSet GetTreatmentCodeForMacro()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentCodeForMacro();
        }

        /// <summary>
        /// The four nullable ids are forwarded as they are.
        /// </summary>
        public System.Data.DataSet GetTreatment(int? treatmentCodeID, int? enterpriseID, int? businessID, int? employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatment(treatmentCodeID, enterpriseID, businessID, employeeID);
        }

        /// <summary>
        /// Looks treatments up by price GUID.
        /// </summary>
        public System.Data.DataSet GetTreatmentByPriceGUID(Guid priceGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentByPriceGUID(priceGUID);
        }

        /// <summary>
        /// A null list GUID is passed on as null.
        /// </summary>
        public System.Data.DataSet GetLnkTreatmentList(Guid? treatmentListGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetLnkTreatmentList(treatmentListGUID);
        }

        /// <summary>
        /// A null treatment GUID is passed on as null.
        /// </summary>
        public System.Data.DataSet GetTreatmentListsWithLnkTreatment(Guid? treatmentGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentListsWithLnkTreatment(treatmentGUID);
        }

        /// <summary>
        /// The treatment GUIDs are passed as strings in a list, and one int comes back.
        /// </summary>
        public int Get_FK_Treatment_Relations(List<string> treatmentGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.Get_FK_Treatment_Relations(treatmentGUID);
        }

        /// <summary>
        /// Macro counterpart of Get_FK_Treatment_Relations, with the same string list.
        /// </summary>
        public int GetFKTreatmentRelationsMacro(List<string> treatmentGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetFKTreatmentRelationsMacro(treatmentGUID);
        }

        /// <summary>
        /// Saves treatment lists and returns the facade's result.
        /// </summary>
        public System.Data.DataSet UpdateTreatmentList(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateTreatmentList(dataSet);
        }

        /// <summary>
        /// Saves the link rows and returns the facade's result.
        /// </summary>
        public System.Data.DataSet UpdateLnkTreatmentList(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateLnkTreatmentList(dataSet);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetMaterials()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMaterials();
        }

        /// <summary>
        /// Looks materials up by the int code.
        /// </summary>
        public System.Data.DataSet GetMaterialLinerByOCode(int oCode)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMaterialLinerByOCode(oCode);
        }

        /// <summary>
        /// Saves record texts and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveRecordTextDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveRecordTextDynamic(dsToSave);
        }

        /// <summary>
        /// The ArrayList of material GUIDs and the untyped objMaterialData pass through without
        /// type checks; amount is a string and measurement an int.
        /// </summary>
        public void SaveMaterialItems(System.Collections.ArrayList materialGuids, int JournalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SaveMaterialItems(materialGuids, JournalID, LineNo, ColourCode, amount, measurement, objMaterialData);
        }

        /// <summary>
        /// Single-GUID variant of SaveMaterialItems with the same remaining parameters.
        /// </summary>
        public void SaveMaterialItemsWithoutConnectionToMaterialRegister(Guid guid, int journalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SaveMaterialItemsWithoutConnectionToMaterialRegister(guid, journalID, LineNo, ColourCode, amount, measurement, objMaterialData);
        }

        /// <summary>
        /// Saves materials and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveMaterialsDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveMaterialsDynamic(dsToSave);
        }

        /// <summary>
        /// The method name is spelled as in the facade member it calls.
        /// </summary>
        public System.Data.DataSet GetAllTreaments()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetAllTreaments();
        }

        /// <summary>
        /// The GUID list and the data set go to the facade together, and nothing is returned.
        /// </summary>
        public void ResetTreatmentMaterials(List<Guid> materialGuids, System.Data.DataSet ds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.ResetTreatmentMaterials(materialGuids, ds);
        }

        /// <summary>
        /// Removes the link for the given list GUID and returns nothing.
        /// </summary>
        public void DeleteLinkBetweenTreatmentListAndMacro(Guid treatmentListGuid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            mainFacade.DeleteLinkBetweenTreatmentListAndMacro(treatmentListGuid);
        }

        /// <summary>
        /// Removes the list's references in settings and returns nothing.
        /// </summary>
        public void DeleteTreatmentListInSettings(Guid treatmentListGuid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeleteTreatmentListInSettings(treatmentListGuid);
        }

        /// <summary>
        /// Returns a pair of ints from the facade for the list GUID.
        /// </summary>
        public Tuple<int,int> GetTreatmentListLinkCount(Guid treatmentListGuid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTreatmentListLinkCount(treatmentListGuid);
        }

        #region iCount / Kassadagbok


        /// <summary>
        /// Only the start date is passed, and there is no return value.
        /// </summary>
        public void DeletePayments(DateTime startDate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeletePayments(startDate);
        }


        /// <summary>
        /// Returns the facade's string for the start date.
        /// </summary>
        public string PrepareDataForIcount(DateTime startDate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.PrepareDataForIcount(startDate);
        }
        /// <summary>
        /// rid is forwarded with the start date, and a bool comes back.
        /// </summary>
        public bool PrepareDataForKassadagbok(DateTime startDate, int rid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.PrepareDataForKassadagbok(startDate, rid);
        }
        /// <summary>
        /// Same arguments as PrepareDataForKassadagbok, routed to the SIE variant.
        /// </summary>
        public bool PrepareDataForKassadagbokSIE(DateTime startDate, int rid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.PrepareDataForKassadagbokSIE(startDate, rid);
        }

        /// <summary>
        /// Virtual, and takes no arguments.
        /// </summary>
        public virtual DateTime GetStartDateForUpdatePayments()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetStartDateForUpdatePayments();
        }

        /// <summary>
        /// Virtual; takes the start date, for which GetStartDateForUpdatePayments supplies a value.
        /// </summary>
        public virtual DataSet GetPaymentsForUpdatePayments(DateTime startDate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetPaymentsForUpdatePayments(startDate);
        }

        /// <summary>
        /// Virtual; reads one export record by id.
        /// </summary>
        public virtual DataSet GetFileEcoExportByID(int fileEcoExportID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetFileEcoExportByID(fileEcoExportID);
        }

        /// <summary>
        /// warningMessage is passed by ref, so text the facade sets reaches the caller; the short
        /// return value comes back unchanged.
        /// </summary>
        public virtual short WriteSIETransactionFile(int company_ID, DateTime financialYearFrom, DateTime financialYearTo, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN, OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, ref string warningMessage)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.WriteSIETransactionFile(company_ID, financialYearFrom, financialYearTo, useCostCenter, useFile, sendopec, clinicID, userName, userSSN, externalServiceType, ref warningMessage);
        }

        /// <summary>
        /// Re-runs an earlier export by its id with the same flag and user arguments, minus the
        /// date range and the service type.
        /// </summary>
        public virtual int ReWriteSIETransactionFile(int exportedID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.ReWriteSIETransactionFile(exportedID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN);
        }

        /// <summary>
        /// Returns the facade's string; the XML text is passed as given.
        /// </summary>
        public virtual string SendOpecXml(int fileId, string responseMessage, string xmlFile, int clinicID, string userName, string userSSN)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SendOpecXml(fileId, responseMessage, xmlFile, clinicID, userName, userSSN);
        }

        /// <summary>
        /// Returns the facade's string; clinicID and businessId go with the file.
        /// </summary>
        public virtual string SendIntelliCountXml(int fileID, string _responseMessage, string xmlFile, int clinicID, int businessId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SendIntelliCountXml(fileID, _responseMessage, xmlFile, clinicID, businessId);
        }


        /// <summary>
        /// responseMessage is passed by ref, so the facade can hand back text as well as the bool.
        /// </summary>
        public bool ReSendBellaren(int fileID, int businessLicenceID, ref string responseMessage, string opusApplicationVersion)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.ReSendBellaren(fileID, businessLicenceID, ref responseMessage, opusApplicationVersion);
        }

        /// <summary>
        /// Virtual; has no return value.
        /// </summary>
        public virtual void DeleteAccountsForBusiness(int bussinessLicenseId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.DeleteAccountsForBusiness(bussinessLicenseId);
        }

        /// <summary>
        /// Virtual; terminalType and the date range are forwarded in order.
        /// </summary>
        public virtual DataSet GetReconciliation(int terminalType, DateTime dateFrom, DateTime dateTo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetReconciliation(terminalType, dateFrom, dateTo);
        }

        /// <summary>
        /// Returns the facade's int for the saved set.
        /// </summary>
        public int UpdateDimensionsForBusiness(DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.UpdateDimensionsForBusiness(dataSet);
        }

        #endregion

        /// <summary>
        /// Returns the facade's int.
        /// </summary>
        public int GetMaxTemplateNo()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetMaxTemplateNo();

        }

        /// <summary>
        /// The template type and the onlyActive flag are forwarded with the two owner ids.
        /// </summary>
        public System.Data.DataSet GetCommunicationTemplates(int businessID, int employeeID, OPUS.Main.CommunicationTemplateType templateType, bool onlyActive)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCommunicationTemplates(businessID, employeeID, templateType, onlyActive);
        }

        /// <summary>
        /// Takes a showInactive flag, the opposite wording of onlyActive in
        /// GetCommunicationTemplates.
        /// </summary>
        public virtual DataSet GetCommunicationTemplatesList(int businessID, int employeeID, bool showInactive)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCommunicationTemplatesList(businessID, employeeID, showInactive);
        }

        /// <summary>
        /// Reads one template by GUID.
        /// </summary>
        public virtual DataSet GetCommunicationTemplateByGUID(Guid CommunicationTemplateGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCommunicationTemplateByGUID(CommunicationTemplateGUID);
        }

        /// <summary>
        /// Saves templates and returns the facade's result.
        /// </summary>
        public virtual DataSet SaveCommunicationTemplateToSource(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SaveCommunicationTemplateToSource(updatedDataSet);
        }

        /// <summary>
        /// Deletes one template by GUID and returns nothing.
        /// </summary>
        public void DeleteCommunicationTemplate(Guid CommunicationTemplateGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.DeleteCommunicationTemplate(CommunicationTemplateGUID);
        }

        /// <summary>
        /// Reads one communication item by GUID.
        /// </summary>
        public virtual DataSet GetDentalRecordCommunicationItemByGUID(Guid DentalRecordCommunicationItemGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetDentalRecordCommunicationItemByGUID(DentalRecordCommunicationItemGUID);
        }

        /// <summary>
        /// bookingID is a long here.
        /// </summary>
        public virtual DataSet GetBookingDataForCommunicationItem(long bookingID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetBookingDataForCommunicationItem(bookingID);
        }

        /// <summary>
        /// Absent-booking counterpart of GetBookingDataForCommunicationItem.
        /// </summary>
        public DataSet GetAbsentBookingDataForCommunicationItem(long bookingID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetAbsentBookingDataForCommunicationItem(bookingID);
        }

        /// <summary>
        /// Saves communication items and returns the facade's result.
        /// </summary>
        public virtual DataSet SaveDentalRecordCommunicationItemToSource(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SaveDentalRecordCommunicationItemToSource(updatedDataSet);
        }

        /// <summary>
        /// Deletes one communication item by GUID.
        /// </summary>
        public void DeleteDentalRecordCommunicationItem(Guid DentalRecordCommunicationItemGUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.DeleteDentalRecordCommunicationItem(DentalRecordCommunicationItemGUID);
        }


        /// <summary>
        /// Null ids are forwarded unchanged, while the four DateTime bounds are not nullable, so
        /// callers always supply both the created range and the sent range.
        /// </summary>
        public System.Data.DataSet GetEmailListSent(int? businessID, int? employeeID, int? patientID, int? type, int? status, DateTime createdFrom, DateTime createdTo, DateTime sentFrom, DateTime sentTo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetEmailListSent(businessID, employeeID, patientID, type, status, createdFrom, createdTo, sentFrom, sentTo);
        }

        /// <summary>
        /// Virtual; removes one email entry and returns nothing.
        /// </summary>
        public virtual void DeleteEmailHistory(int emailId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.DeleteEmailHistory(emailId);
        }

        /// <summary>
        /// bookingWasRescheduled defaults to false when omitted.
        /// </summary>
        public virtual void UpdateEmailAfterDeleteOfBooking(long deletedBookingId, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdateEmailAfterDeleteOfBooking(deletedBookingId, permanentDeleteOfBooking, bookingWasRescheduled);
        }

        /// <summary>
        /// Uses OPUS.DataAccess.Main.Facade in place of the server facade, so this call goes to the
        /// data-access facade with the same LoginInfo.
        /// </summary>
        public List<string> GetFileNameOfEmailAttachments(int emailId)
        {
            OPUS.DataAccess.Main.Facade mainFacade = new OPUS.DataAccess.Main.Facade();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetFileNameOfEmailAttachments(emailId);
        }

        /// <summary>
        /// Also goes through OPUS.DataAccess.Main.Facade, like GetFileNameOfEmailAttachments.
        /// </summary>
        public string GetEmailMessageText(int emailId)
        {
            OPUS.DataAccess.Main.Facade mainFacade = new OPUS.DataAccess.Main.Facade();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetEmailMessageText(emailId);
            
        }

        #region SMS

        /// <summary>
        /// Virtual; the same facade member is reached from SaveSMSSettingsDynamic.
        /// </summary>
        public virtual DataSet UpdateSMSSettings(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            
            return mainFacade.UpdateSMSSettings(updatedDataSet);
        }      

        /// <summary>
        /// The byte array and the reply id are passed as given, and an int comes back.
        /// </summary>
        public int AddChryptoReply(byte[] chrypto, int smsReplyID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            
            return mainFacade.AddChryptoReply(chrypto, smsReplyID);
        }

        /// <summary>
        /// SMS counterpart of AddChryptoReply.
        /// </summary>
        public int AddChryptoToSMS(byte[] chrypto, int smsID) 
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.AddChryptoToSMS(chrypto, smsID);
        }

        /// <summary>
        /// Both booking ids are longs, and the facade's int is returned.
        /// </summary>
        public int UpdateSentSMSLinkWithNewBooking(long oldBookingID, long newBookingID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.UpdateSentSMSLinkWithNewBooking(oldBookingID, newBookingID);
        }

        /// <summary>
        /// Takes an SMS id and a new booking id, both longs.
        /// </summary>
        public int RepointScheduledSmsBooking(long smsID, long newBookingID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.RepointScheduledSmsBooking(smsID, newBookingID);
        }

        /// <summary>
        /// doNotDeleteSentOrAnsweredSMS is forwarded with the booking id.
        /// </summary>
        public void DeleteSMSByBookingIDToSource(long bookingID, bool doNotDeleteSentOrAnsweredSMS)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.DeleteSMSByBookingIDToSource(bookingID, doNotDeleteSentOrAnsweredSMS);
        }

        /// <summary>
        /// bookingWasRescheduled defaults to false, as in UpdateEmailAfterDeleteOfBooking.
        /// </summary>
        public void UpdateSMSAfterDeleteOfBooking(long bookingID, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.UpdateSMSAfterDeleteOfBooking(bookingID, permanentDeleteOfBooking, bookingWasRescheduled);
        }

        /// <summary>
        /// Virtual; takes only the booking id.
        /// </summary>
        public virtual void UpdateSMSOriginalBookingTimestamp(long bookingID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.UpdateSMSOriginalBookingTimestamp(bookingID);
        }

        /// <summary>
        /// patientActorID defaults to -1 when omitted, and the facade then receives -1.
        /// </summary>
        public int DeleteAllFeaturedReminderSMSNotSent(int businessID, int patientActorID = -1)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.DeleteAllFeaturedReminderSMSNotSent(businessID, patientActorID);
        }

        /// <summary>
        /// Deletes one SMS by its int id.
        /// </summary>
        public void DeleteSMSBySMSID(int smsID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.DeleteSMSBySMSID(smsID);
        }

        /// <summary>
        /// Write counterpart of GetAllSMSWithNewCheckSum.
        /// </summary>
        public void SaveAllSMSWithNewCheckSum(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.SaveAllSMSWithNewCheckSum(updatedDataSet);
        }

        /// <summary>
        /// Takes no arguments, so the age limit is decided by the facade.
        /// </summary>
        public void DeleteSMSOlderThan()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.DeleteSMSOlderThan();
        }

        /// <summary>
        /// Deletes the SMS rows in the set and returns the facade's result.
        /// </summary>
        public virtual DataSet DeleteSMSToSource(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade  = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            
            return mainFacade.DeleteSMSToSource(updatedDataSet);
        }

        /// <summary>
        /// Saves sent SMS rows and returns the facade's result.
        /// </summary>
        public virtual DataSet UpdateSMSSentToSource(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.UpdateSMSSentToSource(updatedDataSet);
        }

        /// <summary>
        /// Saves reply rows and returns the facade's result.
        /// </summary>
        public virtual DataSet UpdateSMSReplyToSource(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.UpdateSMSReplyToSource(updatedDataSet);
        }

        /// <summary>
        /// Saves SMS texts and returns the facade's result.
        /// </summary>
        public virtual DataSet UpdateSMSTextToSource(DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.UpdateSMSTextToSource(updatedDataSet);
        }

        /// <summary>
        /// getNewCheckSum is forwarded with the set.
        /// </summary>
        public virtual DataSet UpdateSMSToSource(DataSet updatedDataSet, bool getNewCheckSum)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.UpdateSMSToSource(updatedDataSet, getNewCheckSum);
        }

        /// <summary>
        /// Returns the facade's string for the type and business.
        /// </summary>
        public string GetDefaultSMSText(OPUS.Main.SMS_Type smsType, int business_ID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetDefaultSMSText(smsType, business_ID);
        }

        /// <summary>
        /// Main here resolves to OPUS.Main, the same namespace used by the next method's parameter
        /// type.
        /// </summary>
        public Main.SMS_HandleSMSReminder GetHandleSMSReminder(int business_ID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetHandleSMSReminder(business_ID);
        }


        /// <summary>
        /// Takes the reminder handling value, a business id and a date.
        /// </summary>
        public virtual DataSet GetMovedBookingsWithoutSMSForCreationOfSMS(OPUS.Main.SMS_HandleSMSReminder handleSMSReminder, int business_ID, DateTime date)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetMovedBookingsWithoutSMSForCreationOfSMS(handleSMSReminder, business_ID, date);
        }

        /// <summary>
        /// Returns an int, while GetSavedCheckSum returns a byte array; the two values have
        /// different types.
        /// </summary>
        public int GetNewCheckSum(int smsID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetNewCheckSum(smsID);
        }

        /// <summary>
        /// Reply counterpart of GetNewCheckSum.
        /// </summary>
        public int GetNewCheckSumReply(int smsReplyID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetNewCheckSumReply(smsReplyID);
        }

        /// <summary>
        /// Returns the stored checksum bytes for the SMS id.
        /// </summary>
        public byte[] GetSavedCheckSum(int smsID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSavedCheckSum(smsID);
        }

        /// <summary>
        /// Reply counterpart of GetSavedCheckSum.
        /// </summary>
        public byte[] GetSavedCheckSumReply(int smsReplyID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSavedCheckSumReply(smsReplyID);
        }

        /// <summary>
        /// Virtual; reads one SMS by its id.
        /// </summary>
        public virtual DataSet GetSMSBySMSID(int smsID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSBySMSID(smsID);
        }

        /// <summary>
        /// Filters by booking id and SMS type together.
        /// </summary>
        public virtual DataSet GetSMSByBookingID(long bookingID, OPUS.Main.SMS_Type smstype)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSByBookingID(bookingID, smstype);
        }

        /// <summary>
        /// Virtual; reads the SMS settings for the business.
        /// </summary>
        public virtual DataSet GetSMSSettingsByBusinessID(int businessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSSettingsByBusinessID(businessID);
        }

        /// <summary>
        /// Same business id, returning settings together with the service data.
        /// </summary>
        public virtual DataSet GetSMSSettingsAndSMSServiceByBusinessID(int businessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSSettingsAndSMSServiceByBusinessID(businessID);
        }

        /// <summary>
        /// The type is passed as an int.
        /// </summary>
        public virtual DataSet GetSMSSetupByBusinessIDANDType(int businessID, int type)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSSetupByBusinessIDANDType(businessID, type);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public virtual DataSet GetAllSMSWithNewCheckSum()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetAllSMSWithNewCheckSum();
        }

        /// <summary>
        /// smsTypes defaults to null, and a null list is passed on as null.
        /// </summary>
        public virtual DataSet GetSMSSetupBookingByBusinessID(int businessID, List<int> smsTypes = null)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSSetupBookingByBusinessID(businessID, smsTypes);
        }

        /// <summary>
        /// Returns the status as an int.
        /// </summary>
        public int GetSMSStatus(int smsID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSStatus(smsID);
        }

        /// <summary>
        /// Virtual; reads the SMS texts for the business.
        /// </summary>
        public virtual DataSet GetSMSTextList(int businessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSTextList(businessID);
        }

        /// <summary>
        /// Returns a DataSet rather than a bool, so callers read the state from its rows.
        /// </summary>
        public virtual DataSet IsServiceStateOK(int businessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.IsServiceStateOK(businessID);
        }

        /// <summary>
        /// Calls the facade's UpdateSMSSettings, the same member UpdateSMSSettings above calls, so
        /// both entry points lead to the same save.
        /// </summary>
        public System.Data.DataSet SaveSMSSettingsDynamic(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.UpdateSMSSettings(dataSet);
        }
        #endregion

        /// <summary>
        /// Null ids are forwarded unchanged, and all eight date bounds are required.
        /// </summary>
        public System.Data.DataSet GetSMSListSent(int? businessID, int? employeeID, int? patientID, int? type, int? status, DateTime createdFrom, DateTime createdTo, DateTime scheduledFrom, DateTime scheduledTo, DateTime sentFrom, DateTime sentTo, DateTime repliedFrom, DateTime repliedTo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSListSent(businessID, employeeID, patientID, type, status, createdFrom, createdTo, scheduledFrom, scheduledTo, sentFrom, sentTo, repliedFrom, repliedTo);
        }

        /// <summary>
        /// patientID comes before employeeID here, the reverse of GetSMSListSent, so callers must
        /// follow this order; readByUser and status are nullable.
        /// </summary>
        public System.Data.DataSet GetSMSListReceived(int? businessID, int? patientID, int? employeeID, bool? readByUser, short? status, DateTime repliedFrom, DateTime repliedTo, DateTime registeredFrom, DateTime registeredTo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSListReceived(businessID, patientID, employeeID, readByUser, status, repliedFrom, repliedTo, registeredFrom, registeredTo);
        }

        /// <summary>
        /// Takes the mobile prefix as a string.
        /// </summary>
        public System.Data.DataSet GetSMSListReceivedByMobile(string mobilePrefix)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSListReceivedByMobile(mobilePrefix);
        }

        /// <summary>
        /// Overload that looks up a single reply by its int id.
        /// </summary>
        public System.Data.DataSet GetSMSListReceived(int smsReplyId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSListReceived(smsReplyId);
        }

        /// <summary>
        /// The external id is a long.
        /// </summary>
        public System.Data.DataSet GetSMSListReceivedByExternalID(long externalId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSMSListReceivedByExternalID(externalId);
        }

        #region Announcement

        /// <summary>
        /// Virtual; the SSN is passed as a string.
        /// </summary>
        public virtual DataSet CheckCustomerAnnouncement(string ssn)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.CheckCustomerAnnouncement(ssn);
        }

        /// <summary>
        /// Virtual; same SSN argument as CheckCustomerAnnouncement.
        /// </summary>
        public virtual DataSet GetCustomerAnnouncement(string ssn)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCustomerAnnouncement(ssn);
        }

        /// <summary>
        /// Five fields are forwarded in order: birth date, first name, last name, address and
        /// postal code.
        /// </summary>
        public virtual DataSet GetCustomerPossibleMatch(DateTime birthDate, string firstName, string lastName, string address1, string postalCode)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCustomerPossibleMatch(birthDate, firstName, lastName, address1, postalCode);
        }

        /// <summary>
        /// Delegates to the ranged overload with treated fixed to false and DateTime.Now as both
        /// dateFrom and dateTo; the two reads of the clock can differ by a few ticks.
        /// </summary>
        public virtual DataSet GetAnnouncements(bool treated, int filter)
        {
            return GetAnnouncements(false, filter, DateTime.Now, DateTime.Now);
        }

        /// <summary>
        /// Full form with an explicit date range; the facade receives all four values.
        /// </summary>
        public virtual DataSet GetAnnouncements(bool treated, int filter, DateTime dateFrom, DateTime dateTo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetAnnouncements(treated, filter, dateFrom, dateTo);
        }

        /// <summary>
        /// The SQL text is forwarded verbatim, and the facade's single untyped result comes back as
        /// object.
        /// </summary>
        public virtual object GetSingelData(string sqlstring)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetSingelData(sqlstring);
        }

        /// <summary>
        /// Returns the facade's bool for the id and note.
        /// </summary>
        public virtual bool SaveAnnouncementNote(int ID, string Note)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SaveAnnouncementNote(ID, Note);
        }

        /// <summary>
        /// Virtual; takes no arguments.
        /// </summary>
        public virtual DataSet GetPRIVILIXService()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetPRIVILIXService();
        }

        /// <summary>
        /// Nine settings are forwarded in order; minAge and maxAge are shorts, passed next to the
        /// allAges flag.
        /// </summary>
        public virtual void UpdatePRIVILIXService(bool onOff, int scheduledDays, DateTime scheduledTime, bool enableFullSync, bool importNewPatients, bool autoDeleteGuardians, bool allAges, short minAge, short maxAge)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.UpdatePRIVILIXService(onOff, scheduledDays, scheduledTime, enableFullSync, importNewPatients, autoDeleteGuardians, allAges, minAge, maxAge);
        }

        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        public virtual void TriggerPRIVILIXFullSync()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.TriggerPRIVILIXFullSync();
        }

        /// <summary>
        /// The AnnouncementResult value goes with the employee and user ids.
        /// </summary>
        public virtual bool UpdateAnnouncement(int AnnID, OPUS.Data.Main.AnnouncementResult value, int EmpID, int UserID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.UpdateAnnouncement(AnnID, value, EmpID, UserID);
        }
        /// <summary>
        /// Takes a typed dsPatient and returns nothing.
        /// </summary>
        public virtual void UpdateGuardian(OPUS.Data.Main.dsPatient ds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.UpdateGuardian(ds);
        }

        /// <summary>
        /// Reads history by announcement id.
        /// </summary>
        public virtual DataSet GetCustomerHistory(int AnnouncementID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCustomerHistory(AnnouncementID);
        }

        /// <summary>
        /// Reads history by actor id.
        /// </summary>
        public virtual DataSet GetCustomerHistoryByActorID(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCustomerHistoryByActorID(actorID);
        }

        /// <summary>
        /// Returns the facade's bool for the announcement id.
        /// </summary>
        public virtual bool RemoveCustomerHistory(int AnnouncementID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.RemoveCustomerHistory(AnnouncementID);
        }

        /// <summary>
        /// userID is nullable here, while the modified-data variant below takes a plain int.
        /// </summary>
        public virtual int SaveCustomerHistoryOriginalData(int actorID, int? userID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SaveCustomerHistoryOriginalData(actorID, userID);
        }

        /// <summary>
        /// Takes a non-nullable userID, unlike SaveCustomerHistoryOriginalData.
        /// </summary>
        public virtual int SaveCustomerHistoryModifiedData(int actorID, int userID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SaveCustomerHistoryModifiedData(actorID, userID);
        }

        /// <summary>
        /// Passes the announcement id and the personal number.
        /// </summary>
        public virtual bool ExistNewerAnnouncement(int AnnID, string PersonalNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.ExistNewerAnnouncement(AnnID, PersonalNo);
        }

        /// <summary>
        /// Reads announcement settings for the business.
        /// </summary>
        public virtual DataSet GetAnnouncementSettings(int BusinessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetAnnouncementSettings(BusinessID);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public virtual DataSet GetPRIVILIXMunicipalitycodes()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetPRIVILIXMunicipalitycodes();
        }

        /// <summary>
        /// Takes company and employee ids in that order.
        /// </summary>
        public virtual DataSet GetCompanyEmployees(int companyId, int employeeId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetCompanyEmployees(companyId, employeeId);
        }

        /// <summary>
        /// isNorway is forwarded with the set.
        /// </summary>
        public virtual DataSet SaveAnnouncementSettings(DataSet dataSet, bool isNorway)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.SaveAnnouncementSettings(dataSet, isNorway);
        }

        /// <summary>
        /// The personal number is passed as a string.
        /// </summary>
        public virtual DataSet GetPatientByPersonalNr(string PersonalNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetPatientByPersonalNr(PersonalNo);
        }

        /// <summary>
        /// Takes the birth date and the personal number together.
        /// </summary>
        public virtual DataSet GetPatientBySSN(DateTime birthDate, string personalNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetPatientBySSN(birthDate, personalNo);
        }

        /// <summary>
        /// Returns a list of strings for the given age.
        /// </summary>
        public virtual List<string> GetActiveChildrenFromDB(int childAge)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetActiveChildrenFromDB(childAge);
        }

        /// <summary>
        /// Forwards the start and end dates.
        /// </summary>
        public virtual DataSet GetPatientsFromDB(DateTime start, DateTime end)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetPatientsFromDB(start, end);
        }

        /// <summary>
        /// Takes a typed dsPatient and returns nothing.
        /// </summary>
        public virtual void InsertPatient(OPUS.Data.Main.dsPatient ds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.InsertPatient(ds);
        }

        /// <summary>
        /// userId is forwarded with the typed set.
        /// </summary>
        public virtual void InsertAnnouncement(OPUS.Data.Main.dsAnnouncement ds, int userId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.InsertAnnouncement(ds, userId);
        }

        /// <summary>
        /// The auto flag and the id are forwarded in that order.
        /// </summary>
        public virtual OPUS.Data.Main.dsAnnouncement GetAnnouncement(bool auto, int ID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            return mainFacade.GetAnnouncement(auto, ID);
        }

        /// <summary>
        /// Passes the Windows Forms ProgressBar to the facade and adds the active employee's
        /// ActorID and the active user's UserID from OpusGlobal. Both must be set, or reading the
        /// properties throws NullReferenceException.
        /// </summary>
        public virtual void UpdateAutoAnnouncements(OPUS.Data.Main.dsAnnouncement ds, ProgressBar progressBar1, OPUS.Main.AnnouncementRequest req)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;

            mainFacade.UpdateAutoAnnouncements(ds, progressBar1, req, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID);
        }
        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public virtual DataSet GetPatientWith0()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetPatientWith0();
        }
        #endregion

        /// <summary>
        /// Overload keyed by postal code as an int; the next overload takes a city name.
        /// </summary>
        public System.Data.DataSet GetAddressPostalInfo(int postalCode)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetAddressPostalInfo(postalCode);
        }

        /// <summary>
        /// City-name overload of GetAddressPostalInfo.
        /// </summary>
        public System.Data.DataSet GetAddressPostalInfo(string city)
        {
            Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAddressPostalInfo(city);
        }

        /// <summary>
        /// The municipality code is a string.
        /// </summary>
        public System.Data.DataSet GetMunicipalityInfo(string municipalityCode)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMunicipalityInfo(municipalityCode);
        }


        /// <summary>
        /// Looks the customer up by customer number.
        /// </summary>
        public System.Data.DataSet GetCustomerByCustomerNo(int customerNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCustomerByCustomerNo(customerNo);
        }



        /// <summary>
        /// Routed to the facade's GetCustomerDynamicByID, not a facade member with the same name.
        /// </summary>
        public System.Data.DataSet GetCustomerByID(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCustomerDynamicByID(actorID);
        }

            
        /// <summary>
        /// Looks customers up through an employee id.
        /// </summary>
        public System.Data.DataSet GetCustomerByEmployeeID(int employeeID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCustomerByEmployeeID(employeeID);
        }

        /// <summary>
        /// The ids arrive as one string, as the name suggests, and are passed on unchanged.
        /// </summary>
        public System.Data.DataSet GetCustomerByArraySQLID(string actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCustomerByArraySQLID(actorID);
        }

        /// <summary>
        /// Returns the notes text for the actor.
        /// </summary>
        public string GetRememberNotes(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetRememberNotes(actorID);
        }

        /// <summary>
        /// Returns the facade's bool for the actor.
        /// </summary>
        public bool GetPopupRememberNotes(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPopupRememberNotes(actorID);
        }

        /// <summary>
        /// Takes the condition and order objects together with the actor type.
        /// </summary>
        public System.Data.DataSet GetCustomerSearchResult(OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrder, OPUS.Data.Main.ActorType actorType)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCustomerSearchResult(arrCond, arrOrder, actorType);
        }

        /// <summary>
        /// The company name is passed as given.
        /// </summary>
        public System.Data.DataSet GetCompanyCustomers(string companyName)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetCompanyCustomers(companyName);
        }

        /// <summary>
        /// Saves customers and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveCustomerDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.SaveCustomerDynamic(dsToSave);
        }

        /// <summary>
        /// Returns the code string for the office number.
        /// </summary>
        public string getSocialInsuranceOfficeCode(int officeNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.getSocialInsuranceOfficeCode(officeNo);
        }

        /// <summary>
        /// Returns the name string for the same office number.
        /// </summary>
        public string getSocialInsuranceOfficeName(int officeNo)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.getSocialInsuranceOfficeName(officeNo);
        }

        /// <summary>
        /// onlyWhereCustNoIsNull is forwarded with the actor type and ids, and the new number comes
        /// back as an int.
        /// </summary>
        public int CreateNewCustomerNo(OPUS.Data.Main.ActorType actorType, int actorID, int employee_ID, bool onlyWhereCustNoIsNull)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.CreateNewCustomerNo(actorType, actorID, employee_ID, onlyWhereCustNoIsNull);
        }

        /// <summary>
        /// Reads one guardian by actor id.
        /// </summary>
        public System.Data.DataSet GetGuardianByID(int actorID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetGuardianByID(actorID);
        }

        /// <summary>
        /// Saves guardians and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveGuardianDynamic(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.SaveGuardianDynamic(dsToSave);
        }

        /// <summary>
        /// Reads by patient id.
        /// </summary>
        public System.Data.DataSet SelectAdultGuardianshipsByPatientID(int patientID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.SelectAdultGuardianshipsByPatientID(patientID);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetPayTerminals()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetPayTerminals();
        }

        /// <summary>
        /// Saves terminals and returns the facade's result.
        /// </summary>
        public System.Data.DataSet UpdatePayTerminal(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.UpdatePayTerminal(dataSet);
        }

        /// <summary>
        /// Reads one terminal by its physical id.
        /// </summary>
        public System.Data.DataSet GetPayTerminalById(int PTPhysicalID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetPayTerminalById(PTPhysicalID);
        }

        /// <summary>
        /// Saves through a different facade member than UpdatePayTerminal.
        /// </summary>
        public System.Data.DataSet SaveDynamicPayTerminal(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.SaveDynamicPayTerminal(dsToSave);
        }

        /// <summary>
        /// Takes business and computer ids.
        /// </summary>
        public System.Data.DataSet GetAvailablePayTerminalLogical(int BusinessID, int ComputerID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAvailablePayTerminalLogical(BusinessID, ComputerID);
        }

        /// <summary>
        /// Same id pair as GetAvailablePayTerminalLogical.
        /// </summary>
        public System.Data.DataSet GetPayTerminalLink(int BusinessID, int ComputerID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetPayTerminalLink(BusinessID, ComputerID);
        }

        /// <summary>
        /// Saves links and returns the facade's result.
        /// </summary>
        public System.Data.DataSet UpdatePayTerminalLink(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.UpdatePayTerminalLink(dataSet);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetPayTerminalLinksAll()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetPayTerminalLinksAll();
        }

        /// <summary>
        /// Returns the facade's bool with no arguments.
        /// </summary>
        public bool NatRegDataExists()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.NatRegDataExists();
        }

        /// <summary>
        /// Takes condition and order objects, with no actor type.
        /// </summary>
        public System.Data.DataSet GetNatRegSearchResult(OPUS.Data.Main.Conditions arrCond, OPUS.Data.Main.OrderByCol arrOrder)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetNatRegSearchResult(arrCond, arrOrder);
        }

        /// <summary>
        /// The SSN is passed as a string.
        /// </summary>
        public System.Data.DataSet GetNatRegPersonBySSN(string ssn)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetNatRegPersonBySSN(ssn);
        }

        /// <summary>
        /// Same SSN argument as GetNatRegPersonBySSN, but a different result set.
        /// </summary>
        public System.Data.DataSet GetNatRegFamilyBySSN(string ssn)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetNatRegFamilyBySSN(ssn);
        }


        /// <summary>
        /// Overload with an int id; the next overload takes a string of ids.
        /// </summary>
        public System.Data.DataSet GetMunicipalityByID(int municipalityID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMunicipalityByID(municipalityID);
        }

        /// <summary>
        /// String overload; the text is passed on unchanged.
        /// </summary>
        public System.Data.DataSet GetMunicipalityByID(string municipalityIDs)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetMunicipalityByID(municipalityIDs);
        }

        /// <summary>
        /// The school id is a string here.
        /// </summary>
        public System.Data.DataSet GetSchoolByID(string schoolID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSchoolByID(schoolID);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public DataSet GetSchoolsWithMunicipality()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSchoolsWithMunicipality();
        }

        /// <summary>
        /// Returns the facade's bool for the patient.
        /// </summary>
        public bool GetNoThanksToTreatmentFlag(int patientID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetNoThanksToTreatmentFlag(patientID);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetSTBPatientGroups()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSTBPatientGroups();
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetXRaySettingsCopyFromList()
        {
            Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetXRaySettingsCopyFromList();
        }

        #region External Services

        /// <summary>
        /// Virtual; returns every external service the facade lists, with no filter.
        /// </summary>
        public virtual DataSet GetExternalServices()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetExternalServices();
        }
        /// <summary>
        /// Filters by validity and owner id.
        /// </summary>
        public virtual DataSet GetExternalServices(OPUS.Main.ExternalServiceValidFor IsValidFor, int OwnerId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetExternalServices(IsValidFor, OwnerId);
        }

        /// <summary>
        /// Adds a service GUID to the validity and owner filter.
        /// </summary>
        public virtual DataSet GetExternalServices(Guid ExternalServiceGUID, OPUS.Main.ExternalServiceValidFor IsValidFor, int OwnerId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetExternalServices(ExternalServiceGUID, IsValidFor, OwnerId);
        }

        /// <summary>
        /// Returns the facade's bool with no arguments.
        /// </summary>
        public bool HasExternalServiceForskrivningsmodulFilledIn()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.HasExternalServiceForskrivningsmodulFilledIn();
        }

        /// <summary>
        /// Takes a business id, unlike the previous check.
        /// </summary>
        public bool HasExternalServicePrivilixFilledIn(int businessId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.HasExternalServicePrivilixFilledIn(businessId);
        }

        /// <summary>
        /// Returns nothing; takes the employee actor id.
        /// </summary>
        public virtual void AddExternalServicesEmployeeSettings(int employeeActorId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            mainFacade.AddExternalServicesEmployeeSettings(employeeActorId);
        }

        /// <summary>
        /// Saves the set and returns the facade's result.
        /// </summary>
        public virtual DataSet UpdateExternalServicesToSource(DataSet DataSetToUpdate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.UpdateExternalServicesToSource(DataSetToUpdate);
        }

        /// <summary>
        /// Single-string overload returning OpusResponse, unlike the six-argument SendOpecXml that
        /// returns a string.
        /// </summary>
        public OPUS.DataAccess.Main.OpusResponse SendOpecXml(string xmlFileToSend)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.SendOpecXml(xmlFileToSend);
        }

        /// <summary>
        /// Returns the facade's string.
        /// </summary>
        public string GetExternalServiceURLFinland()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetExternalServiceURLFinland();
        }

        /// <summary>
        /// Returns the facade's bool.
        /// </summary>
        public bool GetExternalServiceEArchiveFinlandIsActive()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetExternalServiceEArchiveFinlandIsActive();
        }

        /// <summary>
        /// All three strings are passed by ref, so values set by the facade reach the caller along
        /// with the bool.
        /// </summary>
        public bool GetExternalServiceKRR(ref string krrUrl, ref string authorizationUrl, ref string externalId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;

            return mainFacade.GetExternalServiceKRR(ref krrUrl, ref authorizationUrl, ref externalId);
        }

        #endregion

        #region Pivot Reports

        /// <summary>
        /// Reads the pivot reports for the business.
        /// </summary>
        public System.Data.DataSet GetPivotReports(int businessID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPivotReports(businessID);
        }

        /// <summary>
        /// Takes the report GUID and the report source GUID.
        /// </summary>
        public System.Data.DataSet GetPivotReportByGUID(Guid reportGUID, Guid pivotGridReportSource_GUID)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPivotReportByGUID(reportGUID, pivotGridReportSource_GUID);
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetPivotReportTypes()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPivotReportTypes();
        }

        /// <summary>
        /// The T-SQL text and the data source name are forwarded as given.
        /// </summary>
        public System.Data.DataSet GetPivotReportData(string commandTSQL, string dataSourceName)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPivotReportData(commandTSQL, dataSourceName);
        }
        /// <summary>
        /// Adds an XDocument of parameters, forwarded unchanged.
        /// </summary>
        public System.Data.DataSet GetPivotReportData(string commandTSQL, string dataSourceName, System.Xml.Linq.XDocument xmlParams)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetPivotReportData(commandTSQL, dataSourceName, xmlParams);
        }
        /// <summary>
        /// Saves pivot reports and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SavePivotReports(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SavePivotReports(dsToSave);
        }

        #endregion

        #region Audit Records
        /// <summary>
        /// Both GetAuditRecord overloads call the facade's GetAuditRecords; this one takes a single
        /// AuditEvent.
        /// </summary>
        public DataSet GetAuditRecord(Main.AuditEvent auditEvent, int companyId)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAuditRecords(auditEvent, companyId);
        }

        /// <summary>
        /// This overload takes a list of event ints instead.
        /// </summary>
        public DataSet GetAuditRecord(List<int> auditEvents, int companyId)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAuditRecords(auditEvents, companyId);
        }

        /// <summary>
        /// Reads by company id.
        /// </summary>
        public DataSet GetAuditUserAuditRecords(int companyId)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAuditUserAuditRecords(companyId);
        }

        /// <summary>
        /// Reads by company id.
        /// </summary>
        public DataSet GetAuthorizationRecords(int companyId)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAuthorizationRecords(companyId);
        }

        /// <summary>
        /// Adds a date range before the company id.
        /// </summary>
        public DataSet GetAuthorizationRecordsByTimeSpan(DateTime dateFrom, DateTime dateTo, int companyId)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAuthorizationRecordsByTimeSpan(dateFrom, dateTo, companyId);
        }

        /// <summary>
        /// Same date range and company id order as GetAuthorizationRecordsByTimeSpan.
        /// </summary>
        public DataSet GetAuditUserAuditRecordsByTimeSpan(DateTime dateFrom, DateTime dateTo, int companyId)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = LoginInfo;
            return mainFacade.GetAuditUserAuditRecordsByTimeSpan(dateFrom, dateTo, companyId);
        }

        /// <summary>
        /// Forwards thirteen values plus the data set in declared order. Ints and strings
        /// alternate, so order must match exactly.
        /// </summary>
        public DataSet UpdateAuthorizationRecordToSource(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId, string AssignedByUserName, string groupName, Guid userGroupGuid, string EndedByUserName, int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active, DataSet dataSet)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateAuthorizationRecordToSource(AssignedToUserId, AssignedToUserName, AssignedByUserId, AssignedByUserName, groupName, userGroupGuid, EndedByUserName, EndedbyUserId, DateAssigned, DateEnded, EventId, BusinessId, Active, dataSet);
        }

        /// <summary>
        /// Same thirteen values without a data set; returns an int.
        /// </summary>
        public int UpdateAuthorizationRecord(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId, string AssignedByUserName, string groupName, Guid userGroupGuid, string EndedByUserName, int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.UpdateAuthorizationRecord(AssignedToUserId, AssignedToUserName, AssignedByUserId, AssignedByUserName, groupName, userGroupGuid, EndedByUserName, EndedbyUserId, DateAssigned, DateEnded, EventId, BusinessId, Active);
        }

        /// <summary>
        /// Same parameter list as UpdateAuthorizationRecord, routed to the insert member.
        /// </summary>
        public int InsertAuthorizationRecord(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId, string AssignedByUserName, string groupName, Guid userGroupGuid, string EndedByUserName, int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active)
        {
            Server.Facade.Main mainFacade = new Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.InsertAuthorizationRecord(AssignedToUserId, AssignedToUserName, AssignedByUserId, AssignedByUserName, groupName, userGroupGuid, EndedByUserName, EndedbyUserId, DateAssigned, DateEnded, EventId, BusinessId, Active);
        }
        #endregion

        #region Employee resource
        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetEmployeeResource() 
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetEmployeeResource();
        }
        #endregion

        #region ChangeSuscriptions

        /// <summary>
        /// Takes the from-employee, from-business and from-date values, and returns an int.
        /// </summary>
        public int GetSuscriptionsCount(int fromEmployeeId, int fromBusinessId, DateTime fromDate)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetSuscriptionsCount(fromEmployeeId, fromBusinessId, fromDate);
        }

        /// <summary>
        /// Adds toEmployeeId to the same three values used by GetSuscriptionsCount and returns
        /// nothing.
        /// </summary>
        public void UpdateSubscriptionEmployee(int fromEmployeeId, int fromBusinessId, DateTime fromDate, int toEmployeeId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.UpdateSubscriptionEmployee(fromEmployeeId, fromBusinessId, fromDate, toEmployeeId);
        }

        #endregion

        #region Tandvardforsakringen

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetTbaBusinessTypes()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTbaBusinessTypes();
        }

        /// <summary>
        /// Takes no arguments.
        /// </summary>
        public System.Data.DataSet GetTbaServices()
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTbaServices();
        }

        /// <summary>
        /// Reads by actor id.
        /// </summary>
        public System.Data.DataSet GetTbaCustomerServices(int actorId)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetTbaCustomerServices(actorId);
        }

        /// <summary>
        /// Saves and returns the facade's result.
        /// </summary>
        public System.Data.DataSet SaveTbaCustomer(System.Data.DataSet dataSet)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SaveTbaCustomer(dataSet);
        }

        #endregion

        #region TDSTVRReader

        /// <summary>
        /// Passes the checksum string and the file GUID, and returns an int.
        /// </summary>
        public int GetNumberOfFileImports(string checksum, Guid fileGuid)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.GetNumberOfFileImports(checksum, fileGuid);
        }

        /// <summary>
        /// importStatus is an int forwarded with the file name, checksum and GUID.
        /// </summary>
        public void SaveImportFileInfo(string filename, string checksum, Guid fileGuid, int importStatus)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            mainFacade.SaveImportFileInfo(filename, checksum, fileGuid, importStatus);
        }
        #endregion

        #endregion

        /// <summary>
        /// Takes a category and a delete option and returns the facade's bool.
        /// </summary>
        public bool SpecialFunctionDelete(OPUS.Main.eSpecialFunctionCategory category, OPUS.Main.eSpecialFunctionDeleteOption deleteOption)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionDelete(category, deleteOption);
        }

        /// <summary>
        /// Takes a category and a build; the overloads below add an option or a data set.
        /// </summary>
        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, OPUS.Main.OpusBuild opusBuild)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, opusBuild);
        }

        /// <summary>
        /// Adds an update option to the category and build.
        /// </summary>
        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, OPUS.Main.OpusBuild opusBuild, OPUS.Main.eSpecialFunctionUpdateOption updateOption)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, opusBuild, updateOption);
        }

        /// <summary>
        /// Takes a data set in place of a build, together with an update option.
        /// </summary>
        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, DataSet ds, OPUS.Main.eSpecialFunctionUpdateOption updateOption)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, ds, updateOption);
        }

        /// <summary>
        /// Data-set form without an update option.
        /// </summary>
        public bool SpecialFunctionUpdate(OPUS.Main.eSpecialFunctionCategory category, DataSet ds)
        {
            OPUS.Server.Facade.Main mainFacade = new OPUS.Server.Facade.Main();
            mainFacade.LoginInfo = this.LoginInfo;
            return mainFacade.SpecialFunctionUpdate(category, ds);
        }
    }
}
