/*
 * Reads economy-export data from the database and passes SIE export, re-export and resend requests
 * to MainFunctions with the matching external service settings. Most query methods follow one
 * pattern. They set the inherited SelectString, an optional selectParamsArrList, a fresh
 * DataSetToUse, the table mappings, UpdRowSource and CmdType, then call GetData and read the
 * filled DataSetToUse. These fields live on the instance, so each GetData-based query overwrites
 * the state of the previous one. A result must be taken before the next query runs on the same
 * fetcher. External service settings come from ExternalServiceFetcher and
 * ExternalServiceImplemenatation.GetDetailsForExternalService, keyed either by a business's actor
 * ID or, for -1, by the global clinic-level configuration.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Fetcher for economy exports. It inherits the query state fields and GetData from
    /// OPUSFetcher, and passes its LoginInfo on to the other fetchers and modifiers it creates.
    /// </summary>
    public class EconomicFetcher : OPUSFetcher
    {
        public EconomicFetcher() : base()
        {
        }

        /// <summary>
        /// Gets the first date to include in the update payments export. 
        /// Returns the earliest FinancialYearFrom from the AccountingSystem table for the active businesses.
        /// If no such value is found in the database, then the current date is returned.
        /// </summary>
        public virtual DateTime GetStartDateForUpdatePayments()
        {
            // MIN over the joined rows always yields exactly one row, even when nothing matches;
            // in that case StartDate is NULL.
            SelectString = @"
SELECT MIN(A.FinancialYearFrom) AS StartDate
FROM AccountingSystem A
INNER JOIN BusinessActor BA ON A.Accounting_ID = BA.BusinessLicenseID
INNER JOIN MainActor MA ON BA.ActorID = MA.ActorID
WHERE MA.Active = 1
";
            // A new DataSet and an empty mapping list make GetData fill its default table, which
            // is then read by index below.
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            this.UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            GetData();

            // Validate the value in the DataSet
            if (DataSetToUse.Tables.Count == 1 && DataSetToUse.Tables[0].Rows.Count == 1)
            {
                object value = DataSetToUse.Tables[0].Rows[0]["StartDate"];
                if (value is DateTime)
                {
                    return (DateTime)value;
                }
            }

            // Failed to fetch the StartDate. Return the current date.
            return DateTime.Today;
        }

        /// <summary>
        /// Gets a subset of payments from the Journal, used in the generation of an update payments export.
        /// </summary>
        /// <param name="startDate">Only payments dated after this date are included in the result.</param>
        public virtual DataSet GetPaymentsForUpdatePayments(DateTime startDate)
        {
            // The parameter list is replaced here, so parameters left by an earlier query on this
            // instance are not sent with this one.
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@StartDate", startDate)
            };

            // Rows qualify when Fakturert is nonzero and CodeY is below 2, with NULL counted as 0.
            // They must also have no RefTBID, or be code 2100 with an ID equal to the RefID of the
            // Cat row matched on RefTBID, RID, BID and PID. Dato must be strictly after
            // @StartDate, so a payment dated exactly at the value from
            // GetStartDateForUpdatePayments is left out.
            SelectString = @"
SELECT j.ID, j.Kode, j.FaktID, j.Hon, j.CodeX, j.Dato
FROM Journal AS j
LEFT JOIN Cat AS c 
    ON j.RefTBID = c.ID 
    AND j.RID = c.RID
    AND j.BID = c.BID 
    AND j.PID = c.PID
WHERE j.Kode IN (2000, 2100, 2200, 2300, 2400, 2600, 22000)
    AND j.Fakturert <> 0
    AND ISNULL(CodeY, 0) < 2
    AND (j.RefTBID IS NULL OR (j.Kode = 2100 AND j.ID = c.RefID))
    AND j.Dato > @StartDate
ORDER BY j.Dato
";
            DataSetToUse = new DataSet();
            // The default result table is renamed Journal, so callers can read Tables["Journal"].
            tableMapArray = new ArrayList
            {
                new DataTableMapping("Table", "Journal")
            };

            // Execute the query
            this.UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Get data from a FileEcoExport record.
        /// </summary>
        /// <param name="fileEcoExportID">The id (FileEcoExport.FileEcoExportID) of the FileEcoExport to get.</param>
        public virtual System.Data.DataSet GetFileEcoExportByID(Int32 fileEcoExportID)
        {
            // The ID goes into the SQL text as its decimal string; for example, 42 gives WHERE
            // FileEcoExportID = 42.
            string queryString = "Select * FROM FileEcoExport WHERE FileEcoExportID = " + fileEcoExportID.ToString();
            SelectString = queryString;

            this.DataSetToUse = new System.Data.DataSet();
            this.tableMapArray = new System.Collections.ArrayList();
            // The mapping renames the default table to FileEcoExport, the name callers use to read
            // it.
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "FileEcoExport"));
            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;

            // Execute the query
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Write SIE transaction file.
        /// </summary>
        /// <param name="businessLicenceID">ID for the business to export from.</param>
        /// <param name="financialYearFrom">Financial year from.</param>
        /// <param name="financialYearTo">Financial year to.</param>
        /// <param name="useCostCenter">Specify whether to export dimension information or not.</param>
        /// <param name="userSSN">The SSN (Swedish personal number) for the logged in user.</param>
        /// <returns>The result of the export. Returns -1020 if the external service data cannot be fetched.</returns>
        public virtual Int16 WriteSIETransactionFile(Int32 businessLicenceID, DateTime financialYearFrom, DateTime financialYearTo, bool useCostCenter,
            bool useFile, bool sendOpec, Int32 clinicID, string userName, string userSSN, ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, ref string warningMessage)
        {
            // Resolves the endpoint for the chosen service type, then hands everything to
            // MainFunctions.WriteSIETransactionFile. OPEC and IntelliCount yield a URL, which is
            // null when the configuration's data-file status is off. Bellaren yields a DataSet.
            // Any other type leaves both externalServiceUrl and externalServiceData null.
            var ef = new MainFunctions();

            // Fetch the service URL
            string externalServiceUrl = null;
            DataSet externalServiceData = null;
            if (externalServiceType == ExternalServiceImplemenatation.ExternalServiceTypeID.OPEC)
            {
                externalServiceUrl = GetServiceUrlForOpecExternalService();
            }
            else if (externalServiceType == ExternalServiceImplemenatation.ExternalServiceTypeID.IntelliCount)
            {
                // The licence ID is passed on, and the lookup translates it to the business's
                // ActorID.
                externalServiceUrl = GetServiceUrlForIntelliCountExternalService(businessLicenceID);
            }
            else if (externalServiceType == ExternalServiceImplemenatation.ExternalServiceTypeID.BellarenEconomyWebService)
            {
                externalServiceData = GetExternalServiceDataForBellaren(businessLicenceID);
                if (externalServiceData == null)
                {
                    // -1020 is returned only for the Bellaren type, when
                    // GetExternalServiceDataForBellaren finds no positive licence ID, no business,
                    // or no configured service.
                    return -1020;
                }
            }

            // GetExternalServiceConfiguration is evaluated for every service type. It reads
            // Rows[0] of a Business lookup, so businessLicenceID needs a matching Business row or
            // the call throws.
            return ef.WriteSIETransactionFile(connString: LoginInfo.ConnectionString, businessLicenceID: businessLicenceID,
                financialYearFrom: financialYearFrom, financialYearTo: financialYearTo,
                useCostCenter: useCostCenter, useFile: useFile, sendOpec: sendOpec, clinicID: clinicID, userName: userName, userSSN: userSSN,
                serviceUrl: externalServiceUrl, externalServiceType: externalServiceType,
                config: GetExternalServiceConfiguration(externalServiceType, businessLicenceID),
                warningMessage: ref warningMessage, extServiceData: externalServiceData);
        }

        /// <summary>
        /// Regenerates the export-file and updates the database.
        /// Only returns an int32 telling if the operation was successfull, or if there was an exception and what it was.
        /// </summary>
        /// <param name="exportedID">FileEcoExport.FileEcoExportID</param>
        /// <param name="useCostCenter">Specify whether to export dimension information or not.</param>
        /// <param name="useFile">is a file export selected?</param>
        /// <param name="sendopec">is OPEC selected?</param>
        /// <param name="clinicID">The Clinic ID used in the file.</param>
        /// <param name="userName">Username of the logged on user.</param>
        /// <param name="userSSN">The SSN (Swedish personal number) for the logged in user.</param>
        public virtual int ReWriteSIETransactionFile(int exportedID, bool useCostCenter, bool useFile, bool sendopec,
            int clinicID, string userName, string userSSN)
        {
            var ef = new MainFunctions();
            // Delegates entirely to MainFunctions with this fetcher's connection string; no
            // external service settings are resolved here.
            return ef.ReWriteSIETransactionFile(LoginInfo.ConnectionString, exportedID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN);
        }

        /// <summary>
        /// Uses WS to send an xml file and returns the response message.
        /// </summary>
        public virtual string SendOpecXml(int fileId, string responseMessage, string xmlFile, int clinicID, string userName, string userSSN)
        {
            var ef = new MainFunctions();

            // Fetch the service URL
            var externalServiceUrl = GetServiceUrlForOpecExternalService();

            // The URL comes from the global OPEC configuration and is null when its data-file
            // status is off; MainFunctions receives it as it is.
            return ef.SendOpecXml(LoginInfo.ConnectionString, fileId, responseMessage, xmlFile, clinicID, userName, userSSN, externalServiceUrl);
        }

        /// <summary>
        /// Sends the XML through MainFunctions using the IntelliCount settings for businessId.
        /// businessId goes straight to GetExternalServiceConfiguration2 as the owner ID, without
        /// the licence-to-actor lookup that GetExternalServiceConfiguration performs. A value of 0
        /// or less selects the global clinic configuration.
        /// </summary>
        public virtual string SendIntelliCountXml(int fileID, string _responseMessage, string xmlFile, int clinicID, int businessId)
        {
            var ef = new MainFunctions();

            // Fetch the configuration for the external service

            var configuration = GetExternalServiceConfiguration2(ExternalServiceImplemenatation.ExternalServiceTypeID.IntelliCount, businessId);

            // ExternalSourceId is stored as text and parsed back here. It starts as -1 in
            // GetExternalServiceConfiguration2 and keeps that value unless the lookup sets it.
            // ServiceUrl may be null.
            return ef.SendIntelliCountXml(LoginInfo.ConnectionString, fileID, _responseMessage, xmlFile, clinicID,
                configuration["Username"], configuration["Password"], configuration["ServiceUrl"], int.Parse(configuration["ExternalSourceId"].ToString()));
        }

        /// <summary>
        /// Re-sends a stored export through Bellaren and records the outcome. The steps run in
        /// order: load the service data, read the stored RequestID and version, load the export
        /// items, send, then store the voucher and the response. It returns false with a message
        /// when the service data or RequestID is missing, or when MainFunctions reports an internal
        /// message. Otherwise it returns the sender's success flag.
        /// </summary>
        public bool ReSendBellaren(int fileID, int businessLicenceID, ref string responseMessage, string opusApplicationVersion)
        {
            // Fetch the external service data
            var externalServiceData = GetExternalServiceDataForBellaren(businessLicenceID);
            if (externalServiceData == null)
            {
                responseMessage = "Cannot fetch the external service data";
                return false;
            }

            // Fetch the stored request ID and OpusVersion for the export
            Guid requestID = Guid.Empty;
            string requestOpusVersion = "";
            // GetBellarenData reads Rows[0], so a fileID with no FileEcoExport row throws there
            // instead of reaching the check below.
            GetBellarenData(ref requestID, ref requestOpusVersion, fileID);
            // The stored RequestID is reused for the resend. An empty Guid stops the method before
            // anything is sent or written.
            if (requestID == Guid.Empty)
            {
                responseMessage = "The RequestID for the export has not been set, cannot re-send the data.\r\nThe RequestID is required when updating the data.\r\nPlease contact Opus support for more information.";
                return false;
            }
            // An export with no stored version uses the running application's version, and
            // UpdateResponseMessage later writes that value back.
            if (string.IsNullOrWhiteSpace(requestOpusVersion))
            {
                requestOpusVersion = opusApplicationVersion;
            }

            // Fetch the export entries
            var dt = GetEcoExportItems(fileID);

            // Build the request
            var em = new EconomicModifier();
            // The modifier shares this fetcher's LoginInfo, so its updates go through the same
            // login.
            em.LoginInfo = LoginInfo;

            // These ref buffers start empty; MainFunctions fills them with the request JSON, the
            // response JSON and any internal error text.
            string soapRequestJson = "";
            string soapResponseJson = "";
            string internalMessage = "";

            // Send the request
            var sendingSuccessfull = new MainFunctions().ReSendBellaren(fileID, businessLicenceID,
                externalServiceData, dt,
                requestID, requestOpusVersion,
                ref responseMessage, ref soapRequestJson, ref soapResponseJson, ref internalMessage);

            // Extract the voucher number from the response
            string encryptedVoucherNo = ""; // This is encrypted for storage in our database
            // Only a non-blank response is stored as a voucher number. The plain response goes to
            // UpdateVoucherNo, and its Base64 encryption is kept for UpdateResponseMessage.
            if (!string.IsNullOrWhiteSpace(soapResponseJson))
            {
                // Let's start with storing the voucher number
                em.UpdateVoucherNo(fileID, soapResponseJson, null);

                // Encrypt the voucher number
                var ch = new ChilkatHelper();
                encryptedVoucherNo = ch.EncryptToBase64(soapResponseJson);
            }

            // Update the record in the database
            em.UpdateResponseMessage(responseMessage, soapRequestJson, encryptedVoucherNo, requestID, requestOpusVersion);

            // Check if an exception was caught. If so an error-message was specified internally
            if (!string.IsNullOrWhiteSpace(internalMessage))
            {
                // The response record is written before this check, so a failed send is still
                // stored. internalMessage then replaces the message returned to the caller.
                responseMessage = internalMessage;
                return false;
            }
            return sendingSuccessfull;
        }

        /// <summary>
        /// Reads RequestID and OpusVersion of one FileEcoExport row into the ref arguments,
        /// converting database values through OpusConvertDBNull.
        /// </summary>
        private void GetBellarenData(ref Guid requestID, ref string opusVersion, int fileID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@FileEcoExportID", fileID));

            string queryString = @"SELECT TOP 1 RequestID, OpusVersion FROM FileEcoExport WHERE FileEcoExportID = @FileEcoExportID";

            SelectString = queryString;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "FileEcoExport"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            DataRow dr = this.DataSetToUse.Tables["FileEcoExport"].Rows[0]; // If the record does not exist this will return an exception
            requestID = OpusConvertDBNull.NullToGuid(dr["RequestID"]);
            opusVersion = OpusConvertDBNull.NullToString(dr["OpusVersion"]);
        }

        /// <summary>
        /// Returns the items of one export, ordered by EcoExportItemID. The table belongs to the
        /// DataSet created here, so the reference stays usable after a later query replaces
        /// DataSetToUse.
        /// </summary>
        private DataTable GetEcoExportItems(int exportedID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ExportedID", exportedID));

            string queryString = @"SELECT RegDate, InternalAccount, ExternalAccount, Amount FROM EcoExportItem WHERE Exported_ID = @ExportedID ORDER BY EcoExportItemID";

            SelectString = queryString;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "EcoExportItem"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["EcoExportItem"];
        }

        /// <summary>
        /// Returns reconciliation rows from dateFrom inclusive up to dateTo exclusive; a row dated
        /// exactly at dateTo is not returned.
        /// </summary>
        public virtual System.Data.DataSet GetReconciliation(int terminalType, DateTime dateFrom, DateTime dateTo)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@DateTo", dateTo)); // It is correct to use <
            string queryString = @"SELECT * FROM Reconciliation WHERE Date >= @DateFrom AND Date < @DateTo";

            // A nonzero terminalType adds both the condition and its parameter; for example, 3
            // appends AND TerminalType = @TerminalType with @TerminalType set to 3. With 0, every
            // terminal type stays in.
            if (terminalType != 0) // 0 = Accept all
            {
                queryString += @" AND TerminalType = @TerminalType";
                selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@TerminalType", terminalType));
            }

            SelectString = queryString;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Reconciliation"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Get the service URL for Opec.
        /// </summary>
        private string GetServiceUrlForOpecExternalService()
        {
            // These ref locals carry defaults into GetDetailsForExternalService, which may
            // overwrite them; only serviceUrl and dataFileStatus are used afterwards.
            string username = "";
            string password = "";
            bool dataFileStatus = false;
            string serviceUrl = "";
            System.Collections.Hashtable forOwner = new System.Collections.Hashtable();
            bool enabled = false;

            // ExternalServiceValidFor.Clinic with -1 selects the global configuration rather than
            // one business's.
            DataSet externalServiceData = new ExternalServiceFetcher() { LoginInfo = LoginInfo }.GetExternalServices(ExternalServiceValidFor.Clinic, -1);

            OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.OPEC, ExternalServiceValidFor.Clinic, -1,
                ref username, ref password, ref dataFileStatus, ref serviceUrl, ref forOwner, ref externalServiceData, ref enabled);

            // When the data-file status is off, the result is null whatever URL is configured.
            if (dataFileStatus == false)
            {
                serviceUrl = null;
            }

            return serviceUrl;
        }

        /// <summary>
        /// Get the details to use when sending using Bellaren.
        /// </summary>
        /// <param name="businessLicenceID"></param>
        private DataSet GetExternalServiceDataForBellaren(Int32 businessLicenceID)
        {
            // Each failed step returns null. WriteSIETransactionFile turns null into -1020, and
            // ReSendBellaren turns it into false with a message.
            if (businessLicenceID <= 0)
            {
                // No owner id specified...
                return null;
            }

            // Fetch the owner (i.e. the Business) which the economy is exported for
            List<Int32> btsType = new List<Int32> { };
            List<Int32> btsBusinessLicense = new List<int>() { businessLicenceID };
            // The business type list is left empty, and only this licence ID is passed as a
            // filter.
            var externalServiceOwner = new BusinessFetcher() { LoginInfo = LoginInfo }.GetBusinessByID(btsType, btsBusinessLicense);

            if (externalServiceOwner.Tables[0].Rows.Count == 0)
            {
                // The business doesn't exist...(?)
                return null;
            }

            // The direct cast requires ActorID to hold an Int32; a DBNull value would throw
            // InvalidCastException.
            var ownerActorID = (Int32)externalServiceOwner.Tables[0].Rows[0]["ActorID"];

            // Fetch the ExternalService for the owner
            var externalServiceData = new ExternalServiceFetcher() { LoginInfo = LoginInfo }.GetExternalServices(Guid.Parse("A23745A9-B614-41D0-BE98-EFA4F9B85BCB"), ExternalServiceValidFor.Business, ownerActorID);

            // The GUID restricts the lookup to one service type for the owner business, so an
            // empty table means that business has none of that type configured.
            if (externalServiceData.Tables[0].Rows.Count == 0)
            {
                // No ExternalService specified for the given owner
                return null;
            }

            return externalServiceData;
        }

        /// <summary>
        /// Get the service URL for IntelliCount.
        /// </summary>
        /// <param name="ownerId">Will fetch a configuration for a specified OwnerID (i.e. a specified Business from the database). Specify -1 to fetch the global as set by the TandvardsRegistret.</param>
        private string GetServiceUrlForIntelliCountExternalService(Int32 ownerId)
        {
            string username = "";
            string password = "";
            bool dataFileStatus = false;
            string serviceUrl = "";
            System.Collections.Hashtable forOwner = new System.Collections.Hashtable();
            bool enabled = false;

            // Fetch the configuration
            var externalServiceFetcher = new ExternalServiceFetcher();
            externalServiceFetcher.LoginInfo = LoginInfo;
            System.Data.DataSet externalServiceData = null;
            // A positive ownerId is a business licence ID and is first translated to its ActorID;
            // 0 or less uses the global clinic configuration.
            if (ownerId > 0)
            {
                string query = "SELECT ActorID FROM Business WHERE BusinessLicenseID = " + ownerId.ToString();
                SelectString = query;
                DataSetToUse = new System.Data.DataSet();
                this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
                this.tableMapArray = new System.Collections.ArrayList();
                this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Business"));
                this.CmdType = CommandType.Text;
                GetData();
                int actorId = -1;
                // If ActorID is NULL, its string is empty, so TryParse fails and sets actorId to
                // 0, not -1. If no Business row matches, Rows[0] throws.
                Int32.TryParse(DataSetToUse.Tables[0].Rows[0]["ActorID"].ToString(), out actorId);

                // Fetch the configuration for the discovered actorId
                externalServiceData = externalServiceFetcher.GetExternalServices(ExternalServiceValidFor.Business, actorId);
                OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.IntelliCount, ExternalServiceValidFor.Business, actorId,
                    ref username, ref password, ref dataFileStatus, ref serviceUrl, ref forOwner, ref externalServiceData, ref enabled);
            }
            else
            {
                // Fetch the global configuration
                externalServiceData = externalServiceFetcher.GetExternalServices(ExternalServiceValidFor.Clinic, -1);
                OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.IntelliCount, ExternalServiceValidFor.Clinic, -1,
                    ref username, ref password, ref dataFileStatus, ref serviceUrl, ref forOwner, ref externalServiceData, ref enabled);
            }

            // As for OPEC, a data-file status that is off makes the returned URL null.
            if (dataFileStatus == false)
            {
                serviceUrl = null;
            }

            return serviceUrl;
        }

        /// <summary>
        /// Translates a business licence ID into the ActorID from the Business table and returns
        /// the configuration for that actor. For example, a licence whose ActorID is NULL gives
        /// actorId 0, so GetExternalServiceConfiguration2 falls back to the global configuration. A
        /// licence with no Business row throws at Rows[0].
        /// </summary>
        private Dictionary<string, string> GetExternalServiceConfiguration(ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, Int32 ownerId)
        {
            string query = "SELECT ActorID FROM Business WHERE BusinessLicenseID  = " + ownerId.ToString();
            SelectString = query;
            DataSetToUse = new System.Data.DataSet();
            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.tableMapArray = new System.Collections.ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Business"));
            this.CmdType = CommandType.Text;
            GetData();
            int actorId = -1;
            Int32.TryParse(DataSetToUse.Tables[0].Rows[0]["ActorID"].ToString(), out actorId);

            return GetExternalServiceConfiguration2(externalServiceType, actorId);
        }

        /// <summary>
        /// Collects one service type's settings for an actor into a dictionary, or the global
        /// clinic settings when ownerId is 0 or less. All five keys (Username, Password,
        /// ServiceUrl, ExternalSourceId and ProxyAddress) are always added, so callers can index
        /// them without checks.
        /// </summary>
        private Dictionary<string, string> GetExternalServiceConfiguration2(ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, Int32 ownerId)
        {
            var result = new Dictionary<string, string>();

            // Fetch the configuration
            string username = "";
            string password = "";
            bool dataFileStatus = false;
            string serviceUrl = "";
            System.Collections.Hashtable forOwner = new System.Collections.Hashtable();
            bool enabled = false;
            // These defaults (-1 and empty strings) are what the dictionary reports when the
            // lookup leaves the values unchanged.
            int externalSourceId = -1;
            string proxyAddress = "";

            var externalServiceFetcher = new ExternalServiceFetcher();
            externalServiceFetcher.LoginInfo = LoginInfo;
            System.Data.DataSet externalServiceData = null;
            if (ownerId > 0)
            {
                // Fetch the configuration
                externalServiceData = externalServiceFetcher.GetExternalServices(ExternalServiceValidFor.Business, ownerId);
                OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(externalServiceType, ExternalServiceValidFor.Business, ownerId,
                    ref username, ref password, ref dataFileStatus, ref serviceUrl, ref forOwner, ref externalServiceData, ref enabled, ref externalSourceId, ref proxyAddress);
            }
            else
            {
                // Fetch the global configuration
                externalServiceData = externalServiceFetcher.GetExternalServices(ExternalServiceValidFor.Clinic, -1);
                OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(externalServiceType, ExternalServiceValidFor.Clinic, -1,
                    ref username, ref password, ref dataFileStatus, ref serviceUrl, ref forOwner, ref externalServiceData, ref enabled, ref externalSourceId, ref proxyAddress);
            }

            // Only ServiceUrl is cleared when the data-file status is off; the other keys keep
            // whatever the lookup returned.
            if (dataFileStatus == false)
            {
                serviceUrl = null;
            }

            result.Add("Username", username);
            result.Add("Password", password);
            result.Add("ServiceUrl", serviceUrl);
            result.Add("ExternalSourceId", externalSourceId.ToString());
            result.Add("ProxyAddress", proxyAddress);

            return result;
        }

        /// <summary>
        /// Builds the query for unexported Journal rows in a date range. It stores the query in
        /// SelectString along with a new DataSet named EconomicDataFromJournal, UpdRowSource None
        /// and no table mappings. This method does not call GetData itself; it returns that DataSet
        /// as created.
        /// </summary>
        internal System.Data.DataSet GetUnexportedRowsFromJournal(DateTime start, DateTime stop, bool useDato, OPUS.BusinessLogic.Enums.ActorSelection actorType)
        {
            string baseStringA;
            string baseStringB;

            // THis is to keep correct document codes for reserved paym. verification
            baseStringA = "SELECT Betaling.Type, Betaling.Bel as fBel,CustomerNo, BirthDate,LastName,FirstName, Journal.ID,Journal.Fakturert,Journal.RID, Journal.PID,Journal.Hon, Journal.MvaSats, CASE WHEN Journal.Kode = 32010 THEN 32000 ELSE Journal.Kode END AS Kode,Journal.CodeX,Journal.TechnicanAmount,Journal.CodeY,Journal.FKHon, Journal.EcoExport_ID ";
            // Both select lists are built from one base: B exposes Dato as jrDato, and A, extended
            // after B is copied, exposes Refdato as jrDato. If these two lines were swapped, B
            // would contain both jrDato columns.
            baseStringB = baseStringA + ", Journal.Dato as jrDato ";
            baseStringA = baseStringA + ", Journal.Refdato as jrDato ";


            string baseStringFrom = " FROM (Journal Left JOIN (MainActor inner Join CustomerActor ON MainActor.ActorID = CustomerActor.ActorID) ON  Journal.PID = CustomerActor.ActorID) LEFT JOIN Betaling ON Journal.FaktID = Betaling.ID ";
            // Only rows with status U, no linked export (EcoExport_ID 0), and a nonzero fee, a
            // nonzero technician amount or code 22000 are taken.
            string baseStringWhere = " WHERE Journal.Status='U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000 OR Journal.TechnicanAmount <> 0)  AND Journal.EcoExport_ID = 0 ";


            // The actor filter reads the active employee and business licence IDs from a fresh set
            // of global event args.
            OPUS.BusinessLogic.EventArg.OpusGlobalEventArgs args = OpusInformation.GetFreshOpusGlobalEventArgs();
            switch (actorType)
            {
                // Employee restricts to both the active employee (BID) and the active business
                // (RID). Business restricts to RID only. Every other selection adds no filter.
                case OPUS.BusinessLogic.Enums.ActorSelection.Employee:
                    baseStringWhere = baseStringWhere + " AND (Journal.BID = " + args.ActiveEmployeeLicenceID.ToString() +
                                          ") AND (Journal.RID = " + args.ActiveBusinessBLID.ToString() + ")";
                    break;
                case OPUS.BusinessLogic.Enums.ActorSelection.Business:
                    baseStringWhere = baseStringWhere + " AND (Journal.RID = " + args.ActiveBusinessBLID.ToString() + ")";
                    break;
                case OPUS.BusinessLogic.Enums.ActorSelection.None:
                    break;
                case OPUS.BusinessLogic.Enums.ActorSelection.All:
                    break;
                case OPUS.BusinessLogic.Enums.ActorSelection.Enterprise:
                    break;
                default:
                    break;
            }

            // whereB is copied after the actor filter is applied, so the second UNION part keeps
            // that filter as well.
            string whereB = baseStringWhere; // This will hold the discount lines we will use do we ue refdato
            // The range is half-open: from start inclusive up to, but not including, midnight
            // of the day after stop. {0} is replaced by the filtered column. Both dates are
            // embedded as MM-dd-yyyy literals.
            string dateString = " >= '" + start.ToString("MM-dd-yyyy") + "' AND {0} < '" + stop.AddDays(1).ToString("MM-dd-yyyy") + "'";
            // With useDato, a single query filters every code by Dato. Otherwise codes 2000, 2100,
            // 2200 and 2300 are filtered by Refdato in the UNION's second part, and all other
            // codes by Dato in the first part, so the two parts cover separate code sets.
            if (useDato)
            {
                // Example: a stop of day 15 at 14:30 gives an upper bound of day 16. AddDays(1)
                // keeps the time and the date-only format drops it, so all of day 15 is included.
                baseStringWhere = baseStringWhere + " AND Journal.Dato " + string.Format(dateString, "Journal.Dato");
            }
            else
            {
                // THis is to keep correct document codes for reserved paym. verification
                baseStringWhere = baseStringWhere + " AND Journal.Dato " + string.Format(dateString, "Journal.Dato") + " AND Not  Journal.KODE in (2000,2100,2200,2300) ";
                whereB = whereB + " AND Journal.Refdato " + string.Format(dateString, "Journal.Refdato") + " AND  Journal.KODE in (2000,2100,2200,2300) ";
            }

            string sqlString = baseStringA + baseStringFrom + baseStringWhere;
            // UNION also removes duplicate rows across the two parts, and the ORDER BY CustomerNo
            // appended afterwards sorts the combined result.
            if (!useDato)
                sqlString = sqlString + " UNION " + baseStringB + baseStringFrom + whereB;

            sqlString += " ORDER BY CustomerNo";

            DataSetToUse = new DataSet("EconomicDataFromJournal");
            SelectString = sqlString;
            UpdRowSource = UpdateRowSource.None;
            tableMapArray = new ArrayList();
            CmdType = CommandType.Text;

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the first ActorID from BusinessActor for the licence through a direct scalar
        /// query without a transaction. It does not use the GetData state fields, so this fetcher's
        /// query state is left as it was.
        /// </summary>
        public int GetActorIdForBusinessLicenseID(int businessLicenseID)
        {
            List<SqlParameter> paramslist = new List<SqlParameter>
            {
                new SqlParameter("@BusinessLicenseID", businessLicenseID)
            };

            return DatabaseFactory.ExecuteScalarNoTrans("SELECT TOP 1 ActorID FROM BusinessActor WHERE BusinessLicenseID = @BusinessLicenseID ", paramslist);
        }

        /// <summary>
        /// activeOnly adds AND Active = 1 before the ORDER BY. With false, inactive dimensions are
        /// returned too, still sorted by DimensionNo.
        /// </summary>
        public DataSet GetDimensionsForBusiness(int businessID, bool activeOnly = false)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BusinessID", businessID));

            string query = "";
            if (activeOnly)
            {
                query = " AND Active = 1 ";
            }

            string queryString = @"SELECT * FROM BusinessDimension WHERE BusinessID = @BusinessID " + query + "ORDER BY DimensionNo ";

            SelectString = queryString;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "BusinessDimension"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// businessID is compared with Account.Accounting_ID, and the rows are read from
        /// Tables["Account"].
        /// </summary>
        public DataSet GetAccountsForBusiness(int businessID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BusinessID", businessID));

            string queryString = @"SELECT AccountID, InternNo, ExternNo, Project, VatCode FROM Account WHERE Accounting_ID = @BusinessID";

            SelectString = queryString;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Account"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Resolves the business's ActorID in a subquery and returns its BellarenCostCenter as
        /// text; a NULL value becomes an empty string. An actor with no EconomySettingActor row
        /// leaves the table empty, and Rows[0] then throws.
        /// </summary>
        public string GetBellarenCostCenter(int businessLicenseID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BusinessLicenseID", businessLicenseID));

            string queryString = @"SELECT BellarenCostCenter FROM EconomySettingActor WHERE ActorID = (SELECT TOP 1 ActorID FROM Business WHERE BusinessLicenseID = @BusinessLicenseID); ";

            SelectString = queryString;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "EconomySettingActor"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["EconomySettingActor"].Rows[0]["BellarenCostCenter"].ToString();
        }
    }
}
