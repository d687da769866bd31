/*
 * Implements the terminal adapter. Create builds the settings collection and file logging, Start
 * sets up the shared HTTP listener and a polling loop, and the request methods talk to the
 * terminal through Nexo handlers. Start must run before TerminalAddress, Open or Close are used,
 * because it sets applInfo and creates deviceSetup, and Close posts to deviceSetup["url"]. State
 * shared by all parts of the class includes CurrentTransaction, lastTransaction, serviceId and
 * requestParameters. Results and events reach the application through FireEvent, which posts
 * delegate objects to the SynchronizationContext captured in Start or runs them inline.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Diagnostics;
using System.Globalization;
using System.Reflection;
using System.Xml;
using System.Text;
using System.Xml.Linq;
using System.Collections.Specialized;
using System.Diagnostics.Eventing.Reader;
using System.Threading;
using System.Threading.Tasks;
using System.Collections.Concurrent;
using Newtonsoft.Json.Linq;
using NLog;
using NLog.Config;
using QuaroLin.Handlers;
using QuaroLin.Nexo;
using QuaroLin.NexoTypes;
namespace QuaroLin
{
    public partial class PAXTrmImp: ILorbeVelTrmIf_1, ILorbeVelTrmEvents_1, ITerminalObject
    {
        /// <summary>Whether LoggerSetup has been called at least once.</summary>
        internal static bool LoggerSetupDone = false;

        /// <summary>LoggerRule added by SetupLogger.</summary>
        internal static LoggingRule LoggingRule;

        /// <summary>The NExO HTTP listerner.</summary>
        internal static NexoHttpServer listener;

        /// <summary>The NLog logger.</summary>
        protected NLog.Logger logger;

        /// <summary>Collection of environemt settings, including logging trace path and level.</summary>
        internal NameValueCollection Config;


        /// <summary>The CancellationTokenSource for the message processing thread.</summary>
        protected CancellationTokenSource tokenSource;

        /// <summary>The CancellationToken for the message processing thread.</summary>
        protected CancellationToken cancelToken;

        /// <summary>
        /// The setup stored by GetPaymentInstrument. Its worker task is handed the setup of its
        /// own call.
        /// </summary>
        protected TransactionSetup transactionSetup;

        /// <summary>The network request queue</summary>
        private ConcurrentQueue<HttpWorkerParameters> trmRequestQ;

        /// <summary>
        /// A single slot holding the arguments of the last public fire-and-forget call. Each worker
        /// task is handed the parameter object of its own call.
        /// </summary>
        internal Object requestParameters;

        /// <summary>
        /// Counter behind getNewServiceId; Start resets it to 1, so the first id handed out
        /// afterwards is 2.
        /// </summary>
        protected int serviceId = 0;

        /// <summary>
        /// Backing field for CurrentStatus, whose setter fires a status event only when the value
        /// changes.
        /// </summary>
        protected TrmStatus _currentStatus;

        /// <summary>This is the link from Nexo reply delegates to adapter callback interface.</summary>
        internal ILorbevelTrmCallbackInterface CallbackInterface { get; set; }

        /// <summary>
        /// Read from Config on each access; Create fills it from the region of UICulture.
        /// </summary>
        internal string DefaultCurrency { get { return Config["DefaultCurrency"]; } }

        /// <summary>
        /// Set by OpenAsyncEx when applInfo.SaleCapabilities names CashierInput.
        /// </summary>
        public bool CashierInputSupported { get; internal set; }

        public LorbevelIfConfig IfConfig { get; set; }

        public string TerminalVersion                    { get; set; } = "";

        /// <summary>
        /// Terminal XML of the last payment or refund, stored at the end of each such call and used
        /// by ReverseLastAsync; a successful reversal sets it back to null.
        /// </summary>
        protected XElement lastTransaction = null;

        // ===========================================================================

        internal PAXTrmImp()
        {
            // Only the logger is set here; Create fills in configuration and callbacks.
            logger = NLog.LogManager.GetCurrentClassLogger();
        }

        /// <summary>Creates a terminal object from the interface configuration.</summary>
        public static ILorbeVelTrmIf_1 Create(LorbevelIfConfig cfg, ILorbevelTrmCallbackInterface callbackInterface)
        {
            // DefaultCurrency is the ISO currency symbol of the region named by UICulture, for
            // example sv-SE gives SEK; RegionInfo throws on a culture name it does not accept.
            NameValueCollection settings = new NameValueCollection
            {
                { "UICulture", cfg.UICulture },
                { "DefaultCurrency", new RegionInfo(cfg.UICulture).ISOCurrencySymbol },
                { "tracepath", cfg.LogPath },
                { "TerminalRxPort", cfg.TerminalRxPort.ToString() },
                { "loglevel", cfg.LogLevel.ToString() },
                { "filetransfer", "./filetransfer" }
            };
            // The flag is stored as the text yes or false.
            if (cfg.LogTerminalHandler)
            {
                settings.Add("LogTerminalHandler", "yes");
            }
            else
            {
                settings.Add("LogTerminalHandler", "false");
            }
            // Logging is configured before the instance exists; only the first Create in the
            // process adds the rule.
            SetupLogger(settings);
            PAXTrmImp terminal = new PAXTrmImp
            {
                IfConfig = cfg,
                Config = settings,
                ExpectSettlementData = cfg.DraftCapture,
                CallbackInterface = callbackInterface
            };
            return terminal;
        }

        /// <summary>Build a log rule to capture the log for all NIF actions. </summary>
        /// <param name="Config">Name-value dictionary of trace settings.</param>
        internal static void SetupLogger(NameValueCollection Config)
        {
            // The static flag makes this run once per process until RemoveLoggingRule resets it,
            // so later calls with other trace settings are ignored.
            if (!LoggerSetupDone)
            {
                /*
                * Configure logging
                */
                var logfile = new NLog.Targets.FileTarget
                {
                    Name = "Nif-logfile",
                    FileName = @Config["tracepath"] + "/Nif-current.log",
                    Encoding = Encoding.UTF8,
                    ArchiveEvery = NLog.Targets.FileArchivePeriod.Day,
                    ArchiveDateFormat = "yyyyMMdd",
                    ArchiveNumbering = NLog.Targets.ArchiveNumberingMode.Date,
                    ArchiveFileName = @Config["tracepath"] + "/Nif-{#}.log",
                    MaxArchiveFiles = 30,
                    ArchiveOldFileOnStartup = false,
                    Layout = "${time}: [${level:uppercase=true:padding=-5:fixedLength}]${threadid:padding=-3:fixedLength=true} [: ${message} :] ${logger} ",
                    KeepFileOpen = false
                };

                // Adds to any configuration already present instead of replacing it. The file
                // target writes Nif-current.log in tracepath and archives it daily as
                // Nif-<yyyyMMdd>.log, keeping 30 archives.
                var config = NLog.LogManager.Configuration ?? new LoggingConfiguration();
                var level = LogLevel.FromString(Config["loglevel"]);
                // One rule for every logger name at the configured minimum level; it is kept in
                // the static field so RemoveLoggingRule can remove exactly this rule.
                LoggingRule = new LoggingRule("*", level, logfile);
                config.LoggingRules.Add(LoggingRule);

                NLog.LogManager.Configuration = config;
                // Applies the new rule to loggers created earlier, including this class's own.
                NLog.LogManager.ReconfigExistingLoggers();
                LoggerSetupDone = true;
            }
        }


        internal static void RemoveLoggingRule()
        {
            // Clearing the flag lets the next SetupLogger add a fresh rule.
            if (LoggerSetupDone)
            {
                LoggingConfiguration loggingConfiguration = LogManager.Configuration;
                loggingConfiguration.LoggingRules.Remove(LoggingRule);
                LoggerSetupDone = false;
            }
        }

        /* The data dictionary. */
        public Dictionary<string, string> deviceSetup { get; set; }

        /// <summary>Thread of caller</summary>
        public System.Threading.SynchronizationContext callerThread { get; set; }

        /// <summary>
        /// Copied into each PaymentTransaction this class creates; Create sets it from the
        /// configuration's DraftCapture.
        /// </summary>
        public bool ExpectSettlementData { get; set; } = false;

        /// <summary>
        /// Handed to each message receiver as HostAddress; the empty default is passed on as it is.
        /// </summary>
        public string OverrideSpdhHostAddress                  { get; set; } = "";

        public TrmStatus CurrentStatus
        {
            get { return _currentStatus; }
            set
            {
                // Setting the same status again fires nothing.
                if (value != _currentStatus)
                {
                    _currentStatus = value;
                    var dlg = new NewStatusDelegateObject(OnNewStatus, _currentStatus);
                    // When isNull() reports true, the callback interface's EventCallback is
                    // attached as altDel; this reads CallbackInterface, so it must be set.
                    if (dlg.isNull())
                    {
                        dlg.altDel = new EventCallbackHandler(CallbackInterface.EventCallback);
                    }
                    FireEvent(dlg);
                }
            }
        }

        /// <summary>Saleapplication information</summary>
        public SaleApplInfo applInfo { get; set; }

        /// <summary>Null until the current transaction is received from hardware.</summary>
        internal IPaymentTransaction CurrentTransaction { get; set; }

        /// <summary>The message header extracted from a pollable service, for subsequent abort.</summary>
        public XElement AbortableServiceMessageHeader { get; set; }

        /// <summary>Retrieve a uniqueserviceId</summary>
        public int getNewServiceId()
        {
            // Pre-increment: the id is raised before it is returned, so consecutive calls after
            // Start give 2, 3, 4.
            return ++serviceId;
        }

        /// <summary>This is supposed to deliver the internal IP address prefix + port number to the caller.</summary>
        /// <seealso cref="TerminalAddressObtainedEvent"/>
        public string TerminalAddress
        {
            get
            {
                // deviceSetup is created by Start, so both the getter and the setter need Start to
                // have run.
                if (deviceSetup.ContainsKey("url"))
                {
                    return deviceSetup["url"].Substring(7);
                }
                return "";
            }
            set
            {
                logger.Info("Setting Terminal address " + value);
                deviceSetup["url"] = "http://" + value;
            }
        }

        /// <summary>Check whether to reattempt  outgoing request after Busy response.</summary>
        /// <param name="result">Response from previous request call.</param>
        /// <param name="attemptsSoFar">Number of attempts already made before this check.</param>
        /// <returns>False (indicating no more attempts) after fourth attempt</returns>
        private async Task<bool> IsRetryNeeded(NexoRequestResult result, int attemptsSoFar)
        {
            bool retryNeeded = false;
            // Only a Failure whose ErrorCondition equals the name of the Busy enum value can be
            // retried; any other result returns false at once.
            if (result.ResponseResult != NexoResponseResult.Failure
                || result.ErrorCondition != NexoTypes.ErrorConditionEnumeration.Busy.ToString()) return retryNeeded;
            // attemptsSoFar counts the attempt just made: 1, 2 and 3 lead to a one-second wait and
            // a retry, while 4 or more stop, so a request is tried at most four times.
            if (attemptsSoFar < 4)
            {
                retryNeeded = true;
                logger.Debug("Terminal responded 'Busy'. Delay retry 1000 msec");
                await FW4.Delay(1000);
            }

            return retryNeeded;
        }

        /// <summary>Abort a previous request or the current transaction.</summary>
        public void Abort()
        {
            logger.Debug("Abort() Begin");
            // No result callback follows: doAbort waits for AbortAsync and drops its result.
            Task.Factory.StartNew(doAbort);
            logger.Debug("Abort End");
        }

        private void doAbort()
        {
            var result = AbortAsync().Result;
        }

        public async Task<AbortRequestResult> AbortAsync()
        {
            logger.Debug("AbortAsync() Begin");
            AbortRequestResult result = new AbortRequestResult();
            // A stored abortable service header takes priority over the current transaction; with
            // neither, the freshly created result is returned without contacting the terminal.
            if (AbortableServiceMessageHeader !=null)
            {
                AbortRequestHandler handler = new
                        AbortRequestHandler{TerminalObj = this, AbortableServiceMessageHeader = AbortableServiceMessageHeader};
                result = await handler.AbortRequestHandlerAsync();
            }
            else if (CurrentTransaction != null)
            {
                result = await CurrentTransaction.AbortAsync();
                // The transaction is dropped only when the terminal accepts the abort; otherwise
                // it stays current.
                if (result.ResponseResult == NexoResponseResult.Success)
                {
                    CurrentTransaction = null;
                }
            }
            logger.Debug("AbortAsync() End");
            return result;
        }

        public async Task<AdminRequestResult> AdminAsync(AdminCommands adminCommand)
        {
            logger.Debug($"AdminAsync({adminCommand}) Begin");

            // The lookup happens before the try block, so its exception reaches the caller instead
            // of ResponseContent.
            Nexo.AdminRequest.ServiceIdentifications requestType = Admin2ServiceIdentifications[adminCommand];
            AdminRequestHandler adminRequestHandler = new
                     AdminRequestHandler{TerminalObj = this, ServiceIdentification = requestType};

            //Admin Stuff
            AdminRequestResult result = new AdminRequestResult();
            var requestTask = adminRequestHandler.AdminRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                // Only ResponseResult is taken from the handler's result.
                result.ResponseResult = nexoResult.ResponseResult;
            }
            catch (Exception e)
            {
                logger.Debug($"Exception when doing AdminRequest({requestType}): {e.Message}");
                result.ResponseContent = e.Message;
            }
            logger.Debug($"AdminAsync() End");
            return result;
        }

        /// <summary>
        /// Carries the Close flag to its worker task.
        /// </summary>
        internal class CloseParameter
        {
            public bool MaintenanceAllowed { get; set; }

            public CloseParameter()
            {
            }
        }

        public void Close(bool MaintenanceAllowed = true)
        {
            logger.Debug($"Close({MaintenanceAllowed}) Begin");
            var parameter = new CloseParameter{MaintenanceAllowed = MaintenanceAllowed};
            // Stores the parameter in the shared slot; the worker uses its own captured reference.
            requestParameters = parameter; 
            Task.Factory.StartNew(() => doClose(parameter));
            logger.Debug("Close() End");
        }

        private void doClose(CloseParameter closeParameter)
        {
            // A null parameter falls back to allowing maintenance.
            var maintenanceAllowed = closeParameter?.MaintenanceAllowed ?? true;
            var ev = CloseAsync(maintenanceAllowed).GetAwaiter();
        }

        public async Task CloseAsync(bool MaintenanceAllowed = true)
        {
            logger.Debug($"CloseAsync({MaintenanceAllowed}) Begin");
            // Builds the Nexo Logout request by hand: protocol 3.1, a new ServiceID from the
            // counter, SaleID 1, the POIID of applInfo, and the flag written as true or false in
            // lower case. Start must therefore have set applInfo.
            XElement msgToTrm = new System.Xml.Linq.XElement(
                                          XName.Get("SaleToPOIRequest"),

                                          new System.Xml.Linq.XElement(
                                                      XName.Get("MessageHeader"),
                                                      new XAttribute("ProtocolVersion", "3.1"),
                                                      new XAttribute("MessageClass", "Service"),
                                                      new XAttribute("MessageCategory", "Logout"),
                                                      new XAttribute("MessageType", "Request"),
                                                      new XAttribute("ServiceID", getNewServiceId()),
                                                      new XAttribute("SaleID", 1),
                                                      new XAttribute("POIID", applInfo.POIID)
                                          ),
                                          new XElement(XName.Get("LogoutRequest"),
                                              new XAttribute("MaintenanceAllowed", $"{MaintenanceAllowed}".ToLower()))
                              );
           
            NexoRequestPoster requests = new NexoRequestPoster();
            try
            {
                NexoRequestResult result = await
                        requests.PostAsync(deviceSetup["url"], new NexoMessage
                                {Payload = Encoding.UTF8.GetBytes(msgToTrm.ToString())});
                // The status becomes Closed only on an HTTP 200 reply; other replies and
                // exceptions leave it unchanged, and nothing is returned to the caller.
                if (HttpStatusCode.OK == result.StatusCode) CurrentStatus = TrmStatus.Closed;
            }
            catch (Exception e)
            {
                logger.Debug(e.Message);
            }
            logger.Debug("CloseAsync() End");
        }


        internal void _handleOperatorLanguage()
        {
            // Only an undefined operator language is derived; a language set by the application is
            // kept.
            if(applInfo.OperatorLanguage == OperatorLanguages.undefined)
            {
                // Takes the first two letters of UICulture. The codes nn and nb both map to no, so
                // nb-NO gives no, and a code that does not parse as OperatorLanguages falls back
                // to en.
                var lang = Config["UICulture"].Substring(0,2);
                if (lang == "nn" ||  lang == "nb")
                {  
                    lang = "no";
                }
                OperatorLanguages value;
                if (!Enum.TryParse(lang, out value))
                {
                    value = OperatorLanguages.en;
                }
                 applInfo.OperatorLanguage = value;

            }
        }

        /// <summary>Calling Start() starts event processor.
        ///   delegates will not arrive until SetPaymentInstrument() calls are made.
        ///   delegates may arrive even after Stop()
        ///   all memebers are reset to their init conditions.
        /// </summary>
        public void Start(SaleApplInfo appinfo = null)
        {
            // Version of the executing assembly file, appended to the software version below.
            var assemblyInfo = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location);
            var ver = assemblyInfo.FileVersion;

            // A null appinfo keeps the previous applInfo. If there was none, Start throws.
            if (appinfo != null) applInfo = appinfo;
            if (applInfo == null) throw new ArgumentNullException(nameof(appinfo));

            _handleOperatorLanguage();

            // These append rather than assign, so each Start on the same SaleApplInfo object adds
            // another suffix.
            applInfo.ApplicationName += $" - QuaroLin.{GetType().Name}";
            applInfo.SoftwareVersion += $" - {ver}";

            if (applInfo != null)
            {
                // Each Start creates a new queue and device dictionary that replace the previous
                // ones, including any stored url.
                trmRequestQ = new ConcurrentQueue<HttpWorkerParameters>();
                var MsgReceiverObj = new NexoReceiverObj{Q = trmRequestQ};
                serviceId = 1;
                deviceSetup = new Dictionary<string, string>();
                // Captured from the thread calling Start. FireEvent posts every event there, or
                // runs it inline when this is null, as on a thread without a context.
                callerThread = System.Threading.SynchronizationContext.Current;

                var cap = new List<SaleCapabilitiesEnum>{
                    SaleCapabilitiesEnum.CashierDisplay,
                    SaleCapabilitiesEnum.CashierError, 
                    SaleCapabilitiesEnum.CashierInput, 
                    SaleCapabilitiesEnum.CashierStatus, 
                    SaleCapabilitiesEnum.CustomerAssistance,
                    SaleCapabilitiesEnum.CustomerDisplay, 
                    SaleCapabilitiesEnum.CustomerError, 
                    SaleCapabilitiesEnum.POIReplication
                };
                // The listener starts only if SaleCapabilities names at least one of these eight
                // capabilities; otherwise Start returns with no listener or polling loop.
                bool ok = false;
                if (applInfo.SaleCapabilities != null)
                {
                    foreach (var c in cap)
                    {
                        if (applInfo.SaleCapabilities.Contains($"{c}"))
                        {
                            ok = true;
                            break;
                        }
                    }

                    if (ok)
                    {
                        // listener is static, so one server is shared by all instances and a later
                        // Start replaces the reference.
                        listener = NexoHttpServer.Create(Config);
                        listener.AddTerminal(applInfo.POIID, MsgReceiverObj);
                        listener.Start();
                        tokenSource = new CancellationTokenSource();
                        cancelToken = tokenSource.Token;

                        // Create a task so does not block client call
                        Task<Task> task = Task.Factory.StartNew(async () =>
                        {
                            while (!cancelToken.IsCancellationRequested)
                            {
                                // Checks the queue every 100 ms.
                                await FW4.Delay(100);
                                if (trmRequestQ.IsEmpty == false)
                                {
                                    // A new receiver per batch gets the CurrentTransaction
                                    // reference of this moment; a transaction created or cleared
                                    // later is not seen by this receiver.
                                    var receiver = new PAXMsgReceiver();
                                    receiver.Q = trmRequestQ;
                                    receiver.SyncContext = callerThread;
                                    receiver.CurrentTransaction = CurrentTransaction;
                                    receiver.DeviceSetup = deviceSetup;
                                    receiver.HostAddress = OverrideSpdhHostAddress;
                                    receiver.EventIf = this;
                                    receiver.Process();
                                }
                            }
                        }, tokenSource.Token);
                    }
                }
            }
        }

        /// <summary>Stop the receiver thread. 
        /// 
        ///</summary>
        public void Stop()
        {
            logger.Debug("Stop() Begin");
            // The listener and token are stopped only when a listener exists; the logging rule is
            // removed either way.
            if (listener != null)
            {
                listener.Stop();
                tokenSource.Cancel();
            }

            if (PAXTrmImp.LoggerSetupDone)
            {
                logger.Debug("Remove logging rule");
                PAXTrmImp.RemoveLoggingRule();
            }

        }

        /*  Events to caller  */
        public event RequestForInputEventHandler OnRequestForInput;
        /// <summary>
        /// These events are the primary targets of the delegate objects. Display, status, print and
        /// address events fall back to CallbackInterface.EventCallback when their delegate object's
        /// isNull() is true, and doFireEvent attaches the payment events.
        /// </summary>
        public event TerminalDisplayEventHandler OnTerminalDisplay;
        public event NewStatusEventHandler OnNewStatus;
        public event PaymentInstrumentEventHandler OnPaymentInstrument;
        public event PaymentResultEventHandler OnPaymentResult;
        public event PrintRequestEventHandler OnPrintRequest;
        public event TerminalAddressEventHandler OnTerminalAddressObtained;



        /// <summary>Client event hook-up for the caller to post this delegate to his calling thread. </summary>
        public void FireEvent(object state)
        {
            // Post is asynchronous, so with a captured context the event runs later on that
            // thread; without one it runs at once on the calling worker or receiver thread.
            if (callerThread != null)
            {
                callerThread.Post(new SendOrPostCallback(doFireEvent), state);
            }
            else
            {
                doFireEvent(state);
            }
        }

        internal void doFireEvent(object state)
        {
            /*
             * These delegates can carry an alternate delegate for DLL clients that hosts COM interface
             * and cannot take delegates with value parameters
             */
            var pdlg = state as PaymentInstrumentDelegateObject;
            // Payment instrument events always get OnPaymentInstrument, even when it has no
            // subscribers; payment results get OnPaymentResult only when it has one.
            if (pdlg != null)
            {
                pdlg.del = OnPaymentInstrument;
            }
            else
            {
                var presult = state as PaymentResultDelegateObject;
                if (presult != null && OnPaymentResult != null)
                {
                    presult.del = OnPaymentResult;
                }
            }

            // state must be a BaseDelegateObject; anything else gives null here and the next line
            // throws.
            var delObj = state as BaseDelegateObject;

            logger.Debug("CallDelegate: " + delObj.GetType().Name + " Begin");
            delObj.CallDelegate();
            logger.Debug("CallDelegate: " + delObj.GetType().Name + " End");
        }

        private void fireSyncRequestResult(Object result)
        {
            // Creating the delegate from CallbackInterface.SyncRequestResult needs
            // CallbackInterface to be set.
            var dlg = new SyncRequestDelegateObject()
                  {del = CallbackInterface.SyncRequestResult, Result = result};
            FireEvent(dlg);
        }
        /// <summary>
        /// Arguments for Open and OpenEx, handed to the worker task.
        /// </summary>
        public class OpenParameter
        {
            public string Poiid { get; set; }
            public string OperatorID { get; set; }
            public string ShiftNumber { get; set; }
            /// <summary>Creates a new OpenParameter.</summary>
            public OpenParameter()
            {
            }
        }
        public void Open(string POIID = null)
        {
            logger.Debug("Open() Begin");
            var parameter = new OpenParameter{Poiid = POIID};
            // The worker gets the captured parameter; the shared slot only serves the
            // parameterless doOpen.
            requestParameters = parameter;
            Task.Factory.StartNew(() => doOpen(parameter));      // queue work item
            logger.Debug("Open() End");
        }

        public void OpenEx(string POIID = null, string OperatorID = null, string ShiftNumber = null)
        {
            logger.Debug("OpenEx() Begin");
            var parameter = new OpenParameter{Poiid = POIID, OperatorID = OperatorID, ShiftNumber = ShiftNumber};
            requestParameters = parameter;
            Task.Factory.StartNew(() => doOpen(parameter));      // queue work item
            logger.Debug("OpenEx() End");
        }

        /// <summary>
        /// Runs an open with whatever the shared slot holds; if it is not an OpenParameter, nothing
        /// is sent.
        /// </summary>
        public void doOpen()
        {
            doOpen(requestParameters as OpenParameter);
        }

        private void doOpen(OpenParameter openParameter)
        {
            // A null parameter skips the login and sends no result, but the shared slot is still
            // cleared.
            if (openParameter != null)
            {
                var resultTask = OpenAsyncEx(openParameter.Poiid, openParameter.OperatorID, openParameter.ShiftNumber);
                // Blocks this pool thread until the login and any Busy wait are done.
                OpenResult result = resultTask.Result;
                fireSyncRequestResult(result);
            }

            requestParameters = null;
        }

        public bool SetPaymentInstrument(String paymentInstrument)
        {
            bool afterSaleTimeout = true;
            // A transaction for the keyed instrument is created only when none exists; with a
            // current transaction, paymentInstrument is not applied, and the method always returns
            // true.
            if (CurrentTransaction == null)
            {
                CurrentTransaction = new PaymentTransaction()
                                         {
                                             TerminalObj = this,
                                             ExpectSettlementData = ExpectSettlementData,
                                             KeyedPaymentInstrument = paymentInstrument,
                                             UICulture = Config["UICulture"],
                                             Currency  = Config["DefaultCurrency"]
                                         };
            }

            return afterSaleTimeout;
        }

        public void RequestForConfirmationEvent(string message, IConfirmationResult callback)
        {
            // Without a callback interface the confirmation request is not raised.
            if (CallbackInterface != null)
            {
                ConfirmationDelegateObject dlg = new ConfirmationDelegateObject(new ConfirmationEventHandler(CallbackInterface.ConfirmationHandler), message, callback);
                FireEvent(dlg);
            }
        }
    }
} // End namespace LorbeVelTrm
