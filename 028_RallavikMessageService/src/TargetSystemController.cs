/*
 * Matches each incoming message to the SQL Server connection string of the database that should
 * handle it. ReloadTargetSystems reads connection strings from TargetSystems.xml and test-opens
 * each one. Reachable ones go into AllTargetSystems in file order. When HasMultipleDatabases is
 * set, it also loads each database's valid recipient IDs into a recipient-to-connection
 * dictionary. GetCallerContextForMessage works out a recipient ID from the message according to
 * its type and looks that ID up in the dictionary. The constructor runs the first load, so lookups
 * work as soon as an instance exists.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml.Linq;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DataContracts;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Helpers;
using Rallavik.BusinessLogic.Helpers;
using Rallavik.MessageService.Properties;

namespace Rallavik.MessageService
{
    internal class TargetSystemController
    {
        /// <summary>
        /// One logger is shared by all instances.
        /// </summary>
        private static ServiceLogger<TargetSystemController> _logger = new ServiceLogger<TargetSystemController>();
        /// <summary>
        /// Holds distinct connection strings that passed a test open, in file order; the first one
        /// is the default target. Reloads never clear it, so entries removed from the file remain.
        /// </summary>
        public List<string> AllTargetSystems { get; private set; }
        /// <summary>
        /// Maps a recipient ID, or an AppRec parent GUID, to a connection string. It is rebuilt on
        /// every reload and filled only when HasMultipleDatabases is true, apart from AppRec
        /// entries added on demand.
        /// </summary>
        private Dictionary<string, string> _targetSystemsByRecipientID { get; set; }

        /// <summary>
        /// Load failures are logged, not thrown, so an instance can exist with an empty list and
        /// dictionary.
        /// </summary>
        public TargetSystemController()
        {
            ReloadTargetSystems();
        }

        /// <summary>
        /// Every exception is caught and logged, so a broken or missing file leaves the previous
        /// list in place and never reaches the caller.
        /// </summary>
        public void ReloadTargetSystems()
        {
            try
            {
                _logger.Info("Loading target systems.");
                if (AllTargetSystems == null)
                {
                    AllTargetSystems = new List<string>();
                }

                if (_targetSystemsByRecipientID == null)
                {
                    _targetSystemsByRecipientID = new Dictionary<string, string>();
                }
                // Clearing the dictionary drops recipients of databases no longer listed in the
                // file. AllTargetSystems is not cleared, so a reload can only add connection
                // strings.
                _targetSystemsByRecipientID.Clear();

                // The relative path resolves against the current directory, which
                // WindowsService.Main sets to the executable's folder.
                var targetSystemFile = "TargetSystems.xml";
                if (!File.Exists(targetSystemFile))
                {
                    _logger.Info("Target system configuration file " + targetSystemFile + " is missing.");
                    return;
                }

                // Descendants matches targetSystem elements at any depth in the file.
                foreach (XElement targetSystemNode in XDocument.Load(targetSystemFile).Descendants("targetSystem"))
                {
                    try
                    {
                    // A targetSystem element without connString throws here, and the catch
                    // below skips only that entry.
                    var connectionStr = targetSystemNode.Attribute("connString").Value.ToString();
                    // Entries still holding the template text are skipped without attempting a
                    // connection.
                    if (connectionStr.Contains("Data Source=SERVER;Initial Catalog=DATABASE"))
                    {
                        _logger.Info("Skipping default configuration: " + MaskedPassword(connectionStr));
                        continue;
                    }

                    // A string already in the list is not tested again, but its recipient IDs are
                    // still reloaded below.
                    if (!AllTargetSystems.Contains(connectionStr))
                    {
                        // An unreachable database is left out entirely, including its recipient
                        // IDs; the next reload tries it again.
                        if (!IsValidConnectionString(connectionStr))
                        {
                            _logger.Warn("Could not confirm connection as valid: " + MaskedPassword(connectionStr));
                            continue;
                        }
                        _logger.Info("Adding target system [" + MaskedPassword(connectionStr) + "] to list of possible targets");
                        AllTargetSystems.Add(connectionStr);
                    }

                    // Without multiple databases the dictionary stays empty. Recipient lookups
                    // then throw unless the AppRec search adds an entry.
                    if (Properties.Settings.Default.HasMultipleDatabases)
                    {
                        _logger.Info("Loading Recipient-ids for target system: " + MaskedPassword(connectionStr));
                        List<string> validIds = Recipients.GetValidRecipientIds(connectionStr);

                        // A database with no valid IDs registers nothing, but it stays in
                        // AllTargetSystems.
                        if (validIds.Count > 0)
                        {
                            _logger.Info("Found (" + validIds.Count + ") Recipient-ids: " + string.Join(" | ", validIds));
                            _logger.Info("Registering...");
                            StoreRecipientIDs(validIds, connectionStr);
                        }
                    }
                    }
                    catch (Exception ex)
                    {
                        // Failure of one entry is logged and the loop moves on to the next
                        // element.
                        _logger.Error("Could not read target system entry: ", ex);
                    }
                }

                if (AllTargetSystems.Count == 0)
                {
                    _logger.Info("No target systems defined in " + targetSystemFile);
                }
                else
                {
                    _logger.Info(string.Format("{0} target systems loaded. Total recipients: {1}", this.AllTargetSystems.Count, this._targetSystemsByRecipientID.Count));
                }
            }
            catch (Exception ex)
            {
                _logger.Error("Could not load target systems: ", ex);
            }
        }

        /// <summary>
        /// Reachability is proven by opening and closing a real connection. Any failure yields
        /// false, including a malformed string rejected by the SqlConnection constructor. The
        /// finally block disposes the connection on both paths.
        /// </summary>
        private bool IsValidConnectionString(string connectionStr)
        {
            SqlConnection con = null;
            try
            {
                con = new SqlConnection(connectionStr);
                con.Open();
                con.Close();
                return true;
            }
            catch (Exception ex)
            {
                _logger.Error("Connection string gave the following problem: ", ex);
                return false;
            }
            finally
            {
                // con is still null when the SqlConnection constructor itself threw.
                if (con != null)
                {
                    if (con.State == ConnectionState.Open)
                    {
                        con.Close();
                    }
                    con.Dispose();
                }
            }
        }

        /// <summary>
        /// The first database to claim an ID keeps it, and order follows the file. Example: ID 123
        /// found in database A, then in database B, stays mapped to A, and B gets a duplicate error
        /// recorded. The same ID seen again from the same database is ignored silently. The input
        /// list is returned unchanged.
        /// </summary>
        private List<string> StoreRecipientIDs(List<string> recipientIDs, string connectionStr)
        {
            foreach (var recipientID in recipientIDs)
            {
                if (!_targetSystemsByRecipientID.ContainsKey(recipientID))
                {
                    _targetSystemsByRecipientID.Add(recipientID, connectionStr);
                    continue;
                }

                var cs2 = _targetSystemsByRecipientID[recipientID];
                if (cs2 == connectionStr)
                {
                    continue;
                }

                _logger.Warn("Duplicate definition of Recipient-id [" + recipientID + "]. Already defined in DB: " + MaskedPassword(cs2) + ". Logging error in DB: " + MaskedPassword(connectionStr));
                HandleDuplicateValidRecipientIDs(recipientID, connectionStr, cs2);
            }

            return recipientIDs;
        }

        /// <summary>
        /// cs is the database whose claim was rejected, and otherDB is the one that keeps the ID.
        /// </summary>
        private void HandleDuplicateValidRecipientIDs(string recipientID, string cs, string otherDB)
        {
            Recipients.SetDuplicatedRecipientError(recipientID, cs, otherDB);
        }


        #region Default logic


        /// <summary>
        /// On success it writes the mapped string into callContext.Connection, which callers read
        /// afterwards. An unknown recipient raises a plain Exception.
        /// </summary>
        private void CheckTargetSystemForRecipientIDExists(CallerContext callContext)
        {
            _logger.Info("Checking that " + callContext.RecipientID + " exists.");
            if (!_targetSystemsByRecipientID.ContainsKey(callContext.RecipientID))
            {
                throw new Exception("Target system for Recipient [" + callContext.RecipientID + "] was not found.");
            }

            callContext.Connection = _targetSystemsByRecipientID[callContext.RecipientID];
            _logger.Info("Check successful.");
        }

        /// <summary>
        /// Gets the connectionstring for the targetsystem that matches the providen Recipient-Id.
        /// Throws if no targetsystem is registered for the providen Recipient-Id.
        /// </summary>
        /// <param name="callContext"></param>
        /// <returns></returns>
        public string GetConnectionString(CallerContext callContext)
        {
            // This check guarantees the key exists before the indexer below, and it also fills
            // callContext.Connection, so both logged values come from the same entry.
            CheckTargetSystemForRecipientIDExists(callContext);

            _logger.Debug("Getting connString for targetSystem: " + callContext.RecipientID);
            var resultCS = _targetSystemsByRecipientID[callContext.RecipientID];
            _logger.Info("ConnString is: " + MaskedPassword(resultCS));
            _logger.Debug($"Fetched constr is '{MaskedPassword(resultCS)}' and stored constr was '{MaskedPassword(callContext.Connection)}'");
            return resultCS;
        }

        /// <summary>
        /// When the list is empty it reloads first, which also rebuilds the recipient dictionary.
        /// If the list is still empty, FirstOrDefault gives null and the method throws.
        /// </summary>
        public string GetDefaultConnectionString()
        {
            if ((this.AllTargetSystems == null) || (this.AllTargetSystems.Count == 0))
            {
                this.ReloadTargetSystems();
            }

            var connStr = this.AllTargetSystems.FirstOrDefault();
            if (string.IsNullOrEmpty(connStr))
            {
                throw new Exception("Connectionstring for default target system was empty!");
            }
            _logger.Info("Default target system is [" + MaskedPassword(connStr) + "]");
            return connStr;
        }

        /// <summary>
        /// Exceptions from recipient extraction or lookup propagate to the caller unchanged.
        /// </summary>
        public CallerContext GetCallerContextForMessage(Message message)
        {
            _logger.Debug("Beginning search for target system");

            var result = new CallerContext();
            result.RecipientID = this.GetRecipientIDForMessage(message);
            CheckTargetSystemForRecipientIDExists(result);
            _logger.Debug("Target recipient: [" + result.RecipientID + "], Target system: [" + MaskedPassword(result.Connection) + "]");
            return result;
        }

        /// <summary>
        /// The ID is picked by message type. A null or empty payload throws ArgumentNullException,
        /// an unhandled type throws NotImplementedException, and an empty result throws
        /// ArgumentNullException.
        /// </summary>
        private string GetRecipientIDForMessage(Message message)
        {
            if (message == null || string.IsNullOrEmpty(message.MessageBase64)) throw new ArgumentNullException("message", "Cannot retrieve a targetsystem for an empty message!");

            var result = string.Empty;
            XDocument xDoc = null;

            ExternalMessageTypesEnum? messageType = null;
            try
            {
                _logger.Info("Start reading message type...");
                messageType = message.GetMessageType();
            }
            catch
            {
                // We are dealing with some kind of invalid message
                string decodedMessage = null;
                try
                {
                    // As a fallback, the payload is decoded as UTF-8 and everything before the
                    // first '<' is dropped before type detection is retried. With no '<' at all,
                    // IndexOf returns -1 and Substring throws, which ends in the rethrow below.
                    decodedMessage = Encoding.UTF8.GetString(Convert.FromBase64String(message.MessageBase64));
                    var firstIndex = decodedMessage.IndexOf('<');
                    if (firstIndex != 0)
                    {
                        decodedMessage = decodedMessage.Substring(firstIndex);
                    }

                    var em = new ExternalMessage();
                    em.XmlMessage = decodedMessage;
                    messageType = em.GetMessageType();
                }
                catch (Exception ex)
                {
                    _logger.Error("Error retrieving messagetype: " + ex.Message);
                    if (decodedMessage != null)
                    {
                        _logger.Error("Message dump: \n" + decodedMessage);
                    }
                    // The rethrown error is the fallback's; the first detection error is
                    // discarded.
                    throw;
                }
            }

            _logger.Debug("Message is of type: " + messageType.Value.ToString());
            try
            {
                // Unparseable content does not stop processing here; the extractors below run
                // against an empty document instead.
                xDoc = ExternalMessage.ConvertBase64ToXml(message.MessageBase64);
            }
            catch (Exception ex)
            {
                _logger.Error("Error reading message content. Was preparing message for extraction of recipient-id but ran into this error; ", ex);
                xDoc = new XDocument();
            }

            switch (messageType.Value)
            {
                // The preference order is department HER ID, then employee HER ID, then
                // organisation number. The first two count only when their paired type is HER.
                case ExternalMessageTypesEnum.Remittance:
                    var remCtrl = new RemittanceController();
                    result = GetHERIDFromStringArray(remCtrl.GetDepartmentNumberFromXml(xDoc));
                    if (string.IsNullOrEmpty(result))
                    {
                        result = GetHERIDFromStringArray(remCtrl.GetEmployeeIDFromXml(xDoc));
                    }
                    if (string.IsNullOrEmpty(result))
                    {
                        result = remCtrl.GetOrganisationNumberFromXml(xDoc);
                    }
                    break;
                case ExternalMessageTypesEnum.RemittanceResponse:
                    var remRespCtrl = new RemittanceResponseController(false);
                    result = GetHERIDFromStringArray(remRespCtrl.GetDepartmentNumberFromXml(xDoc));
                    if (string.IsNullOrEmpty(result))
                    {
                        result = GetHERIDFromStringArray(remRespCtrl.GetEmployeeIDFromXml(xDoc));
                    }
                    if (string.IsNullOrEmpty(result))
                    {
                        result = remRespCtrl.GetOrganisationNumberFromXml(xDoc);
                    }
                    break;
                // These types share one path. The receiver employee ID is used only when its ID
                // type is HER, compared case-insensitively; otherwise the receiver organisation ID
                // is used.
                case ExternalMessageTypesEnum.Oppgjoersdialog:
                case ExternalMessageTypesEnum.Varselhendelse:
                case ExternalMessageTypesEnum.Varselbestilling:
                case ExternalMessageTypesEnum.Varselrespons:
                case ExternalMessageTypesEnum.Status:
                    if (DialogueController.GetReceiverEmployeeIDTypeFromXml(xDoc).ToUpper() == "HER")
                    {
                        result = DialogueController.GetReceiverEmployeeIDFromXml(xDoc);
                    }
                    if (string.IsNullOrEmpty(result))
                    {
                        result = DialogueController.GetReceiverOrganisationIDFromXml(xDoc);
                    }
                    break;
                // The lookup key for an AppRec is its parent message GUID. If the GUID is not yet
                // mapped, the target databases are searched and a match is cached. If none is
                // found, the GUID is still returned and the later lookup throws. A Guid.Empty
                // parent leaves the result empty, which throws below.
                case ExternalMessageTypesEnum.XmlApprec:
                    var apprecID = AppRecHelper.GetParentGuidFromApprec(xDoc);
                    if (apprecID != Guid.Empty)
                    {
                        result = apprecID.ToString();
                        if (!this._targetSystemsByRecipientID.ContainsKey(result))
                        {
                            var remCtrl2 = new ExternalMessageController();
                            // messageType is overwritten with the AppRec's own type, so the final
                            // log reports that type.
                            messageType = remCtrl2.GetAppRecType(xDoc);
                            FindTargetSystemForApprec(apprecID, messageType.Value);
                        }
                    }
                    break;
                case ExternalMessageTypesEnum.Egenandelsforsresponse:
					var heltCtrl = new HelfoController();
                    result = heltCtrl.GetEmployeeHerIdFromEgenandelSvar(xDoc);
                    if (string.IsNullOrEmpty(result))
                    {
                        result = heltCtrl.GetOrganisationHerIdFromEgenandelSvar(xDoc);
                    }
                    break;
                default:
                    throw new NotImplementedException("No logic for getting Recipient-Id from " + messageType.ToString());
            }

            if (string.IsNullOrEmpty(result))
            {
                throw new ArgumentNullException("No recipient found!");
            }
            _logger.Info(string.Format("Found {0} for this message ('{1}')", result, messageType));
            return result;
        }

        /// <summary>
        /// Databases are queried in AllTargetSystems order and the search stops at the first hit.
        /// Caching the hit lets later AppRecs with the same parent skip the search until the next
        /// reload clears the dictionary.
        /// </summary>
        private void FindTargetSystemForApprec(Guid apprecID, ExternalMessageTypesEnum appRecType)
        {
            var apprecIDStr = apprecID.ToString();
            _logger.Info("Begin looking for targetsystem for AppRec, id = " + apprecIDStr);
            foreach (var targetSystem in this.AllTargetSystems)
            {
                _logger.Info("Checking target system [" + MaskedPassword(targetSystem) + "], AppRec-type: " + appRecType.ToString());
                if (Recipients.IsAppRecInDatabase(apprecID, appRecType, targetSystem))
                {
                    _logger.Info("Found AppRec in target system [" + MaskedPassword(targetSystem) + "]");
                    this._targetSystemsByRecipientID.Add(key: apprecIDStr, value: targetSystem);
                    return;
                }
            }
            _logger.Warn("Could not locate the AppRec in any of the target systems");
        }
        #endregion

        /// <summary>
        /// Expects an array of ID and type. For example, ["12345","her"] gives "12345",
        /// ["12345","ORG"] gives null, and a null array gives null.
        /// </summary>
        private static string GetHERIDFromStringArray(string[] idWithType)
        {
            if (idWithType == null) return null;
            if (idWithType[1] != null && idWithType[1].ToUpper() == "HER")
            {
                return idWithType[0];
            }
            return null;
        }

        public override string ToString()
        {
            return "TargetSystemController";
        }

        /// <summary>
        /// The string is parsed with SqlConnectionStringBuilder, and a non-empty password is
        /// replaced with asterisks. The builder's normalised form is returned, so key names and
        /// order may differ from the input. A string the builder cannot parse throws.
        /// </summary>
        public string MaskedPassword(string connectionString)
        {
            SqlConnectionStringBuilder connectionBuilder = new SqlConnectionStringBuilder(connectionString);
            if (!string.IsNullOrEmpty(connectionBuilder.Password))
            {
                connectionBuilder.Password = "********";
            }
            return connectionBuilder.ToString();
        }
    }
}
