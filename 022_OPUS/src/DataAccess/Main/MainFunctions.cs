using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.IO;
using System.Windows.Forms;
using System.Data.SqlClient;
using OPUS.DataAccess.Main;
using log4net;
using System.Data;
using System.Xml;
using ExternalServiceTypeID = OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.General;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Writes the economy export files and sends them to the external services.
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class MainFunctions
    {
        #region Public methods

        /// <summary>
        /// Writes the economy export for the business licence, stores it in the database and
        /// sends it to the chosen external service.
        /// </summary>
        /// <returns>
        /// <list type="bullet">
        /// <item> 0 <description> Everything OK</description> </item>
        /// <item> -1 <description> The transfer to the external service failed</description> </item>
        /// <item> -1000 <description> No data found</description> </item>
        /// <item> -1001 <description> Something wrong with the path</description> </item>
        /// <item> -1002 <description> Could not create the file id</description> </item>
        /// <item> -1003 <description> Could not create XMLFile</description> </item>
        /// <item> -1005 <description> Could not read the export items</description> </item>
        /// <item> -1009 <description> No path was chosen</description> </item>
        /// <item> -1010 <description> Could not send the file to Opec</description> </item>
        /// </list>
        /// Any other value is the error code from the database update.
        /// </returns>
        public short WriteSIETransactionFile(
            string connString,
            int businessLicenceID,
            DateTime financialYearFrom,
            DateTime financialYearTo,
            bool useCostCenter,
            bool useFile,
            bool sendOpec,
            int clinicID,
            string userName,
            string userSSN,
            string serviceUrl,
            ExternalServiceTypeID externalServiceType,
            Dictionary<string, string> config,
            ref string warningMessage,
            DataSet extServiceData = null)
        {
            string filename = "";
            string connectionString = connString;
            string fullFilename = "";
            string responseMessage = "";
            string encryptedRequestXml;
            string encryptedResponseXml = "";
            Chilkat.Xml responseXml = null;

            if (useFile)
            {
                try
                {
                    filename = this.GetPath();

                    if (filename == "")
                    {
                        return -1009;
                    }
                }
                catch (Exception e)
                {
                    MessageBox.Show(e.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return -1001;
                }
            }

            // Both the folder choice and the data read happen before any connection or transaction
            // is opened. An early return here therefore leaves nothing in the database to roll
            // back.
            dsOpusEcoExport DS = new dsOpusEcoExport();
            int result = this.GetEcoExportItems(ref DS, connectionString, businessLicenceID, financialYearFrom, financialYearTo);
            if (result != 0)
            {
                return (short)result;
            }

            //Open transaction
            SqlConnection conn = new SqlConnection(connectionString);
            try
            {
            conn.Open();
            SqlTransaction transaction = conn.BeginTransaction();

            // The export row is inserted inside the transaction. A zero id means the insert gave
            // no row, so the transaction is rolled back and nothing is recorded.
            int fileID = GetFileID(DS, ref conn, ref transaction);
            if (fileID == 0)
            {
                transaction.Rollback();
                return -1002;
            }
            DateTime now = DateTime.Now;
            // The same timestamp and file id are used for the stored file name and for the full
            // path. This keeps the database record and any written file under one name.
            string baseFileName = GetFilename(now, fileID);
            string requestID = "";

            fullFilename = GetFullFilename(filename, now, fileID, useFile);

            if (externalServiceType == ExternalServiceTypeID.BellarenEconomyWebService)
            {
                // For the Bellaren service, the voucher XML is built here and also returned
                // through responseXml. That XML is what gets sent later, while the returned string
                // is kept as the request record.
                encryptedRequestXml = CreateBellarenVoucher(DS.Balances, ref requestID, businessLicenceID, extServiceData, ref responseXml);
                if (string.IsNullOrWhiteSpace(encryptedRequestXml))
                {
                    transaction.Rollback();
                    return -1003;
                }

                // For Bellaren, the xmlFile column stays empty and the request goes into the
                // encrypted-request argument instead. The other services store it as xmlFile.
                result = UpdateExported(ref conn, DS, fileID, baseFileName, now, "", transaction, requestID, "", clinicID, "", encryptedRequestXml);
            }
            else
            {
                encryptedRequestXml = WriteOpusXMLFile(DS, fullFilename, ref requestID, useCostCenter, useFile, sendOpec, clinicID, userName, userSSN);
                if (string.IsNullOrWhiteSpace(encryptedRequestXml))
                {
                    transaction.Rollback();
                    return -1003;
                }
                result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, "", clinicID, "");
            }

            if (result != 0)
            {
                transaction.Rollback();
                return (short)result;
            }

            // The export is committed before anything is sent, so a failed or hanging transfer
            // cannot undo the record of the export. A new transaction is opened at once to record
            // the service's reply.
            transaction.Commit();
            transaction = conn.BeginTransaction();

            short retval = 0;

            if (sendOpec)
            {
                if (externalServiceType == ExternalServiceTypeID.OPEC)
                {
                    try
                    {
                        OpusResponse response = new OpusResponse();

                        // A null serviceUrl counts as an inactive service. In that case nothing is
                        // sent, but the inactive message is still stored as the response.
                        if (serviceUrl != null)
                        {
                            int externalServiceTimeout = 100000;
                            string[] splitString = new string[2];
                            splitString[0] = serviceUrl;

                            if (serviceUrl.IndexOf('#') > -1)
                            {
                                splitString = serviceUrl.Split('#');
                                externalServiceTimeout = GetTimeoutFromURL(splitString);
                            }

                            OpecExternalService opecExternalService = new OpecExternalService(splitString[0], externalServiceTimeout);
                            response = opecExternalService.SendOpecXml(encryptedRequestXml, clinicID, userName, userSSN);

                            // A null reply is turned into an exception so that it is logged and
                            // stored through the general catch below.
                            if (response == null)
                            {
                                response = new OpusResponse();
                                response.info = "Could not send file. NULL response.";
                                throw new Exception(response.info);
                            }
                        }
                        else
                        {
                            response.info = "The External Service for Opec is inactive. Please activate it before sending information to the Service.";
                        }

                        responseMessage = response.info;

                        result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, responseMessage, clinicID);
                        if (result != 0)
                        {
                            transaction.Rollback();
                            return (short)result;
                        }
                    }
                    catch (TimeoutException tEx)
                    {
                        var logger = LogManager.GetLogger("MainFunctions");
                        logger.Error("Crasch LANVIVIO WriteSIETransactionFile", tEx);

                        // The reply is stored and committed only while the connection is still
                        // open. Either way, the method returns -1010 after showing the message.
                        if (conn.State == System.Data.ConnectionState.Open)
                        {
                            responseMessage = tEx.Message;
                            result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, responseMessage, clinicID);
                            if (result != 0)
                            {
                                transaction.Rollback();
                                return (short)result;
                            }

                            transaction.Commit();
                            conn.Close();
                        }
                        MessageBox.Show(tEx.Message, "SendOpecXml");

                        return -1010;
                    }
                    catch (Exception ex)
                    {
                        var logger = LogManager.GetLogger("MainFunctions");
                        logger.Error("Crasch LANVIVIO WriteSIETransactionFile", ex);

                        if (conn.State == System.Data.ConnectionState.Open)
                        {
                            responseMessage = ex.Message;
                            result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, responseMessage, clinicID);
                            if (result != 0)
                            {
                                transaction.Rollback();
                                return (short)result;
                            }

                            transaction.Commit();
                            conn.Close();
                        }

                        MessageBox.Show(ex.Message, "SendOpecXml");

                        return -1010;
                    }
                }
                else if (externalServiceType == ExternalServiceTypeID.IntelliCount)
                {
                    try
                    {
                        // The config indexer throws if the "ServiceUrl" key is missing. That
                        // exception is caught by the general catch below.
                        if (config["ServiceUrl"] != null)
                        {
                            IntelliCountExternalService service = new IntelliCountExternalService(config["ServiceUrl"]);
                            service.ProxyAddress = config["ProxyAddress"];

                            string sessionId = service.Login(config["Username"], config["Password"]);

                            // If login gives no session id, nothing is sent and responseMessage
                            // stays empty. That empty message is still stored.
                            if (!string.IsNullOrWhiteSpace(sessionId))
                            {
                                XmlDocument encryptedRequestXmlDoc = new XmlDocument();
                                encryptedRequestXmlDoc.LoadXml(encryptedRequestXml);
                                // int.Parse throws if "ExternalSourceId" is missing or not
                                // numeric, and the send is then recorded as failed.
                                if (service.SendSieXml(encryptedRequestXmlDoc, sessionId, int.Parse(config["ExternalSourceId"])))
                                {
                                    responseMessage = "Overført";
                                }
                                else
                                {
                                    responseMessage = "Feil";
                                }
                            }

                            service.Logout();
                        }
                        else
                        {
                            throw new Exception("The External Service for IntelliCount is inactive. Please activate it before sending information to the Service.");
                        }

                        result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, responseMessage, clinicID);
                        if (result != 0)
                        {
                            transaction.Rollback();
                            return (short)result;
                        }
                    }
                    catch (System.Web.Services.Protocols.SoapException soapEx)
                    {
                        if (conn.State == System.Data.ConnectionState.Open)
                        {
                            responseMessage = "Ikke overført: " + soapEx.Message;
                            result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, responseMessage, clinicID);

                            // On a SOAP error, a failed status update is not rolled back here. The
                            // method still returns -1.
                            if (result == 0)
                                transaction.Commit();
                            conn.Close();
                        }
                        MessageBox.Show(soapEx.Message, "Problem with Intellicount Web Service");
                        return -1;
                    }
                    catch (Exception ex)
                    {
                        if (conn.State == System.Data.ConnectionState.Open)
                        {
                            responseMessage = ex.Message;
                            result = UpdateExported(ref conn, DS, fileID, baseFileName, now, encryptedRequestXml, transaction, requestID, responseMessage, clinicID);
                            if (result != 0)
                            {
                                transaction.Rollback();
                                return (short)result;
                            }

                            transaction.Commit();
                            conn.Close();
                        }

                        MessageBox.Show(ex.Message, "SendIntelliCountXml");
                        return -1;
                    }
                }
                else if (externalServiceType == ExternalServiceTypeID.BellarenEconomyWebService)
                {
                    Chilkat.Xml finalResult = new Chilkat.Xml();
                    string opusVersionForGalbemex = Application.ProductVersion.Replace(".", "").Replace(",", "").Trim();
                    try
                    {
                        // These lines assume extServiceData holds at least one row. Without it,
                        // the lookup throws and the failure is recorded by the catch below.
                        DataRow row = extServiceData.Tables[0].Rows[0];
                        string userName2 = OpusConvertDBNull.NullToString(row["UserName"]);
                        string password = OpusConvertDBNull.NullToString(row["Password"]);
                        string URL = OpusConvertDBNull.NullToString(row["URL"]);
                        GalbemexVouchers voucher = new GalbemexVouchers();
                        string xml = responseXml.GetXml();
                        // Guid.Parse requires the request id that was filled in when the voucher
                        // was created, and it throws if that id is not a GUID.
                        Guid reqID = Guid.Parse(requestID);
                        string businessLicenceIDGalbemex = businessLicenceID.ToString();
                        finalResult.LoadXml(voucher.SendData(userName2, password, URL, xml, reqID, opusVersionForGalbemex, businessLicenceIDGalbemex));
                        ChilkatHelper helper = new ChilkatHelper();
                        Chilkat.Xml decXml = new Chilkat.Xml();
                        // Any status other than OK or ERROR leaves the response message empty and
                        // retval at 0.
                        switch (finalResult.GetChildContent("Status").ToUpper())
                        {
                            case "OK":
                                string encXml = finalResult.GetChildContent("xmlMessage");
                                decXml.LoadXml(helper.DecryptFromBase64(encXml));
                                encryptedResponseXml = decXml.GetXml();
                                responseMessage = OPUS.BusinessLogic.Properties.Resources.MainFunctions_Transferred;
                                HandleBellarenOK(decXml, ref responseMessage, ref warningMessage);
                                break;
                            case "ERROR":
                                string responseMsg = "";
                                string errorSource = finalResult.GetChildContent("ErrorSource");
                                // Only error source "2" carries a decryptable XML reply. Other
                                // sources report just the source code.
                                if (errorSource == "2")
                                {
                                    responseMsg = OPUS.BusinessLogic.Properties.Resources.MainFunctions_ErrorFromGalbemex;
                                    string encErrXml = finalResult.GetChildContent("xmlMessage");
                                    decXml.LoadXml(helper.DecryptFromBase64(encErrXml));
                                    encryptedResponseXml = decXml.GetXml();
                                }
                                else
                                {
                                    responseMsg = "Error, source: " + errorSource;
                                }

                                string encTxtMsg = finalResult.GetChildContent("txtMessage");
                                if (!string.IsNullOrWhiteSpace(encTxtMsg))
                                {
                                    responseMsg += "\n" + GalbemexHelper.Base64ToText(encTxtMsg);
                                }
                                responseMessage = responseMsg;
                                // An ERROR status is still recorded and committed, but the caller
                                // gets -1.
                                retval = -1;
                                break;
                        }
                        string encryptedConfirmationXml = "";
                        // The voucher numbers are updated only when a decrypted reply exists. The
                        // reply is encrypted again before it is stored.
                        if (!string.IsNullOrWhiteSpace(encryptedResponseXml))
                        {
                            EconomicModifier economicModifier = new EconomicModifier();
                            economicModifier.UpdateVoucherNo(fileID, encryptedResponseXml, transaction);
                            encryptedConfirmationXml = helper.EncryptToBase64(encryptedResponseXml);
                        }
                        result = UpdateExported(ref conn, DS, fileID, baseFileName, now, "", transaction, requestID, responseMessage, clinicID, encryptedConfirmationXml, encryptedRequestXml, opusVersionForGalbemex);
                        if (result != 0)
                        {
                            transaction.Rollback();
                            return (short)result;
                        }
                    }
                    catch (Exception ex)
                    {
                        // If storing the failure throws as well, the exception is swallowed. The
                        // outer commit still runs, and the caller gets -1.
                        try
                        {
                            retval = -1;
                            responseMessage = "Exception during the transfer to the API: " + ex.Message;
                            result = UpdateExported(ref conn, DS, fileID, baseFileName, now, "", transaction, requestID, responseMessage, clinicID, "", encryptedRequestXml, opusVersionForGalbemex);
                            if (result != 0)
                            {
                                transaction.Rollback();
                                return (short)result;
                            }

                        }
                        catch (Exception)
                        {
                        }
                    }
                }
            }
            // This commits the transaction that holds the response update. When sendOpec is false,
            // it commits an empty transaction.
            transaction.Commit();

            return retval;
            }
            finally
            {
                conn.Dispose();
            }
        }

        /// <summary>
        /// This method returns the encrypted voucher, or "" after showing an error. Callers treat
        /// an empty result as "could not create".
        /// </summary>
        private string CreateBellarenVoucher(DataTable balanceItems, ref string requestID, int businessLicenceID, DataSet extServiceData, ref Chilkat.Xml xml)
        {
            try
            {
                EconomicFetcher economicFetcher = new EconomicFetcher();
                DataSet economyAccountData = economicFetcher.GetAccountsForBusiness(businessLicenceID);
                string costCenter = economicFetcher.GetBellarenCostCenter(businessLicenceID);
                int actorId = economicFetcher.GetActorIdForBusinessLicenseID(businessLicenceID);

                GalbemexVoucherCreate voucherCreate = new GalbemexVoucherCreate();
                return voucherCreate.CreateBellarenVoucher(actorId, balanceItems, ref requestID, economyAccountData, extServiceData, ref xml, costCenter);
            }
            catch (Exception economicEx)
            {
                MessageBox.Show(economicEx.Message, "CreateBellarenVoucher", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return "";
            }
        }

        /// <summary>
        /// Sends and update the ecco export item
        /// </summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="fileID">the file id.</param>
        /// <param name="responseMessage">the response mesage for the value.</param>
        /// <param name="xmlFile">the xml file.</param>
        /// <param name="clinicID">the clinic id.</param>
        /// <param name="userName">The name of the user who sends the items.</param>
        /// <param name="password">the password of the user at the external service.</param>
        /// <param name="serviceUrl">the external service url for the new xml file.</param>
        /// <param name="externalSourceId">the external service source id</param>
        /// <returns>the response message</returns>
        public string SendIntelliCountXml(
            string connectionString,
            int fileID,
            string responseMessage,
            string xmlFile,
            int clinicID,
            string userName,
            string password,
            string serviceUrl,
            int externalSourceId)
        {
            // Failures are only shown to the user. The response message is then returned as it
            // stood before the update, and the status is not updated.
            try
            {
                if (serviceUrl != null)
                {
                    IntelliCountExternalService service = new IntelliCountExternalService(serviceUrl);

                    string sessionId = service.Login(userName, password);
                    if (!string.IsNullOrWhiteSpace(sessionId))
                    {
                        XmlDocument encryptedRequestXmlDoc = new XmlDocument();
                        encryptedRequestXmlDoc.LoadXml(xmlFile);
                        if (service.SendSieXml(encryptedRequestXmlDoc, sessionId, externalSourceId))
                        {
                            responseMessage = "Overført";
                        }
                        else
                        {
                            responseMessage = "Feil";
                        }
                    }
                    service.Logout();
                }
                else
                {
                    throw new Exception("The External Service for IntelliCount is inactive. Please activate it before sending information to the Service.");
                }
                // A timestamp is appended so that the stored status shows when the file was
                // resent.
                responseMessage = responseMessage + " " + DateTime.Now.ToString();
                UpdateFileEcoExportStatus(connectionString, fileID, responseMessage);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "SendIntelliCountXml");
            }
            return responseMessage;
        }

        /// <summary>
        /// This resends an earlier export with a fresh voucher built from balanceItems, but reuses
        /// the given requestID. The voucher's own new request id is thrown away. It returns true
        /// only when the status is OK.
        /// </summary>
        internal bool ReSendBellaren(int fileID, int businessLicenceID, DataSet extServiceData, DataTable balanceItems, Guid requestID, string opusVersion, ref string responseMessage, ref string encryptedRequestXml, ref string responseXml, ref string warningMessage)
        {
            Chilkat.Xml xml = new Chilkat.Xml();
            Chilkat.Xml finalResult = new Chilkat.Xml();
            bool sent = false;
            string temp = "";
            encryptedRequestXml = CreateBellarenVoucher(balanceItems, ref temp, businessLicenceID, extServiceData, ref xml);
            if (string.IsNullOrWhiteSpace(encryptedRequestXml))
            {
                encryptedRequestXml = "";
                responseMessage = "Could not create BellarenVoucher";
                return false;
            }
            try
            {
                DataRow row = extServiceData.Tables[0].Rows[0];
                string userName = OpusConvertDBNull.NullToString(row["UserName"]);
                string password = OpusConvertDBNull.NullToString(row["Password"]);
                string URL = OpusConvertDBNull.NullToString(row["URL"]);
                GalbemexVouchers voucher = new GalbemexVouchers();
                ChilkatHelper helper = new ChilkatHelper();
                string xmlResponse = xml.GetXml();
                string businessLicenceIDGalbemex = businessLicenceID.ToString();
                // The stored opusVersion is sent again rather than the current version.
                finalResult.LoadXml(voucher.SendData(userName, password, URL, xmlResponse, requestID, opusVersion, businessLicenceIDGalbemex));
                Chilkat.Xml decXml = new Chilkat.Xml();
                switch (finalResult.GetChildContent("Status").ToUpper())
                {
                    case "OK":
                        string encXml = finalResult.GetChildContent("xmlMessage");
                        decXml.LoadXml(helper.DecryptFromBase64(encXml));
                        responseXml = decXml.GetXml();
                        responseMessage = OPUS.BusinessLogic.Properties.Resources.MainFunctions_Transferred + " " + DateTime.Now.ToString();
                        sent = true;
                        HandleBellarenOK(decXml, ref responseMessage, ref warningMessage);
                        break;
                    case "ERROR":
                        string responseMsg = "";
                        string errorSource = finalResult.GetChildContent("ErrorSource");
                        if(errorSource == "2")
                        {
                            responseMsg = OPUS.BusinessLogic.Properties.Resources.MainFunctions_ErrorFromGalbemex;
                            string encErrXml = finalResult.GetChildContent("xmlMessage");
                            decXml.LoadXml(helper.DecryptFromBase64(encErrXml));
                            responseXml = decXml.GetXml();
                        }
                        else
                        {
                            responseMsg = "Error, source: " + errorSource;
                        }

                        string encTxtMsg = finalResult.GetChildContent("txtMessage");
                        if (!string.IsNullOrWhiteSpace(encTxtMsg))
                        {
                            responseMsg += "\n" + GalbemexHelper.Base64ToText(encTxtMsg);
                        }
                        responseMessage = responseMsg;
                        break;
                }
            }
            catch (Exception ex)
            {
                string exceptionMessage = "";
                if (!string.IsNullOrWhiteSpace(ex.Message))
                {
                    exceptionMessage = ex.Message;
                }
                responseMessage = "Exception during the transfer to the API: " + exceptionMessage;
            }
            return sent;

        }

        /// <summary>
        /// This collects the error messages of vouchers flagged "ERROR" in an otherwise OK reply.
        /// Each message goes on its own line, and the result is added to both the response and the
        /// warning.
        /// </summary>
        private void HandleBellarenOK(Chilkat.Xml finalResult, ref string responseMessage, ref string warningMessage)
        {
            //Check if soem of the seleted OPUS-økonomi does not exist in Galbemex
            string bellaRenErrorMessage = "";
            Chilkat.Xml vouchers = finalResult.GetChildWithTag("vouchers");
            if (vouchers != null)
            {
                Chilkat.Xml voucher = null;
                int i = 0;
                // Children are read by index until GetChild returns null. A null child therefore
                // ends the loop.
                do
                {
                    voucher = vouchers.GetChild(i);
                    if (voucher != null)
                    {
                        if (voucher.GetAttrValue("errorFlag") == "ERROR")
                        {
                            Chilkat.Xml errorMessages = voucher.GetChildWithTag("errorMessages");
                            if (errorMessages != null)
                            {
                                Chilkat.Xml errorMsg = null;
                                int j = 0;
                                do
                                {
                                    errorMsg = errorMessages.GetChild(j);
                                    if (errorMsg != null)
                                    {
                                        bellaRenErrorMessage += "\n" + errorMsg.Content;
                                    }
                                    j++;
                                } while (errorMsg != null);
                            }
                        }
                    }
                    i++;
                } while (voucher != null);
            }
            if (!string.IsNullOrWhiteSpace(bellaRenErrorMessage))
            {
                bellaRenErrorMessage = OPUS.BusinessLogic.Properties.Resources.MainFunctions_BellarenPartError + bellaRenErrorMessage;
                responseMessage += "\n" + bellaRenErrorMessage;
                warningMessage = bellaRenErrorMessage;
            }
        }

        /// <summary>Sends and update the ecco export item</summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="fileID">the file id.</param>
        /// <param name="responseMessage">the response mesage for the value.</param>
        /// <param name="xmlFile">the xml file.</param>
        /// <param name="clinicID">the clinic id.</param>
        /// <param name="userName">The name of the user who sends the items.</param>
        /// <param name="userSSN">the unique user identifcation number</param>
        /// <param name="serviceUrl">the external service url for the new xml file.</param>
        /// <returns>the response message</returns>
        public string SendOpecXml(string connectionString, int fileID, string responseMessage, string xmlFile, int clinicID, string userName, string userSSN, string serviceUrl)
        {
            try
            {
                OpusResponse response = new OpusResponse();

                if (serviceUrl != null)
                {
                    int externalServiceTimeout = 100000;
                    string[] splitString = new string[2];
                    splitString[0] = serviceUrl;

                    if (serviceUrl.IndexOf('#') > -1)
                    {
                        splitString = serviceUrl.Split('#');
                        externalServiceTimeout = GetTimeoutFromURL(splitString);
                    }

                    OpecExternalService opecExternalService = new OpecExternalService(splitString[0], externalServiceTimeout);
                    response = opecExternalService.SendOpecXml(xmlFile, clinicID, userName, userSSN);

                    if (response == null)
                    {
                        response = new OpusResponse();
                        response.info = "Could not send file. NULL response.";
                        throw new Exception(response.info);
                    }
                }
                else
                {
                    response.info = "The External Service for Opec is inactive. Please activate it before sending information to the Service.";
                }

                responseMessage = response.info + " " + DateTime.Now.ToString();
                UpdateFileEcoExportStatus(connectionString, fileID, responseMessage);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "SendOpecXml");
            }
            return responseMessage;
        }

        /// <summary>
        /// This expects the array from splitting on '#', with the timeout in minutes at index 1. An
        /// empty, missing or non-numeric value gives 100000 ms.
        /// </summary>
        private static int GetTimeoutFromURL(string[] splitString)
        {
            int externalServiceTimeout = 100000;
            if (splitString[1] != null && splitString[1].Length > 0)
            {
                // If TryParse fails, it sets the value to 0, and 0 is returned rather than the
                // default.
                if (int.TryParse(splitString[1], out externalServiceTimeout))
                {
                    // Minutes are converted to milliseconds. For example, 2 becomes 120000.
                    externalServiceTimeout = externalServiceTimeout * 60 * 1000;
                }
            }

            return externalServiceTimeout;
        }

        /// <summary>
        /// Rewrites the xml file of an earlier economy export and stores it in the database.
        /// </summary>
        /// <param name="connString">The connection string to the database.</param>
        /// <param name="exportedID">the ID for the exported eco item.</param>
        /// <param name="useCostCenter">if the cost center id to be used.</param>
        /// <param name="useFile">if the file is to be saved or not.</param>
        /// <returns>
        /// <c>0</c> everything OK<br/>
        /// <c>-1000</c> no data found<br/>
        /// <c>-1001</c> Something wrong with the path<br/>
        /// <c>-1003</c> could not create XMLFile<br/>
        /// <c>-1004</c> could not find filename<br/>
        /// <c>-1005</c> could not read the export items<br/>
        /// <c>-1009</c> no path was chosen<br/>
        /// </returns>
        public int ReWriteSIETransactionFile(string connString, int exportedID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN)
        {
            string path = "";
            string connectionString = "";
            int result = 0;

            connectionString = connString;
            // The stored file name is reused, so the rewrite overwrites the same name in the
            // chosen folder.
            string filename = GetFilenameFromFileEcoExport(connectionString, exportedID);

            if (filename == "")
            {
                return -1004;
            }

            try
            {
                path = this.GetPath(filename);

                if (path == "")
                {
                    return -1009;
                }
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1001;
            }

            dsOpusEcoExport DS = new dsOpusEcoExport();

            result = GetEcoExportItemsByExportedID(ref DS, connectionString, exportedID);
            if (result != 0)
            {
                return result;
            }

            string requestID = "";
            // The request id created here is not stored. Only the XML column of the existing
            // export is replaced.
            string encryptedRequestXml = WriteOpusXMLFile(DS, path + @"\" + filename, ref requestID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN);
            if (encryptedRequestXml == "")
            {
                return -1003;
            }

            result = DS.UpdateFileEcoExport(connectionString, encryptedRequestXml, exportedID);
            if (result != 0)
            {
                return result;
            }

            return 0;
        }

        #endregion // End Of Public Methods

        #region Private Methods

        /// <summary>
        /// Gets the filename from the database for the file.
        /// </summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="ID">the FileEcoExport ID to get the file name for.</param>
        /// <returns>the filename of the exported file.</returns>
        private string GetFilenameFromFileEcoExport(string connectionString, int ID)
        {
            dsOpusEcoExport DS = new dsOpusEcoExport();
            return DS.GetFileName(connectionString, ID);
        }

        /// <summary>
        /// The OPUS xml file name.
        /// </summary>
        /// <param name="fileDate">the file date.</param>
        /// <param name="fileID">the file id.</param>
        /// <returns>the filename</returns>
        private string GetFilename(DateTime fileDate, int fileID)
        {
            // This takes the first 10 characters of the date in the current culture and removes
            // dots and dashes. For example, "24.12.2023 10:00" gives "OPUS24122023ID7.xml". The
            // format depends on the culture.
            return "OPUS" + System.Convert.ToString(fileDate).Substring(0, 10).Replace(".", "").Replace("-", "") + "ID" + fileID.ToString() + ".xml";
        }

        /// <summary>
        /// Gets the full filename for the the path.
        /// </summary>
        /// <param name="path">the path to the file.</param>
        /// <param name="fileDate">The file date.</param>
        /// <param name="fileID">the file id.</param>
        /// <param name="useFile">if the file is to be saved or not.</param>
        /// <returns>the full filename</returns>
        private string GetFullFilename(string path, DateTime fileDate, int fileID, bool useFile)
        {
            string fullFilename = "";
            if (useFile)
            {
                // The name is built the same way as in GetFilename. When a file is written, it is
                // prefixed with the folder.
                fullFilename = path + @"\OPUS" + System.Convert.ToString(fileDate).Substring(0, 10).Replace(".", "").Replace("-", "") + "ID" + fileID.ToString() + ".xml";
            }
            else
            {
                fullFilename = "OPUS" + System.Convert.ToString(fileDate).Substring(0, 10).Replace(".", "").Replace("-", "") + "ID" + fileID.ToString() + ".xml";
            }

            return fullFilename;
        }

        /// <summary>
        /// Gets the SIE path.
        /// A folder dialog is opened, starting at the path from the settings, for the user to choose the folder.
        /// </summary>
        /// <returns>the path.</returns>
        private string GetSIEPath()
        {
            FolderBrowserDialog FBD = new FolderBrowserDialog();

            // The dialog starts in the last saved folder. The choice is saved only when the user
            // confirms.
            FBD.SelectedPath = OPUS.BusinessLogic.Properties.Settings.Default.SIEPath;
            FBD.Description = "Choose where to put the SIE XMLfile";
            FBD.ShowNewFolderButton = true;

            if (FBD.ShowDialog() == DialogResult.OK)
            {
                OPUS.BusinessLogic.Properties.Settings.Default.SIEPath = FBD.SelectedPath;
                OPUS.BusinessLogic.Properties.Settings.Default.Save();

                return FBD.SelectedPath;
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Gets the SIE path using the file name.
        /// A folder dialog is opened, starting at the path from the settings, for the user to choose the folder.
        /// </summary>
        /// <param name="filename">the file name.</param>
        /// <returns>the path.</returns>
        private string GetSIEPath(string filename)
        {
            FolderBrowserDialog FBD = new FolderBrowserDialog();

            FBD.SelectedPath = OPUS.BusinessLogic.Properties.Settings.Default.SIEPath;
            FBD.Description = "Choose where to put the SIE XMLfile";
            FBD.ShowNewFolderButton = true;

            if (FBD.ShowDialog() == DialogResult.OK)
            {

                FileInfo xmlFIL = new FileInfo(FBD.SelectedPath + @"\" + filename);

                if (xmlFIL.Exists)
                {
                    // The default button is No. Answering No opens the dialog again, and this
                    // repeats until the user confirms or cancels.
                    if (MessageBox.Show("File already exists - Overwrite?", "Opus XML Writer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.No)
                    {
                        return this.GetSIEPath(filename);
                    }
                    else
                    {
                        OPUS.BusinessLogic.Properties.Settings.Default.SIEPath = FBD.SelectedPath;
                        OPUS.BusinessLogic.Properties.Settings.Default.Save();

                        return FBD.SelectedPath;
                    }
                }
                else
                {
                    OPUS.BusinessLogic.Properties.Settings.Default.SIEPath = FBD.SelectedPath;
                    OPUS.BusinessLogic.Properties.Settings.Default.Save();

                    return FBD.SelectedPath;
                }
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Validates the tables/rows that are contained in the exported items.
        /// </summary>
        /// <param name="ds">the data set to examine.</param>
        /// <returns>true if any of the tables has no rows, otherwise false.</returns>
        private bool IsNulldsOpusEcoExport(dsOpusEcoExport ds)
        {
            // Any empty table counts as no data, so every table must have rows for an export to go
            // ahead.
            if (ds.AccountingSystem.Count == 0)
            {
                return true;
            }
            if (ds.Accounts.Count == 0)
            {
                return true;
            }

            if (ds.Balances.Count == 0)
            {
                return true;
            }

            if (ds.EcoExportItems.Count == 0)
            {
                return true;
            }

            if (ds.FinacialYear.Count == 0)
            {
                return true;
            }
            return false;
        }

        private string GetConnectionString(string server, string database, string userid, string password)
        {
            return string.Format("Data Source={0};Initial Catalog={1};User ID={2}; password={3}", server, database, userid, password);
        }

        private string GetPath()
        {
            string filename = "";
            // When the dialog setting is off, the saved folder is used as it is. An empty setting
            // then leads to -1009.
            if (OPUS.BusinessLogic.Properties.Settings.Default.ShowSaveFolderDialog == true)
            {
                filename = GetSIEPath();
            }
            else
            {
                filename = OPUS.BusinessLogic.Properties.Settings.Default.SIEPath;
            }

            return filename;
        }

        private string GetPath(string filename)
        {
            string path = "";
            if (OPUS.BusinessLogic.Properties.Settings.Default.ShowSaveFolderDialog == true)
            {
                path = GetSIEPath(filename);
            }
            else
            {
                path = OPUS.BusinessLogic.Properties.Settings.Default.SIEPath;
            }

            return path;
        }

        /// <summary>
        /// Gets the data from the unexported Economics.
        /// </summary>
        /// <param name="ds">the data set to containg all the data to create the report.</param>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="company_ID">The company id</param>
        /// <param name="financialYearFrom">The year to start searching from.</param>
        /// <param name="financialYearTo">The year to end the serach on.</param>
        /// <returns>0 if there are no errors, -1000 if data is missing, -1005 if the data could not be read.</returns>
        private int GetEcoExportItems(ref dsOpusEcoExport ds, string connectionString, int company_ID, DateTime financialYearFrom, DateTime financialYearTo)
        {
            try
            {
                // The dataset passed in is replaced by the one that the query returns.
                ds = ds.GetEcoExportItems(connectionString, company_ID, financialYearFrom, financialYearTo);

                if (this.IsNulldsOpusEcoExport(ds))
                {
                    return -1000;
                }
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1005;
            }
            return 0;
        }

        /// <summary>
        /// Gets the exported items for the historic exports.
        /// </summary>
        /// <param name="ds">the data set to containg all the data to create the report.</param>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="exportedID">the ID for the exported eco item.</param>
        /// <returns>0 if there are no errors</returns>
        private int GetEcoExportItemsByExportedID(ref dsOpusEcoExport ds, string connectionString, int exportedID)
        {
            try
            {
                ds = ds.GetEcoExportItemsByExportedID(connectionString, exportedID);

                if (this.IsNulldsOpusEcoExport(ds))
                {
                    return -1000;
                }
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1005;
            }
            return 0;
        }

        /// <summary>
        /// The File ID. This is used for logging in the database and is used to write to the filename.
        /// </summary>
        /// <param name="ds">the data set to containg all the data to create the report.</param>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <returns>the file id.</returns>
        private int GetFileID(dsOpusEcoExport ds, string connectionString)
        {
            return ds.InsertFileEcoExport(connectionString, ds);
        }

        /// <summary>
        /// The File ID. This is used for logging in the database and is used to write to the filename.
        /// </summary>
        /// <param name="ds">the data set to containg all the data to create the report.</param>
        /// <param name="conn">The open connection to the database.</param>
        /// <param name="transaction">the transaction to use in the database.</param>
        /// <returns>the file id.</returns>
        private int GetFileID(dsOpusEcoExport ds, ref SqlConnection conn, ref SqlTransaction transaction)
        {
            return ds.InsertFileEcoExport(ref conn, ds, ref transaction);
        }

        /// <summary>
        /// Writes the OPUS xm file.
        /// </summary>
        /// <param name="ds">the data set to containg all the data to create the report.</param>
        /// <param name="filename">the file name.</param>
        /// <param name="useCostCenter">if the cost center id to be used.</param>
        /// <param name="useFile">if the file is to be saved or not.</param>
        /// <returns>the written xml, or an empty string if the writing failed.</returns>
        private string WriteOpusXMLFile(dsOpusEcoExport ds, string filename, ref string requestID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN)
        {
            string response = "";

            try
            {
                OpusXML xml = new OpusXML();

                response = xml.InsertSIE(ds, filename, ref requestID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN);

                if (response == "")
                {
                    return "";
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show(exp.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return "";
            }

            return response;
        }

        /// <summary>
        /// This will rewrite the OPUS xm file.
        /// </summary>
        /// <param name="ds">the dataset</param>
        /// <param name="path">the path of the file</param>
        /// <param name="filename">the filename</param>
        /// <param name="useCostCenter">if the cost center id to be used.</param>
        /// <param name="useFile">if the file is to be saved or not.</param>
        /// <returns>0 if success otherwise an error code</returns>
        private int ReWriteOpusXMLFile(dsOpusEcoExport ds, string path, string filename, ref string requestID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN)
        {
            int result = 0;

            try
            {
                OpusXML xml = new OpusXML();

                if (xml.InsertSIE(ds, filename, ref requestID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN) == "")
                {
                    return -1003;
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show(exp.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1003;
            }
            return result;
        }

        /// <summary>
        /// Updates all the current unexported items to be exported.
        /// </summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="ds">the data set to containg all the data to create the report.</param>
        /// <param name="fileID">the file id.</param>
        /// <param name="filename">the filename for the xml file.</param>
        /// <param name="fileDate">the file date.</param>
        /// <param name="xmlFile">the xml file.</param>
        /// <returns>0 if there are no errors. Otherwise an error code.</returns>
        private int UpdateExported(string connectionString, dsOpusEcoExport ds, int fileID, string filename, DateTime fileDate, string xmlFile)
        {
            return ds.UpdateEcoExport(connectionString, ds, fileID, filename, fileDate, xmlFile);
        }

        private int UpdateExported(ref SqlConnection conn, dsOpusEcoExport ds, int fileID, string filename, DateTime fileDate, string xmlFile, SqlTransaction transaction, string requestID, string responseMessage, int clinicID, string encryptedResponseXml = "", string encryptedRequestXml = "", string opusVersion = "")
        {
            return ds.UpdateEcoExport(ref conn, ds, fileID, filename, fileDate, xmlFile, transaction, requestID, responseMessage, clinicID, encryptedResponseXml, encryptedRequestXml, opusVersion);
        }

        /// <summary>
        /// Updates the xml string for the file eco export.
        /// </summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="ID">the Fileecoexport ID to update.</param>
        /// <param name="xmlFile">the new xml file.</param>
        /// <returns>the status. 0 = successfull otherwise an error code.</returns>
        private int UpdateFileEcoExport(string connectionString, int ID, string xmlFile)
        {
            dsOpusEcoExport DS = new dsOpusEcoExport();

            try
            {
                DS.UpdateFileEcoExport(connectionString, xmlFile, ID);
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1007;
            }
            return 0;
        }

        private int UpdateFileEcoExportStatus(string connectionString, int ID, string responseMessage)
        {
            dsOpusEcoExport DS = new dsOpusEcoExport();
            try
            {
                DS.UpdateFileEcoExportStatus(connectionString, ID, responseMessage);
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "OpusXMLWriter", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return -1007;
            }
            return 0;
        }

        /// <summary>
        /// Negates the amounts of the balances on internal account 301.
        /// </summary>
        /// <param name="ds">the dataset to containg all the data to create the report.</param>
        private void NegateHonorarReductionAmountForIntelliCount(ref dsOpusEcoExport ds)
        {
            // Only rows whose InternalAccount is 301 change sign. For example, an amount of 150.0
            // becomes -150.0. Amount must be stored as Double, or the cast throws.
            DataRow[] rows = ds.Tables["Balances"].Select("InternalAccount = 301");
            foreach (var row in rows)
            {
                Double amount = (Double)row["Amount"];
                row["Amount"] = -amount;
            }
        }

        #endregion
    }
}
