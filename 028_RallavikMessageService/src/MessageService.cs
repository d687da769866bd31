/*
 * Hosts a single service object that takes incoming messages, announcement-file and in-file
 * requests, online booking calls, and ping and test calls, and forwards each one to static
 * business-layer entry points such as ExternalMessages and OnlineBookingServer. Incoming messages
 * go through TransferMessage. It stores a caller context in a shared field that OnMessagePosted
 * reads when the message broker asks for login details, and it clears the field afterwards. A
 * timer drives reads of every configured auto-read system at random times inside fixed daily
 * windows. When several databases are configured, an optional hourly background loop reloads the
 * target-system list. Announcement and in-file work passes its arguments to worker methods through
 * private fields, and the workers log their own failures instead of reporting them to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Diagnostics;
using System.Threading;
using System.Threading.Tasks;
using System.Runtime.InteropServices;
using System.ServiceModel;
using System.ServiceModel.Description;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.ServiceContracts;
using OPUS.BusinessLogic.DataContracts;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Controllers;
using static OPUS.BusinessLogic.Facade;
using OPUS.General;
using Rallavik.AutoReader;

using OPUS.BusinessLogic.DataContracts.OnlineBooking;
using System.Data;
using System.Timers;
using System.IO;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.DA;
using System.Globalization;

namespace Rallavik.MessageService
{
    /// <summary>
    /// With InstanceContextMode.Single the WCF host sends every call to one object, so fields such
    /// as callerContext and the in-file paths are shared by all concurrent callers. The constructor
    /// also enforces one instance per process through _instance.
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single)]
    public class MessageService : IMessageReceiver, INavetReceiver, IOnlineBooking, ISubscriber
    {
        /// <summary>
        /// Singleton
        /// </summary>
        private static MessageService _instance = null;
        /// <summary>
        /// Returns the object stored by the first successful constructor call. Before the host has
        /// constructed the service it returns null, and it never creates an instance itself.
        /// </summary>
        public static MessageService Instance()
        {
            return _instance;
        }

        /// <summary>
        /// LOG4NET
        /// </summary>
        private static Rallavik.BusinessLogic.Helpers.ServiceLogger<MessageService> _logger = new Rallavik.BusinessLogic.Helpers.ServiceLogger<MessageService>();

        

        public MessageService()
        {
            // The first construction claims the singleton slot. Any later construction throws
            // before it reaches AddSubscriber or the timer setup, so a second object never
            // subscribes to the broker and never starts its own auto-read timer.
            if (_instance == null)
                _instance = this;
            else
                throw new OpusException("Please use MessageService.Instance(). Only 1 MessageService may be created.",OpusExceptionType.WarningToEndUser);
            _logger.Debug("Creating service...");
            // Registering with the broker is what lets OnMessagePosted supply connection strings.
            // Without this subscription the broker would have no reference to call OnMessagePosted
            // on.
            MessageBroker.Instance().AddSubscriber(this);
            // Both helpers are created once and kept for the life of the service. The
            // target-system controller serves message routing, connection lookup and the hourly
            // reload; the auto-read helper serves every timer tick.
            _targetSystems = new TargetSystemController();
            _autoRead = new AutoRead();

            // initialize and start AutoRead timer
            _autoReadTimer = new System.Timers.Timer();
            // The first tick comes only 20 seconds after start-up, so a read happens soon after
            // the service starts. Each tick then replaces this interval with the time to the next
            // random read window from GetAutoReadTimerInterval.
            _autoReadTimer.Interval = 20000;    // 20 seconds
            // Setting Enabled starts the countdown. AutoReset keeps its default of true, but the
            // Elapsed handler switches the timer off and on itself around each read.
            _autoReadTimer.Enabled = true;
            _autoReadTimer.Elapsed += AutoReadTimer_Elapsed;
            // This first schedule line describes the initial 20-second tick. Later schedule lines
            // are written by AutoRead, using the interval the handler has already recomputed.
            _logger.Info("Auto read scheduled at " + DateTime.Now.AddMilliseconds(_autoReadTimer.Interval).ToString("yyyy-MM-dd HH:mm:ss"));
        }

        /// <summary>
        /// The timer is shared by the constructor, the Elapsed handler and StopAutoRead. The
        /// handler disables it while it prepares a read and enables it again afterwards;
        /// StopAutoRead only disables it.
        /// </summary>
        private System.Timers.Timer _autoReadTimer;

        // Makes it easier to just send in and out vars in the service. These are only used when the service is used for managing infiles/outfiles from Navet.
        private string pathToAnnouncementFile { get; set; }
        /// <summary>
        /// These four fields, and pathToAnnouncementFile above, carry arguments from the public
        /// entry points to the worker methods, which take no parameters. They always hold the
        /// values from the most recent call, because each new call overwrites them.
        /// </summary>
        private string pathToInFile { get; set; }
        private string OrderID { get; set; }
        private string RunWhenOK { get; set; }
        private string RunWhenFailed { get; set; }

        /// <summary>
        /// Contains target systems the service should monitor.
        /// </summary>
        private TargetSystemController _targetSystems { get; set; }

        //Controlling the Backgroundthread looking for new TargetSystems
        private CancellationTokenSource tokenSource { get; set; }
        /// <summary>
        /// Holds the hourly reload task once it has been started. A non-null value makes
        /// StartAutoRefreshingTargetSystems refuse a second start, and
        /// StopAutoRefreshingTargetSystems sets it back to null so the loop can be started again.
        /// The tokenSource above is the only way to end the loop from outside.
        /// </summary>
        private Task _loopLookingForHERID { get; set; }

        // Controlling the AutoRead thread

        AutoRead _autoRead { get; set; }

        // Controller to handle compatibility with 6.4 (WCF connection) for announcement and release notifications.
        public void SendOpusMessageServiceUrlToGalbemex()
        {
            /// This function  send the WCF machine url to Galbemex.
            Task.Factory.StartNew(new global::System.Action(() =>
            {
                // The work runs on a separate task, so the caller returns at once and sees neither
                // success nor failure except through the log. The outer catch covers a host
                // without a base address. The inner catch lets one target system fail without
                // stopping the loop over the others.
                try
                {
                    // WindowsService.hostMessageService must have at least one base address before
                    // this runs. Without one, the exception thrown here lands in the outer catch
                    // and no target system is contacted.
                    if (WindowsService.hostMessageService.BaseAddresses.Count == 0)
                    {
                        throw new Exception("No endpoint opened, check service boot.");
                    }
                    // Get base address for this service
                    string baseAddress = WindowsService.hostMessageService.BaseAddresses[0].ToString();
                    baseAddress = baseAddress.Replace("localhost", Environment.MachineName);

                    // Each connection string from AllTargetSystems is handled on its own, and its
                    // settings are read from that system's database, so every target system can
                    // send different values.
                    foreach (string conString in _targetSystems.AllTargetSystems)
                    {
                        try
                        {
                            // The four values are read by fixed setting ids through GetSetting
                            // against this target system only. A value that GetSetting cannot find
                            // arrives as an empty string, never as null.
                            string endUserSoftwareProductKey = GetSetting(281, conString);
                            string endUserSoftwareVersionKey = GetSetting(282, conString);
                            string endUserSoftwareCompanyKey = GetSetting(283, conString);
                            string endUserSoftwareSystemNameKey = GetSetting(284, conString);

                            // A system whose first setting is empty is skipped without any log
                            // entry. The other three values may be empty and are passed on as they
                            // are.
                            if (!String.IsNullOrEmpty(endUserSoftwareProductKey))
                            {
                                // The four settings and the rewritten base address go to
                                // ExternalMessages, which does the actual sending for this target
                                // system.
                                ExternalMessages.SendOpusMessageServiceUrlToGalbemex(endUserSoftwareProductKey, endUserSoftwareVersionKey, endUserSoftwareCompanyKey, endUserSoftwareSystemNameKey, baseAddress);
                            }
                        }
                        catch (Exception ex)
                        {
                            // The connection string is masked before it is logged, so its password
                            // does not end up in the log. The exception is written at warning
                            // level with the message and again at debug level.
                            _logger.Warn("Failed to notify Galbemex of service URL for connection: " + MaskConnectionString(conString), ex);
                            _logger.Debug(ex);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Reached when there is no base address, or when enumerating the target
                    // systems itself throws. In that case the whole notification is abandoned for
                    // every system.
                    _logger.Warn("Failed to send service URL to Galbemex.");
                    _logger.Debug(ex);
                }
            }));
        }

        /// <summary>
        /// Gets systemsettings from the Opus database.
        /// </summary>
        /// <param name="id">the setting_id</param>
        /// <param name="conString">The connectionstring pointing to a target system</param>
        /// <returns>Default settingvalue</returns>
        private string GetSetting(int id, string conString)
        {
            // Runs a text query against the given connection string and returns the DefaultValue
            // column of the first row. A null from FirstRowOrDefault becomes an empty string, so
            // callers such as the notification loop can test the result with IsNullOrEmpty alone.
            string result = string.Empty;
            string sqlString = "SELECT DefaultValue, Description FROM Setting WHERE SettingID = @SettingID";
            // The id is bound as the @SettingID parameter instead of being concatenated into the
            // SQL text.
            List<SqlParameter> parameters = new List<SqlParameter>() { new SqlParameter("@SettingID", id) };
            DataSet dataSet = DatabaseFactory.ExecuteDataSet(sqlString, null, parameters, conString, 30, CommandType.Text);

            result = dataSet.FirstRowOrDefault<string>("DefaultValue") ?? string.Empty;

            return result;
        }

        /// <summary>
        /// Hides the password of a connectionstring before it is logged.
        /// </summary>
        /// <param name="conString">The connectionstring to mask</param>
        /// <returns>The connectionstring without its password</returns>
        private static string MaskConnectionString(string conString)
        {
            // A null or empty connection string is returned unchanged, because there is nothing to
            // mask.
            if (string.IsNullOrEmpty(conString))
                return conString;
            // Every password or pwd key, in any letter case and with optional spaces around the
            // equals sign, keeps its key as written and loses its value up to the next semicolon.
            // For example, "Server=db;User Id=u;Password = abc;" becomes "Server=db;User
            // Id=u;Password=*****;".
            return Regex.Replace(conString, @"(password|pwd)\s*=\s*[^;]*", "$1=*****", RegexOptions.IgnoreCase);
        }

        /// <summary>
        /// Method that transfer message to Opus.
        /// </summary>
        public MessageResponse TransferMessage(Message message)
        {
            //Create response
            try
            {
                //set caller context for the message
                if (Properties.Settings.Default.HasMultipleDatabases)
                { 
                    // With several databases, the caller context is worked out from the message
                    // and stored in the shared field before ReceiveMessage runs, so that
                    // OnMessagePosted can choose that context's connection string. With one
                    // database the field stays null and the default connection string is used.
                    this.callerContext= _targetSystems.GetCallerContextForMessage(message);
                }
                
                _logger.Debug("Received Message.");
                // The whole message, payload included, is written at debug level through its
                // string form.
                _logger.Debug("Message payload:" + Environment.NewLine + message);
                // ReceiveMessage does the real handling. Any exception it throws becomes a
                // rejected response in the catch below, not an exception passed back to the
                // caller.
                ExternalMessages.ReceiveMessage(message);
                // On success the response gets a fresh GUID that is not taken from the message.
                // ErrorMessage carries a time text such as "14:05 33" followed by a fixed note,
                // not an error.
                return new MessageResponse()
                {
                    IsMessageAccepted = true,
                    NewMessageId = Guid.NewGuid().ToString(),
                    ErrorMessage = DateTime.Now.ToString("HH:mm ss")+": New message received"
                };
            }
            catch(Exception ex)
            {
                // The failure is logged twice: once with the exception object, and once with its
                // stack trace as plain text.
                _logger.Error("Unexpected error: ", ex);
                _logger.Error("Unexpected error: " + ex.StackTrace);
                // A failure is reported as IsMessageAccepted false with the exception's message,
                // so the caller receives a response object on both paths.
                return new MessageResponse()
                {
                    IsMessageAccepted = false,
                    NewMessageId = "",
                    ErrorMessage = ex.Message
                };  
            }
            finally
            {
                // Close the transaction and release the connection back to the default connectionpool
                Connection.ResetConnection();
                // The context is cleared in finally on success and on failure alike, so the next
                // message never runs with this message's context. ResetConnection just above ends
                // the transaction and returns the connection to the pool in the same way.
                this.callerContext = null;
            }
        }

        /// <summary>
        /// Written by TransferMessage for the length of one call when several databases are
        /// configured, and read by OnMessagePosted. A null value means the default connection
        /// string is used.
        /// </summary>
        public CallerContext callerContext;

        /// <summary>
        /// This is the broker callback registered in the constructor, and it handles only
        /// InitBLEventArgs. For those, it fills the event's ConnectionController with a LoginInfo
        /// whose connection string comes from the current caller context or, when there is none,
        /// from the default target system. Every other event type passes through without any
        /// effect.
        /// </summary>
        public void OnMessagePosted(object sender, EventArgs e)
        {
            if(e as InitBLEventArgs != null)
            {
                var args=e as InitBLEventArgs;
                // A new LoginInfo is built for each event, so no connection string carries over
                // from an earlier event.
                var li = new LoginInfo();

                try
                {
                    if (callerContext != null)
                    {
                        _logger.Debug("CallerContext is defined: " + callerContext?.ToString() + ". Getting connectionstring for that context...");
                        // An ArgumentException from either lookup is logged below and rethrown to
                        // whoever posted the event. Exceptions of any other type pass through this
                        // method without being logged here.
                        li.ConnectionString = _targetSystems.GetConnectionString(callerContext);
                    }
                    else
                    {
                        _logger.Debug("No CallerContext is defined. Using default connectionString.");
                        li.ConnectionString = _targetSystems.GetDefaultConnectionString();
                    }

                    // The LoginInfo is assigned only after the connection string has been found,
                    // so a failed lookup leaves the controller's earlier LoginInfo untouched.
                    args.ConnectionController.LoginInfo = li;
                   // Only the masked form is logged; the unmasked string goes into LoginInfo
                   // alone.
                   _logger.Debug("Current connectionstring set to: " + MaskConnectionString(li.ConnectionString));
                }
                catch (ArgumentException argExc)
                {
                    _logger.Error("Couldn't set connection string", argExc);
                    throw;
                }
            }
        }

        /// <summary>
        /// Tries to open a connection to the database.
        /// </summary>
        /// <returns>A response to be sent back to the caller.</returns>
        public MessageResponse TestConnection()
        {
            // Checks the database connection first and the message central second. The first
            // exception stops the check, and its message is returned with IsMessageAccepted false,
            // so a success response means both checks finished without throwing.
            try
            {
                _logger.Debug("TestConnection called");
                ConnectionController controller = new ConnectionController();
                controller.TestConnectionToDatabase();
                controller.TestConnectionToMessageCentral();

                // Info carries the time of the successful test, and ErrorMessage is filled with a
                // fixed text instead of being left empty.
                return new MessageResponse()
                {
                    IsMessageAccepted = true,
                    Info = "Connection successful at " + DateTime.Now.ToString(),
                    ErrorMessage="No errors."
                };
            }
            catch(Exception ex)
            {
                _logger.Error("Error testing connetions to database: " + ex);
                return new MessageResponse() 
                { 
                    ErrorMessage = ex.Message,
                    IsMessageAccepted = false
                };
            }
        }
        /// <summary>
        /// Tells TestTransferMessage which of the three ID slots in the generated XML receives
        /// recipientID; the other two slots stay empty strings.
        /// </summary>
        public enum TestRecipientType
        {
            Employee,
            Business,
            Organisation
        }

        /// <summary>
        /// Sends a fake/example message of a given type to the service, to test that things are working.
        /// </summary>
        public void TestTransferMessage(ExternalMessageTypesEnum messageType, string recipientID, TestRecipientType recipientType = TestRecipientType.Organisation)
        {
            //ID has to correspond to an organisationId, business or employee that exists in Opus database.
            //This ID also has to correspond to a system from which a message can be read.
            string messageBody = "";
            // Builds a sample XML message for the chosen type, encodes it, and pushes it through
            // TransferMessage, so the same receive path, caller-context lookup and connection
            // handling run as for a real message. Types without a template produce no call at all.
            string employeeId = string.Empty;
            string businessId = string.Empty;
            string organisationId = string.Empty;

            // Organisation is both an explicit case and the fallback, so any recipient type value
            // outside the three named ones still puts the ID into the organisation slot.
            switch (recipientType)
            {
                case TestRecipientType.Employee:
                    employeeId = recipientID;
                    break;
                case TestRecipientType.Business:
                    businessId = recipientID;
                    break;
                case TestRecipientType.Organisation:
                default:
                    organisationId = recipientID;
                    break;
            }

            switch (messageType)
            {
                // This template places organisationId, businessId and employeeId into the Id
                // elements of the service provider's institution, department and person. Every
                // other identifier and text in it is fixed.
                case ExternalMessageTypesEnum.CallDentistRequest:
                    messageBody = "<Message xmlns:xsd=\"http://www.w3.org/2001/XMLSchema.xsd\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"  " +
                                    "   xmlns:kith=\"http://www.kith.no/xmlstds\" xmlns=\"http://www.kith.no/xmlstds/henvisning/2005-07-08\"   " +
                                    "     xsi:schemaLocation=\"http://www.kith.no/xmlstds/henvisning/2005-07-08 Henvisning-v1.0.xsd\">   " +
                                    "   <Type V=\"H\" DN=\"Henvisning\" />     " +
                                    "   <MsgVersion>v1.0 2005-07-08</MsgVersion>    " +
                                    "   <MIGversion>v1.0 2005-07-08</MIGversion>     " +
                                    "   <GenDate V=\"2011-08-30T16:06:07\" />    " +
                                    "   <MsgId>84f99935-eb78-48d1-b996-e12150d74613</MsgId>   " +
                                    "   <Status V=\"TEST\" DN=\"Melding til testformål\" />    " +
                                    "   <ServReq>     " +
                                    "       <ServType V=\"N\" DN=\"Ny\" />     " +
                                    "       <IssueDate V=\"2011-08-30T16:06:07\" />    " +
                                    "       <MsgDescr V=\"1\" DN=\"Utredning\" />   " +
                                    "       <Id>53ae86a3-4087-43f6-86cc-0c6dd6d36c00</Id> " +
                                    "       <Patient>  " +
                                    "           <Sex V=\"9\" DN=\"Ikke spesifisert\" />  " +
                                    "           <Name>Nils,  Prøvesen</Name>   " +
                                    "           <OffId>01010112345</OffId> " +
                                    "           <TypeOffId V=\"FNR\" DN=\"Fødselsnummer\" />  " +
                                    "           <InfItem> " +
                                    "               <Observation> " +
                                    "                   <Description>Hej Anna</Description> " +
                                    "               </Observation> " +
                                    "               <Type V=\"FUNN\" DN=\"Funn/undersøkelsesresultat\" /> " +
                                    "           </InfItem> " +
                                    "           <InfItem> " +
                                    "               <Observation> " +
                                    "                   <Description>Hej Anna</Description> " +
                                    "               </Observation> " +
                                    "               <Type V=\"ANAM\" DN=\"Sykehistorie\" /> " +
                                    "           </InfItem> " +
                                    "           <InfItem> " +
                                    "               <Observation> " +
                                    "                   <Description>Hej Anna</Description> " +
                                    "               </Observation> " +
                                    "               <Type V=\"CAVE\" DN=\"Cave-opplysninger\" /> " +
                                    "           </InfItem> " +
                                    "           <PatRelHCP> " +
                                    "               <Relation V=\"FLE\" DN=\"Fastlege\" /> " +
                                    "               <HCP> " +
                                    "                   <HCProf> " +
                                    "                       <Type V=\"LE\" DN=\"Lege\" /> " +
                                    "                       <Name>Hej Anna</Name> " +
                                    "                       <Id>Hej Anna</Id> " +
                                    "                       <TypeId V=\"HPR\" DN=\"Off. identifikator for helsepersonell (HPR-nummer)\" /> " +
                                    "                   </HCProf> " +
                                    "               </HCP> " +
                                    "           </PatRelHCP> " +
                                    "           <Address> " +
                                    "               <Type V=\"H\" DN=\"Bostedsadresse\" /> " +
                                    "               <StreetAdr>Hej</StreetAdr> " +
                                    "           </Address> " +
                                    "       </Patient> " +
                                    "       <ServProvider> " +
                                    "           <Role V=\"SPR\" DN=\"Tjenesteyter\" /> " +
                                    "           <HCP> " +
                                    "               <Inst> " +
                                    "                   <Name>Tannlege Eva Eksempel</Name> " +
                                    "                   <Id>" + organisationId + "</Id> " +
                                    "                   <TypeId V=\"ENH\" DN=\"Organisasjonsnummeret i  Enhetsregister\" />  " +
                                    "                   <Dept> " +
                                    "                       <Name>Lillevik</Name>" +
                                    "                       <Id>" + businessId + "</Id> " +
                                    "                       <TypeId V=\"HER\" DN=\"Her-id\" /> " +
                                    "                   </Dept> " +
                                    "                   <HCPerson> " +
                                    "                       <Name>Eva Eksempel</Name> " +
                                    "                       <Id>" + employeeId + "</Id> " +
                                    "                       <TypeId V=\"HER\" DN=\"Her-id\" /> " +
                                    "                   </HCPerson> " +
                                    "               </Inst> " +
                                    "           </HCP> " +
                                    "       </ServProvider> " +
                                    "       <Requester> " +
                                    "           <Role V=\"REQ\" DN=\"Rekvirent\" /> " +
                                    "           <HCP> " +
                                    "               <Inst> " +
                                    "                   <Name>Fylke 1</Name> " +
                                    "                   <Id>112233</Id> " +
                                    "                   <TypeId V=\"ENH\" DN=\"Organisasjonsnummeret i  Enhetsregister\" />  " +
                                    "                <HCPerson> " +
                                    "                       <Name>Berit Bakke</Name> " +
                                    "                       <Id>123456</Id> " +
                                    "                       <TypeId V=\"HER\" DN=\"Her-id\" /> " +
                                    "               </HCPerson> " +
                                    "                   <Dept> " +
                                    "                       <Name>Distriktstannklinikken i Lillevik</Name> " +
                                    "                       <Id>654321</Id> " +
                                    "                       <TypeId V=\"HER\" DN=\"Her-id\" /> " +
                                    "                   </Dept> " +
                                    "               </Inst> " +
                                    "           </HCP> " +
                                    "       </Requester> " +
                                    "       <ReasonAsText> " +
                                    "           <Heading V=\"PROB\" DN=\"Problemstilling\" /> " +
                                    "           <TextResultValue>Hej Anna</TextResultValue> " +
                                    "       </ReasonAsText> " +
                                    "       <ReasonAsText> " +
                                    "           <Heading V=\"UTRED\" DN=\"Forventet utredning/behandling\" /> " +
                                    "           <TextResultValue>Hej Anna</TextResultValue> " +
                                    "       </ReasonAsText> " +
                                    "       <ReasonAsText> " +
                                    "           <Heading V=\"FA\" DN=\"Familie/sosialt\" /> " +
                                    "           <TextResultValue>Hej Anna</TextResultValue> " +
                                    "       </ReasonAsText> " +
                                    "       <Diagnosis> " +
                                    "          <Concept V=\"K070\" S=\"2.16.578.1.12.4.1.1.7110\" DN=\"Betydelig anomali i kjevestørrelse\" />" +
                                    "       </Diagnosis> " +
                                    "       <ReqServ> " +
                                    "           <ServType V=\"N\" DN=\"Ny\" /> " +
                                    "           <Priority V=\"0\" DN=\"Umiddelbart\" /> " +
                                    "       </ReqServ> " +
                                    "   </ServReq> " +
                                    "</Message> ";
                    break;
                // Like the template above, this one inserts the three IDs only into the service
                // provider section and keeps the rest fixed.
                case ExternalMessageTypesEnum.TreatmentObjectiveMessage:
                    messageBody = "<Message xmlns:xsd=\"http://www.w3.org/2001/XMLSchema.xsd\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"   " +
                                    "       xmlns:kith=\"http://www.kith.no/xmlstds\" xmlns=\"http://www.kith.no/xmlstds/epikrise/2006-09-23\"   " +
                                    "       xsi:schemaLocation=\"http://www.kith.no/xmlstds/epikrise/2006-09-23 Epikrise-v1.1.xsd\">   " +
                                    "       <Type V=\"E\" DN=\"Epikrise\" />    " +
                                    "       <MsgVersion>v1.1 2006-09-23</MsgVersion>    " +
                                    "       <MIGversion>v1.1 2006-09-23</MIGversion>    " +
                                    "       <GenDate V=\"2011-08-30T16:15:45\" />   " +
                                    "       <MsgId>61985521-e7c0-4db0-b596-23a625c97f7a</MsgId>  " +
                                    "       <ServRprt>  " +
                                    "           <ServType V=\"N\" DN=\"Ny\" />   " +
                                    "           <IssueDate V=\"2011-08-30T16:15:04\" />  " +
                                    "           <ApprDate V=\"2011-08-30T16:15:04\" />   " +
                                    "           <Status V=\"F\" DN=\"Endelig rapport\" />    " +
                                    "           <MsgDescr>Epikrise tannhelse</MsgDescr>  " +
                                    "           <ServProvId>bfe9d293-4cff-4399-a317-7d2c6e3d0a85</ServProvId> " +
                                    "           <ServReq> " +
                                    "               <ServType V=\"N\" DN=\"Ny\" /> " +
                                    "               <IssueDate V=\"2011-08-30T16:06:07\" /> " +
                                    "               <MsgDescr>1</MsgDescr> " +
                                    "               <Id>53ae86a3-4087-43f6-86cc-0c6dd6d36c00</Id> " +
                                    "           <Diagnosis>  " +
                                    "              <Concept V=\"K070\" S=\"2.16.578.1.12.4.1.1.7110\" DN=\"Betydelig anomali i kjevestørrelse\" />" +
                                    "          </Diagnosis>" +
                                    "          </ServReq> " +
                                    "           <Event> " +
                                    "               <ReportedEvent> " +
                                    "           <StartDateTime V=\"2011-08-30T00:00:00\" /> " +
                                    "           <EndDateTime V=\"2011-08-30T00:00:00\" /> " +
                                    "           </ReportedEvent> " +
                                    "               <ServType V=\"N\" DN=\"Ny\" /> " +
                                    "               <Id>1</Id> " +
                                    "               <Service> " +
                                    "                   <AdmCat V=\"3\" DN=\"Poliklinisk omsorg\" /> " +
                                    "           </Service> " +
                                    "               <RelServProvider> " +
                                    "                   <Relation V=\"AHP\" DN=\"Ansvarlig helsepersonell\" /> " +
                                    "               <HCP> " +
                                    "                   <HCProf> " +
                                    "   <Name>Berit Bakke</Name> " +
                                    "</HCProf> " +
                                    "               </HCP> " +
                                    "           </RelServProvider> " +
                                    "               <InfItem> " +
                                    "                   <Observation> " +
                                    "                       <Description xmlns:q1=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q1:string\">hej på dig</Description> " +
                                    "               </Observation> " +
                                    "                   <Type V=\"CAVE\" DN=\"Cave-opplysninger\" /> " +
                                    "           </InfItem> " +
                                    "               <InfItem> " +
                                    "                   <Observation> " +
                                    "                       <Description xmlns:q2=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q2:string\">30.08.2011   " +
                                    "[a] Ny tann 2011-08-30 - Tann 1+   " +
                                    "[a] Ny tann 2011-08-30 - Tann 2+   " +
                                    "[a] Ny tann 2011-08-30 - Tann 3+   " +
                                    "[a] Ny tann 2011-08-30 - Tann 4+   " +
                                    "[a] Ny tann 2011-08-30 - Tann 5+   " +
                                    "[a] Ny tann 2011-08-30 - Tann 6+   " +
                                    "[a] Ny tann 2011-08-30 - Tann 7+   " +
                                    "[a] Ny tann 2011-08-30 - Tann +1   " +
                                    "[a] Ny tann 2011-08-30 - Tann +2   " +
                                    "[a] Ny tann 2011-08-30 - Tann +3   " +
                                    "[a] Ny tann 2011-08-30 - Tann +4   " +
                                    "[a] Ny tann 2011-08-30 - Tann +5   " +
                                    "[a] Ny tann 2011-08-30 - Tann +6   " +
                                    "[a] Ny tann 2011-08-30 - Tann +7   " +
                                    "[a] Ny tann 2011-08-30 - Tann -1   " +
                                    "[a] Ny tann 2011-08-30 - Tann -2   " +
                                    "[a] Ny tann 2011-08-30 - Tann -3   " +
                                    "[a] Ny tann 2011-08-30 - Tann -4   " +
                                    "[a] Ny tann 2011-08-30 - Tann -5   " +
                                    "[a] Ny tann 2011-08-30 - Tann -6   " +
                                    "[a] Ny tann 2011-08-30 - Tann -7   " +
                                    "[a] Ny tann 2011-08-30 - Tann 1-   " +
                                    "[a] Ny tann 2011-08-30 - Tann 2-   " +
                                    "[a] Ny tann 2011-08-30 - Tann 3-   " +
                                    "[a] Ny tann 2011-08-30 - Tann 4-   " +
                                    "[a] Ny tann 2011-08-30 - Tann 5-   " +
                                    "[a] Ny tann 2011-08-30 - Tann 6-   " +
                                    "[a] Ny tann 2011-08-30 - Tann 7-   </Description>     " +
                                    "               </Observation> " +
                                    "                   <Type V=\"FUNN\" DN=\"Funn/undersøkelsesresultat\" /> " +
                                    "           </InfItem> " +
                                    "               <InfItem> " +
                                    "                   <Observation> " +
                                    "                       <Description xmlns:q3=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q3:string\">hej på dig</Description> " +
                                    "               </Observation> " +
                                    "                   <Type V=\"ANAM\" DN=\"Sykehistorie\" /> " +
                                    "               </InfItem> " +
                                    "               <InfItem> " +
                                    "                   <Observation> " +
                                    "                       <CodedDescr> " +
                                    "                    <Concept V=\"K080\" S=\"2.16.578.1.12.4.1.1.7110\" DN=\"Tap av tenner som følge av systemiske årsaker\" /> " +
                                    "                </CodedDescr> " +
                                    "               </Observation> " +
                                    "                   <Type V=\"H\" DN=\"Hoveddiagnose\" /> " +
                                    "               </InfItem> " +
                                    "               <Comment> " +
                                    "                   <Heading V=\"AH\" DN=\"Årsak til henvisning\" /> " +
                                    "           <TextResultValue xmlns:q4=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q4:string\">hej på dig</TextResultValue> " +
                                    "       </Comment> " +
                                    "               <Comment> " +
                                    "                   <Heading V=\"FO\" DN=\"Forløp og behandling\" /> " +
                                    "           <TextResultValue xmlns:q5=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q5:string\">hej på dig</TextResultValue> " +
                                    "       </Comment> " +
                                    "               <Comment> " +
                                    "                   <Heading V=\"VU\" DN=\"Vurdering\" /> " +
                                    "                   <TextResultValue xmlns:q6=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q6:string\">hej på dig</TextResultValue> " +
                                    "       </Comment> " +
                                    "               <Comment> " +
                                    "                   <Heading V=\"IP\" DN=\"Informasjon til pasient/pårørende\" /> " +
                                    "                   <TextResultValue xmlns:q7=\"http://www.w3.org/2001/XMLSchema\" xsi:type=\"q7:string\">hej på dig</TextResultValue> " +
                                    "       </Comment> " +
                                    "   </Event> " +
                                    "           <Patient> " +
                                    "               <Name>Nils,  Prøvesen</Name> " +
                                    "       <OffId>01010112345</OffId> " +
                                    "               <TypeOffId V=\"FNR\" DN=\"Fødselsnummer\" /> " +
                                    "               <PatRelHCP> " +
                                    "                   <Relation V=\"FLE\" DN=\"Fastlege\" /> " +
                                    "                   <Role V=\"PRH\" DN=\"Pasientrelatert helsetjenesteenhet\" /> " +
                                    "                   <HCP> " +
                                    "                   <HCProf> " +
                                    "                   <Name>Hej Anna</Name> " +
                                    "                   <Id>Hej Anna</Id> " +
                                    "               <TypeId V=\"HPR\" DN=\"Helsepersonellnummer\" /> " +
                                    "           </HCProf> " +
                                    "       </HCP> " +
                                    "   </PatRelHCP> " +
                                    "               <Address> " +
                                    "                   <Type V=\"H\" DN=\"Bostedsadresse\" /> " +
                                    "                   <StreetAdr>Hej</StreetAdr> " +
                                    "                   <City /> " +
                                    "               </Address> " +
                                    "       </Patient> " +
                                    "           <ServProvider> " +
                                    "               <Role V=\"SPR\" DN=\"Tjenesteyter\" /> " +
                                    "               <HCP> " +
                                    "                   <Inst> " +
                                    "                       <Name>Fylke 1</Name> " +
                                    "                       <Id>" + organisationId + "</Id> " +
                                    "               <TypeId V=\"ENH\" DN=\"Organisasjonsnummeret i  Enhetsregister\" />  " +
                                    "          <Dept>" +
                                    "          <Name>Berits tandvard</Name>" +
                                    "          <Id>" + businessId + "</Id> " +
                                    "              <TypeId V=\"HER\" DN=\"Her-id\" />" +
                                    "              </Dept> " +
                                    "          <HCPerson>" +
                                    "          <Name>Berit Bakke</Name> " +
                                    "          <Id>" + employeeId + "</Id> " +
                                    "              <TypeId V=\"HER\" DN=\"Her-id\" />" +
                                    "              </HCPerson> " +
                                    "           </Inst> " +
                                    "       </HCP> " +
                                    "   </ServProvider> " +
                                    "       <Requester>" +
                                    "       <Role V=\"REQ\" DN=\"Rekvirent\" />" +
                                    "       <HCP>" +
                                    "       <Inst>" +
                                    "       <Name>Fylke 1</Name>" +
                                    "       <Id>112233</Id> " +
                                    "       <TypeId V=\"ENH\" DN=\"Organisasjonsnummeret i  Enhetsregister\" />  " +
                                    "       <Dept>" +
                                    "       <Name>Distriktstannklinikken i Lillevik</Name> " +
                                    "       <Id>654321</Id> " +
                                    "       <TypeId V=\"HER\" DN=\"Her-id\" />" +
                                    "       </Dept> " +
                                    "       <HCPerson>" +
                                    "       <Name>Berit Bakke</Name> " +
                                    "       <Id>123456</Id> " +
                                    "       <TypeId V=\"HER\" DN=\"Her-id\" />" +
                                    "       </HCPerson> " +
                                    "       </Inst>" +
                                    "       </HCP> " +
                                    "       </Requester>" +
                                    "           <RefDoc>" +
                                    "       <IssueDate V=\"2009-07-14T07:32:38\" />" +
                                    "       <MsgType V=\"A\" DN=\"Vedlegg\" /> " +
                                    "       <MimeType>image/jpeg</MimeType>" +
                                    "       <Description>Chrysanthemum.jpg</Description>" +
                                    "       <Content>" +
                                    "       <Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\"" +
                                    "       xmlns=\"http://www.kith.no/xmlstds/base64container\" " +
                                    "       xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"></Base64Container>" +
                                    "       </Content>" +
                                    "       </RefDoc> " +
                                    "   </ServRprt> " +
                                    " </Message> " +
                                    "    ";
                    break;
                // For this type and the next, recipientID is inserted directly into
                // OriginalMsgId/Id, whatever recipientType was chosen. The recipient-type switch
                // therefore has no effect on these two templates.
                case ExternalMessageTypesEnum.TreatmentAccountResponse: // APPREC situation 9. Approved TransactionResponse
                    messageBody = " <AppRec xmlns=\"http://www.kith.no/xmlstds/apprec/2004-11-21\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema.xsd\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\"" +
                                    "    xsi:schemaLocation=\"http://www.kith.no/xmlstds/apprec/2004-11-21 AppRec-v1-2004-11-21.xsd\">" +
                                    "<MsgType V=\"APPREC\" />" +
                                    "   <MIGversion>1.0 2004-11-21</MIGversion>" +
                                    "   <GenDate>2010-06-21T08:26:08.987+02:00</GenDate>" +
                                    "   <Id>100621082624314OPUS.1</Id>" +
                                    "   <Sender>" +
                                    "       <HCP>" +
                                    "           <Inst>" +
                                    "           <Name>ARBEIDS- OG VELFERDSETATEN</Name>" +
                                    "               <Id>889640782</Id>" +
                                    "               <TypeId V=\"ENH\" />" +
                                    "               <Dept>" +
                                    "               <Name>Kontrollsystem</Name>" +
                                    "               </Dept>" +
                                    "           </Inst>" +
                                    "       </HCP>" +
                                    "   </Sender>" +
                                    "   <Receiver>" +
                                    "       <HCP>" +
                                    "           <Inst />" +
                                    "       </HCP>" +
                                    "   </Receiver>" +
                                    "<Status DN=\"OK\" V=\"1\" />" +
                                    "   <OriginalMsgId>" +
                                    "       <MsgType DN=\"Tannlegeoppgjørsmelding\" V=\"TOM\" />" +
                                    "       <IssueDate>2010-06-21T08:26:28</IssueDate>" +
                                    "       <Id>" + recipientID + "</Id>" +
                                    "   </OriginalMsgId>" +
                                    "</AppRec>   ";
                    break;
                // The ID is placed the same way as in the template above. This one differs by its
                // Status element and an added Error element.
                case ExternalMessageTypesEnum.TreatmentAccountError: // APPREC situation 8. TransactionResponse with error
                    messageBody = "<AppRec xmlns=\"http://www.kith.no/xmlstds/apprec/2004-11-21\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema.xsd\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xsi:schemaLocation=\"http://www.kith.no/xmlstds/apprec/2004-11-21 AppRec-v1-2004-11-21.xsd\"><MsgType V=\"APPREC\" />" +
                                    " <MIGversion>1.0 2004-11-21</MIGversion><GenDate>2010-01-22T15:46:22.243+01:00</GenDate><Id>100122154620114ULST.1</Id><Sender><HCP>" +
                                    "    <Inst>" +
                                    "    <Name>ARBEIDS- OG VELFERDSETATEN</Name>" +
                                    "    <Id>889640782</Id>" +
                                    "    <TypeId V=\"ENH\" />" +
                                    "    <Dept>" +
                                    "        <Name>Kontrollsystem</Name>" +
                                    "    </Dept>" +
                                    "    </Inst>" +
                                    "</HCP></Sender><Receiver><HCP>" +
                                    "    <Inst />" +
                                    "</HCP></Receiver><Status DN=\"OK, feil i delmelding\" V=\"3\" /><Error DN=\"Behandlingsform 1 krever at medisinsk tilstand blir oppgitt.\" OT=\"2986\" S=\"2.16.578.1.12.4.1.1.8223\" V=\"1220\" /><OriginalMsgId><MsgType DN=\"Tannlegeoppgjørsmelding\" V=\"TOM\" /><IssueDate>2010-01-21T15:09:51</IssueDate><Id>" + recipientID + "</Id></OriginalMsgId></AppRec>";
                    break;
                // These five types leave messageBody empty, so nothing is sent and no warning is
                // logged. Only types outside this list reach the default branch and its warning.
                case ExternalMessageTypesEnum.TreatmentRequestAccepted://Exists in OPUS, but not Galbemex
                    break;
                case ExternalMessageTypesEnum.TreatmentRequestDeclined://Exists in OPUS, but not Galbemex
                    break;
                case ExternalMessageTypesEnum.TreatmentAccountRequest://NOT Galbemex, Sendt from OPUS
                    break;
                case ExternalMessageTypesEnum.TreatmentRequest://NOT dentist, sent form OPUS
                    break;
                case ExternalMessageTypesEnum.TreatmentObjective://NOT dentist, sent from OPUS
                    break;
                default:
                    _logger.Warn("DEBUG: Can't create a Message object for messagetype: " + messageType.ToString());
                    break;
            }

            // The Message object is created even when there is no body, but it is used only inside
            // the check below.
            OPUS.BusinessLogic.DataContracts.Message message = new Message();

            // An empty body means the type has no template, and the method ends here without
            // calling TransferMessage.
            if (!string.IsNullOrEmpty(messageBody))
            {
                // Translate the XML to bytes and encode as Base64string, and fill in MessageBase64
                byte[] messageasBytes = null;
                // The XML is encoded as UTF-8 before Base64, so characters such as ø and å in the
                // templates survive the encoding. The result goes into MessageBase64.
                messageasBytes = System.Text.Encoding.UTF8.GetBytes(messageBody);
                message.MessageBase64 = Convert.ToBase64String(messageasBytes);
                _logger.Debug("Starting test transfer of message (" + messageType.ToString() + ")");
                // The response from TransferMessage is not inspected, so a rejected test message
                // shows up only through the error entries TransferMessage writes to the log.
                this.TransferMessage(message);
                _logger.Debug("Test transfer completed");
            }
        }

        /// <summary>
        /// Starts at most one background loop that reloads the target systems every hour. The
        /// return value tells whether a new loop was started.
        /// </summary>
        public bool StartAutoRefreshingTargetSystems()
        {
            // Without multiple databases there is nothing to refresh, so no loop is started and
            // false is returned.
            if (!Properties.Settings.Default.HasMultipleDatabases)
            {
                // This should never have to be tested... but for those extreme cases, oh... yes... someone manually enabled
                // checking for HERIDs even though they were not needed.
                //... something like that anyway....
                _logger.Warn("The service has NOT been configured for handling multiple databases. Auto-refresh will not start.");
                return false;
            }
            
            // A task already stored here means a second start is refused.
            // StopAutoRefreshingTargetSystems must run first to clear the field and allow a
            // restart.
            if (_loopLookingForHERID!=null)
            {
                // Already running. Inform the log. Just in case someone does strange things with the service.
                // That is what logging is all about! Maybe nothing wrong could be happening here....
                _logger.Warn("Auto-refresh for targetsystems/tecipient-Ids is already running");
                return false;
            }

                // Each start creates a new token source. Its token is read by the loop and is also
                // passed to StartNew.
                tokenSource = new CancellationTokenSource();
                var token = tokenSource.Token;

                _logger.Info("Starting thread refreshing recipient-Ids");
                _loopLookingForHERID = Task.Factory.StartNew(() =>
                {
                    try
                    {
                        //This thread will never die until cancelled.
                        //Thats the whole point of making a MessageService instead of a simple c# module.
                        while (!token.IsCancellationRequested)
                        {
                            // Each cycle waits first and reloads afterwards, so the first reload
                            // happens one hour after the start, not immediately.
                            TimeSpan interval = new TimeSpan(1, 0, 0); // 1 hour
                            _logger.Info("Next refresh of targetsystems/recipient-Ids is scheduled to occur " + DateTime.Now.Add(interval).ToString());
                            //By sleeping as little as possible we have good responstime in here.
                            for (int i = 0; i < interval.TotalSeconds; i++)
                            {
                                // Sleeping in one-second steps, 3600 of them per hour, means a
                                // cancellation is noticed within about a second instead of only
                                // after the full hour.
                                Thread.Sleep(1000);
                                if (token.IsCancellationRequested)
                                {
                                    _logger.Info("Stopping thread refreshing recipient-Ids. Cancelled during sleep period");
                                    // Returning here still runs the finally block below, so this
                                    // exit is logged as well.
                                    return;
                                }
                            }
                            //Start checking for recipients here
                            _logger.Info("Requesting update of the receipent IDs");
                            // An exception from the reload leaves the while loop through the catch
                            // below, so refreshing stops. The finished task stays in
                            // _loopLookingForHERID, so StopAutoRefreshingTargetSystems must be
                            // called before a new start is accepted.
                            _targetSystems.ReloadTargetSystems();
                            _logger.Info("Finished refreshing receipent IDs");
                        }
                    }
                    catch (Exception ex)
                    {
                        _logger.Error("Problem with thread checking for new Recipient-Ids: ", ex);
                    }
                    finally
                    {
                        _logger.Info("Thread refreshing recipient-Ids has exited.");
                    }
                }, token);
                return true;
            
        }

        /// <summary>
        /// Cancels the loop and blocks until it has finished, which can take about a second because
        /// of the one-second sleep steps. It then clears the task so a later start is allowed. If
        /// no loop was ever started, it does nothing.
        /// </summary>
        public void StopAutoRefreshingTargetSystems()
        {
            if (tokenSource != null)
            {
                tokenSource.Cancel();
            }

            if (_loopLookingForHERID != null)
            {
                _logger.Info("Stopping thread handling refreshing Recipient-Ids");
                // Waiting before Dispose matters, because a Task may be disposed only after it has
                // completed.
                Task.WaitAll(_loopLookingForHERID);
                _loopLookingForHERID.Dispose();
                _loopLookingForHERID = null;
            }
        }

        /// <summary>
        /// Stops further ticks by disabling the timer. A read task already started by AutoRead
        /// keeps running until it ends on its own.
        /// </summary>
        public void StopAutoRead()
        {
            if (_autoReadTimer.Enabled)
            {
                _autoReadTimer.Enabled = false;
                _logger.Info("Auto read stopped.");
            }
        }

        /// <summary>
        /// INavetReceiver Methods
        /// </summary>

        // Receive path to announcement file.
        public bool HandleNavetAnnouncementFile(string path)
        {
            // The path is stored in pathToAnnouncementFile and processed on the calling thread, so
            // the caller is released only after handling and renaming are finished. Failures
            // inside processing are logged by the worker method and do not change the value
            // returned here.
            try
            {
                _logger.Info("Received path to announcement file:" + Environment.NewLine + path);

                pathToAnnouncementFile = path;
                ProcessNavetAnnouncementFileBackground();
                _logger.Info("Releasing caller that triggered the service...");
                return true;
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error starting announcement file process: ", ex);
                // false is returned only when something in this method itself throws.
                return false;
            }
        }

        // Create an in-file from Opus data
        public void CreateInFile(string path, string orderID, string runWhenOK, string runWhenFailed)
        {
            // Copies the four arguments into the shared fields, then starts a dedicated thread
            // that reads them, and returns without waiting. The fields must be set before Start
            // because the thread takes no parameters and reads them when it runs. The outcome
            // appears only in the log.
            try
            {
                _logger.Info("Received path to file:" + Environment.NewLine + path);
                _logger.Info("Received OrderID:" + Environment.NewLine + orderID);
                _logger.Info("Starting workerthread to create file...");

                pathToInFile = path;
                OrderID = orderID;
                RunWhenOK = runWhenOK;
                RunWhenFailed = runWhenFailed;

                // This is a plain foreground Thread rather than a pool task, so the process keeps
                // running until the file has been created.
                Thread workerThread = new Thread(ProcessCreateInFileBackground);
                workerThread.Start();

                _logger.Info("Releasing caller that triggered the service...");
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error starting creating file process: ", ex);
            }
        }

        // Send an in-file to Navet
        public void SendInFileToNavet()
        {
            // Starts the send on its own thread and returns at once. No arguments or shared fields
            // are involved, and any error appears only in the log.
            try
            {
                _logger.Info("Received call to send infile to Navet.");
                _logger.Info("Starting workerthread to process file...");

                Thread workerThread = new Thread(GenerateNavetInFileBackground);
                workerThread.Start();

                _logger.Info("Releasing caller that triggered the service...");
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error starting infile process: ", ex);
            }
        }

        /// <summary>
        /// Works on the path last stored by HandleNavetAnnouncementFile and hands it to
        /// ExternalMessages together with a fixed second argument. On success it renames the file
        /// with a time-stamp suffix.
        /// </summary>
        private void ProcessNavetAnnouncementFileBackground()
        {
            try
            {
                Stopwatch stopWatch = new Stopwatch();
                stopWatch.Reset();
                stopWatch.Start();

                _logger.Info("Workerthread started. Starting process of announcement file...");
                // If handling throws, the rename below is skipped and the file keeps its original
                // name.
                ExternalMessages.HandleNavetAnnouncementFile(pathToAnnouncementFile, -2);

                // The elapsed time covers only the handling call and is logged in seconds.
                _logger.Info("Announcement file processed successfully. Time: " + stopWatch.Elapsed.TotalSeconds.ToString() + " seconds.");

                // Rename the file, so we don't process the same file multiple times.
                string renamedFile = pathToAnnouncementFile + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss");
                _logger.Info("Renaming processed file: " + pathToAnnouncementFile + " > " + renamedFile);
                // The suffix has the form _yyyyMMdd_HHmmss, so in.txt becomes in.txt_ followed by
                // the date and time. File.Move throws if a file with that name already exists, and
                // that exception ends in the catch below.
                File.Move(pathToAnnouncementFile, renamedFile);
                _logger.Info("Renaming successful.");

                _logger.Info("Processing complete.");
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error on worker thread processing announcement file: ", ex);
            }
        }

        /// <summary>
        /// Runs on the thread started by CreateInFile and reads the four fields that method set.
        /// Every exception is caught and logged, because an unhandled exception on a plain thread
        /// would end the whole process.
        /// </summary>
        private void ProcessCreateInFileBackground()
        {
            try
            {
                Stopwatch stopWatch = new Stopwatch();
                stopWatch.Reset();
                stopWatch.Start();

                _logger.Info("Workerthread started. Starting to create infile...");
                ExternalMessages.CreateInFile(pathToInFile, OrderID, RunWhenOK, RunWhenFailed);

                _logger.Info("Infile created successfully. Time: " + stopWatch.Elapsed.TotalSeconds.ToString() + " seconds.");
                _logger.Info("Processing complete.");
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error on worker thread creating infile: ", ex);
            }
        }

        /// <summary>
        /// Runs on the thread started by SendInFileToNavet. The catch keeps a failed send from
        /// ending the process, for the same reason as the worker above.
        /// </summary>
        private void GenerateNavetInFileBackground()
        {
            try
            {
                Stopwatch stopWatch = new Stopwatch();
                stopWatch.Reset();
                stopWatch.Start();

                _logger.Info("Workerthread started. Starting process to send infile...");
                ExternalMessages.SendInFileToNavet();

                _logger.Info("Infile sent successfully. Time: " + stopWatch.Elapsed.TotalSeconds.ToString() + " seconds.");
                _logger.Info("Processing complete.");
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error on worker thread sending infile to Navet: ", ex);
            }

        }

        /// <summary>
        /// Each tick disables the timer, sets the interval to the next read window, starts the
        /// read, and enables the timer again in finally, so a failing read still leaves the next
        /// tick scheduled.
        /// </summary>
        private void AutoReadTimer_Elapsed(object sender, ElapsedEventArgs e)
        {
            // Disabling first keeps the timer from firing again while the interval is being
            // changed and the read is being started.
            _autoReadTimer.Enabled = false;

            // The interval is set before AutoRead runs, so the schedule that AutoRead logs already
            // refers to the next window.
            _autoReadTimer.Interval = GetAutoReadTimerInterval();
            try
            {
                AutoRead();
            }
            catch (Exception ex)
            {
                _logger.Error("Unexpected error on AutoRead timer: ", ex);
            }
            finally
            {
                // Enabling the timer again starts a fresh countdown with the new interval.
                _autoReadTimer.Enabled = true;
            }
        }
        /// <summary>
        /// AutoRead is used to read messages when deployed to a low risk (of performance issues) time of day.
        /// </summary>
        private void AutoRead()
        {
            // Because the systems are reloaded on every tick, systems added to or removed from the
            // configuration take effect at the next read without a service restart.
            _autoRead.ReloadAutoReadSystems();  // read systems again before each read

            // With no systems, no task is started, but the next scheduled time is still logged.
            if (_autoRead.AutoReadSystems.Count == 0)
            {
                _logger.Info("Auto read scheduled at " + DateTime.Now.AddMilliseconds(_autoReadTimer.Interval).ToString("yyyy-MM-dd HH:mm:ss"));
                return;
            }
            // The reading runs on a pool task, so the timer handler returns and enables the timer
            // again without waiting for the reads to finish.
            Task.Factory.StartNew(() =>
            {
                // We need to set the culture here, for co-workers who uses other cultures for testing. 
                // The culture has to be nb-NO for Common.Subscriber.IncomingMessage.ReaderClient.ReadMessage to read announcements correctly.
                CultureInfo originalCulture = Thread.CurrentThread.CurrentUICulture;
                // The second argument lets the user's overrides of that culture's settings apply.
                // The thread's original culture is saved just above and put back at the end.
                Thread.CurrentThread.CurrentUICulture = new CultureInfo("nb-no", true);

                _logger.Info("Auto read started.");

                string maskedPassword;
                // Systems are read one after another on this single task. An exception for one
                // system is logged and the loop moves on to the next.
                foreach (string connectionString in _autoRead.AutoReadSystems)
                {
                    try
                    {
                        // The masked form from AutoRead is wrapped in brackets and used both as
                        // the log label and as the label passed to Read.
                        maskedPassword = "[" + _autoRead.MaskedPassword(connectionString) + "]";
                        _logger.Info("Auto read starts for " + maskedPassword);
                        _autoRead.Read(connectionString, maskedPassword);
                    }
                    catch (Exception ex)
                    {
                        _logger.Error("Unexpected error on thread AutoRead: ", ex);
                    }
                }

                _logger.Info("Auto read ended.");
                _logger.Info("Auto read scheduled at " + DateTime.Now.AddMilliseconds(_autoReadTimer.Interval).ToString("yyyy-MM-dd HH:mm:ss"));

                // Set back the original culture for this work thread to be recycled via threadpool.
                Thread.CurrentThread.CurrentUICulture = originalCulture;
            });
        }
        /// <summary>
        /// Returns the milliseconds from now until a random minute in the next read window. Windows
        /// start at 05, 14 and 17 o'clock, and the minute is 1 to 30. Only the hour is compared, so
        /// at 13:59 the next run falls between 14:01 and 14:30 the same day, and from 17:00 onward
        /// it falls in the 05 window of the next day. Example: at 10:15 with Next returning 12, the
        /// run is at 14:13 and the result is 14,280,000 ms.
        /// </summary>
        private double GetAutoReadTimerInterval()
        {
            #region Auto Read is random between 05:01 - 05:30, 14:01 - 14:30, and 17:01 - 17:30. Nobody is working at the dentist during these hours!

            DateTime now = DateTime.Now;

            int year = now.Year;
            int month = now.Month;
            int day = now.Day;
            int hour = now.Hour;

            bool tomorrow = false;
            int hourStart = 0;

            if (hour < 5)
            {
                hourStart = 5;
            }
            else
            {
                if (hour < 14)
                {
                    hourStart = 14;
                }
                else
                {
                    if (hour < 17)
                    {
                        hourStart = 17;
                    }
                    else
                    {
                        tomorrow = true;
                        hourStart = 5;
                    }
                }
            }
            // Next(0, 30) returns 0 to 29, and the +1 below shifts this to minutes 1 to 30.
            int minute = (new Random()).Next(0, 30);
            // The date is built from today's values and the extra day is added afterwards, so
            // month and year ends are handled by AddDays and never by an invalid day number.
            DateTime runtime = new DateTime(year, month, day, hourStart, minute + 1, 0);

            if (tomorrow)
                runtime = runtime.AddDays(1);

            // The result is always positive, because the chosen hour is later than the current one
            // or lies on the next day.
            return runtime.Subtract(now).TotalMilliseconds;
            #endregion
        }

        

        #region OnlineBookingServices
            /// <summary>
            /// Each online booking operation forwards to the matching static OnlineBookingServer
            /// method. An exception is logged and then rethrown with a bare throw, which keeps the
            /// original stack trace, so the failure still reaches the caller.
            /// </summary>
            public CheckPatientResponse CheckPatientExists(string personalNo)
            {
                try
                {
                    return OnlineBookingServer.CheckPatientExists(personalNo);
                }
                catch(Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public ClinicCollection GetClinics()
            {
                try
                {
                    // Only this booking operation writes a debug line on entry.
                    _logger.Debug("GetClinics() called.");
                    return OnlineBookingServer.GetClinics();
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public TreaterCollection GetTreatersByClinic(Clinic clinic)
            {
                try
                {
                    return OnlineBookingServer.GetTreatersByClinic(clinic);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public TreatmentCollection GetTreatmentsByClinic(Clinic clinic)
            {
                try
                {
                    return OnlineBookingServer.GetTreatmentsByClinic(clinic);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public TreatmentCollection GetTreatmentsByTreater(Clinic clinic, Treater treater)
            {
                try
                {
                    return OnlineBookingServer.GetTreatmentsByTreater(clinic, treater);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public BookingCollection GetFreeBookings(Booking booking, TimeSlot searchCriteria)
            {
                try
                {
                    // The booking and the time-slot criteria are passed on unchanged; the search
                    // for free bookings happens entirely in OnlineBookingServer.
                    return OnlineBookingServer.GetFreeBookings(booking, searchCriteria);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public BookingResponse CreateBooking(Booking booking)
            {
                try
                {
                    // Create, reschedule and cancel each return the server's BookingResponse as it
                    // is, with no checks added here.
                    return OnlineBookingServer.CreateBooking(booking);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public OnlineBookingSettings GetSettingsByClinic(Clinic clinic)
            {
                try
                {
                    return OnlineBookingServer.GetSettingsByClinic(clinic);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public OnlineBookingSettings GetSettingsByTreater(Treater treater)
            {
                try
                {
                    return OnlineBookingServer.GetSettingsByTreater(treater);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public BookingCollection GetBookingByPatient(Patient patient)
            {
                try
                {
                    return OnlineBookingServer.GetBookingByPatient(patient);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public BookingResponse RescheduleBooking(Booking booking)
            {
                try
                {
                    return OnlineBookingServer.RescheduleBooking(booking);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }

            public BookingResponse CancelBooking(Booking booking)
            {
                try
                {
                    return OnlineBookingServer.CancelBooking(booking);
                }
                catch (Exception ex)
                {
                    _logger.Error(ex);
                    throw;
                }
            }
        #endregion


        /// <summary>
        /// Use-case for the MessageService to respond to the HP application.
        /// </summary>
        /// <returns>The name of the machine on which the service is running</returns>
        public string Ping()
        {
            // Returns only the host name, so a caller can confirm that the service answers and see
            // which machine it runs on.
            return Environment.MachineName;
        }
    }
}
