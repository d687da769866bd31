/*
 * Drives a smart-card login to a remote e-prescription and e-archive service, then opens a patient
 * and a service event in that session and runs archive and dental-status commands inside it. Every
 * remote call builds a command request, calls Handle, and reads a Response whose error code
 * decides the next step. State is held in nullable fields for the login handshake, the confirmed
 * login, the opened patient and the opened service event. Those fields must be filled in that
 * order, because later requests take their session and context ids from earlier results. A hosted
 * browser window carries the interactive login, and its navigation events move the flow forward.
 */
using Rallavik.EPrescription.Finnish.Commands;
using Rallavik.EPrescription.Finnish.Commands.Archive;
using Rallavik.EPrescription.Finnish.Commands.Dental;
using Rallavik.EPrescription.Finnish.Commands.CodeSystem;
using Rallavik.EPrescription.Finnish.Commands.Prescription;
using Rallavik.EPrescription.Finnish.Commands.ServiceEvents;
using Rallavik.EPrescription.Finnish.Properties;
using log4net;
using System;
using System.Net;

using System.ComponentModel;
using System.Collections.Generic;
using System.IO.Pipes;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using System.Text;

namespace Rallavik.EPrescription.Finnish
{
  /// <summary>
  /// The static Instance method hands out one shared controller, but the constructor is public, so
  /// separate instances can also be created and each keeps its own session state.
  /// </summary>
  public class FinnishEPrescriptionController : IDisposable
  {
    /// <summary>
    /// One logger per class, named after the declaring type through reflection, so log output can
    /// be filtered by class name.
    /// </summary>
    private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
    private static FinnishEPrescriptionController _instance;
    /// <summary>
    /// Started once a patient is opened and stopped on logout or a forced session reset, always
    /// with the current login session id.
    /// </summary>
    private SignalRClient _signalRClient = new SignalRClient();
    /// <summary>
    /// Holds the last failure recorded by the LogError overloads, so callers that get only a bool
    /// or null back can read what went wrong.
    /// </summary>
    private ErrorDetails _errorDetails = new ErrorDetails();

    public static bool LogXmlToFile = false;
    public static string XmlLogFileName = @"C:\OpusLogFiles\era.txt";

    public bool HasOpenedWindow
    {
      get { return _hostWindow != null; }
    }

    /// <summary>
    /// Starts at -1, meaning unknown. GetUnsentPrescriptionCount overwrites it with the service's
    /// count, or sets it back to -1 when the query fails.
    /// </summary>
    public int UnsentPrescriptionCount { get; private set; }
    /// <summary>
    /// These flags only test whether the matching response field is non-null, so clearing a field
    /// locally, as ResetAndAbort does, makes them report false without any call to the service.
    /// </summary>
    public bool IsLoggedIn { get { return _loginData != null; } }
    public bool IsPatientOpened { get { return _openPatientData != null; } }
    public bool IsServiceEventOpened { get { return _openedServiceEvent != null; } }
    public int EmployeeActorID { get { return _employeeActorId; } }
    public int BusinessActorID { get { return _businessActorId; } }

    #region Sync with e-archive

    public ErrorDetails ErrorDetails { get { return _errorDetails; } }
    public static string UserDefinedBaseUri { get; set; }
    public static bool EArchiveIsActive { get; set; }

    /// <summary>
    /// Public delegate fields that the host assigns. Each new background worker is wired to them,
    /// and they are also invoked directly when the window closes, so both must be set before a
    /// service event is opened with callbacks.
    /// </summary>
    public DoWorkEventHandler SyncEArchive_DoWork;
    public RunWorkerCompletedEventHandler SyncEArchive_RunWorkerCompleted;

    /// <summary>
    /// Set by the sync code outside this class. The window-closing path polls it to wait for a
    /// running sync to finish.
    /// </summary>
    public bool IsSyncronizing { get; set; }

    /// <summary>
    /// Latches after the first 407 or 409 session error has been shown, so that later failures in
    /// the same session are not shown again. ClearSessionErrorMessageInfo resets it.
    /// </summary>
    public bool IsSessionErrorAlreadyDisplayed { get; set; }
    public ErrorResponse DisplayedSessionErrorNumber { get; set; }

    #endregion

    /// <summary>
    /// Result of StartLogin. Its EventId ties the validate, confirm and cancel calls to one login
    /// attempt, and its LoginUrl is loaded into the browser.
    /// </summary>
    private StartLogin.Response.SmartCardLoginResponse _handShakeData;
    /// <summary>
    /// Non-null only after a confirmed login. Its Confirm.SessionId goes into almost every later
    /// request.
    /// </summary>
    private Rallavik.EPrescription.Finnish.Commands.ConfirmLogin.Response _loginData;
    /// <summary>
    /// The currently open service event. Its ContextId is the context for archive and dental calls,
    /// and its ServiceEvent supplies the event id, times, author and organization.
    /// </summary>
    private Rallavik.EPrescription.Finnish.Commands.ServiceEvents.OpenServiceEvent.Response _openedServiceEvent;
    /// <summary>
    /// The opened patient. Its PatientContextId is needed to create, open, end, list and delete
    /// service events.
    /// </summary>
    private Rallavik.EPrescription.Finnish.Commands.OpenPatient.Response _openPatientData;
    /// <summary>
    /// Patient stored by SelectPatientAtLogin, which OnLoginComplete opens automatically once the
    /// login is confirmed.
    /// </summary>
    private PatientSelection _selectedPatientAtLogin;
    /// <summary>
    /// Both values are computed in OpenPatient and passed into every CreateServiceEvent request for
    /// that patient.
    /// </summary>
    private bool _isPatientUnderaged;
    private HealthcareUnderageDataRelease _dataReleaseToGuardian;
    /// <summary>
    /// Re-entrancy guard for OnRedirect's default branch, so a second LoginFailed redirect during
    /// the retry dialog or the restarted login does not raise another question.
    /// </summary>
    private bool _loginFailedReceived;
    /// <summary>
    /// Null whenever no browser window is shown. HasOpenedWindow and UpdateBrowserAddress rely on
    /// that, and the Closed handler clears it.
    /// </summary>
    private HostWindow _hostWindow;
    /// <summary>
    /// A new worker is created for every service event opened with callbacks.
    /// ClearEArchiveSyncWorker drops the reference.
    /// </summary>
    private BackgroundWorker _eArchiveSyncWorker;

    #region Events

    public event EventHandler LoginComplete;
    public event EventHandler<SentPrescriptionEventArgs> UnregisteredFound;
    public event EventHandler StartLoginFromOpus;
    public event EventHandler ActivatePreviousRequested;
    public event EventHandler<ServiceEventEventArgs> IsServiceEventEmpty;
    public event EventHandler<ServiceEventEventArgs> GetTodaysServiceEvent;
    #endregion

    #region Constructor

    public FinnishEPrescriptionController()
    {
      // -1 means no count has been fetched yet, which is the same value used for failed queries.
      UnsentPrescriptionCount = -1;
    }

    #endregion

    #region Setup parameters
    
    private string _employeeRegistrationNumber;
    private string _employeeFirstName;
    private string _employeeLastName;
    private int _employeeActorId;
    private string _businessKelaId;
    private int _businessActorId;
    private string _preferredLanguage;
    private bool _independentPractitioner;

    /// <summary>
    /// Must be called before StartLogin. The registration number is compared with the smart card's
    /// in ValidateInOpus, the employee names appear in the mismatch message, and the language and
    /// business id go into later requests.
    /// </summary>
    public void SetLoginData(string employeeRegistrationNumber,
      string employeeFirstName, string employeeLastName, int employeeActorId,
      string businessKelaId, int businessActorId,
      string preferredLanguage, bool independentPractitioner)
    {
      _employeeRegistrationNumber = employeeRegistrationNumber;
      _employeeFirstName = employeeFirstName;
      _employeeLastName = employeeLastName;
      _employeeActorId = employeeActorId;
      _businessKelaId = businessKelaId;
      _businessActorId = businessActorId;
      _preferredLanguage = preferredLanguage;
      _independentPractitioner = independentPractitioner;
      // For an independent practitioner the business id is blanked. ConfirmLogin then sends an
      // empty business id and StartLogin picks the independent-practitioner system id.
      if (_independentPractitioner)
      {
        _businessKelaId = "";
      }
    }

    #endregion

    #region Opus interface

    /// <summary>
    /// Lazily creates the shared controller on first call and returns the same object afterwards.
    /// </summary>
    public static FinnishEPrescriptionController Instance()
    {
      if (_instance == null)
      {
        _instance = new FinnishEPrescriptionController();
      }
      return _instance;
    }

    /// <summary>
    /// Requires an open service event. It reads the event id from the current open event and asks
    /// the host about it.
    /// </summary>
    private bool IsCurrentServiceEventEmptyInOpus()
    {
      return IsServiceEventEmptyInOpus(_openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId);
    }

    /// <summary>
    /// Asks the host application through the IsServiceEventEmpty event whether it holds any data
    /// for the event. With no subscriber, or if a handler throws, the answer is false, so callers
    /// treat the event as non-empty and delete nothing.
    /// </summary>
    private bool IsServiceEventEmptyInOpus(string serviceEventOid)
    {
      try
      {
        if (IsServiceEventEmpty != null)
        {
          ServiceEventEventArgs e = new ServiceEventEventArgs(serviceEventOid);
          IsServiceEventEmpty(this, e);
          return e.IsEmpty;
        }
        return false;
      }
      catch (Exception)
      {
        return false;
      }
    }

    /// <summary>
    /// Checks the archive side by opening the given event without callbacks and counting its
    /// entries in the three data views. The open replaces any current service event, and the close
    /// afterwards clears _openedServiceEvent, so no service event is open when this returns.
    /// </summary>
    private bool IsServiceEventEmptyInEra(string serviceEventOid)
    {
      try
      {
        // Passing false skips OnServiceEventOpened, so no unsent-count query and no background
        // sync starts for this temporary open.
        if (OpenServiceEvent(serviceEventOid, false)) //No recursive service event empty check
        {
          List<Entry> diagnoses = GetSavedEntries(serviceEventOid, LoginConstants.DataViewYleCode);
          List<Entry> treatments = GetSavedEntries(serviceEventOid, LoginConstants.DataViewHamCode);
          List<Entry> dentalStatuses = GetSavedEntries(serviceEventOid, LoginConstants.DataViewSuuCode);
          CloseServiceEvent(false, false); //No recursive service event empty check
          // Empty only when all three views return zero entries. Any failure to open, or an
          // exception, yields false.
          return diagnoses.Count == 0 && treatments.Count == 0 && dentalStatuses.Count == 0;
        }
      }
      catch (Exception)
      {
      }
      return false;
    }

    #endregion

    #region Login / Logout methods

    //Target frame for actual VRK login site sets url to /User/LoginFailed when login process is completed unsuccessfully
    public void OnRedirect(Uri redirectedTo, WebResponse redirectionResponse)
    {
      // Only the LoginFailed path is handled here. A successful login is detected earlier in
      // HostWindow_Navigating.
      if (redirectedTo.AbsolutePath.Contains("/User/LoginFailed"))
      {
        // Validating the handshake's event id after a failure returns the reason as an error code,
        // and that code picks the message shown below.
        ValidateLogin validateLogin = new ValidateLogin();
        ValidateLogin.Request request = new ValidateLogin.Request(_handShakeData.EventId);
        Response<ValidateLogin.Response> response = validateLogin.Handle(request);
        // The four listed codes end the attempt and close the window. Any other code offers a
        // retry.
        switch (response.Error.Error.Code)
        {
          case 1000: //"Smart card not found from the CardLink card reader" 
            DialogService.ShowError(Resources.LoginFailure_SmartCardNotFound);
            CloseWindow();
            break;
          case 1005: //"Log on time expired (Kortin lukemiseen kului liian paljon aikaa, toista kortinlukemistapahtuma)"
            DialogService.ShowError(Resources.LoginFailure_UserTooSlow);
            CloseWindow();
            break;
          case 1006: //"Smart card app versio is older than version 11" 
            DialogService.ShowError(Resources.LoginFailure_SmartCardAppOutdated);
            CloseWindow();
            break;
          case 1099: //"Unable to access the Smart Card Driver.<extra message>", 
            DialogService.ShowError(Resources.LoginFailure_DriverUnreachable);
            CloseWindow();
            break;
          // Unknown failure codes ask whether to retry. Yes starts a new handshake in the same
          // window, and No leaves the window open on the failure page.
          default:
            if (!_loginFailedReceived)
            {
              _loginFailedReceived = true;
              DialogResult result = DialogService.ShowQuestion(Resources.ErrorMessageLoginFailedRetry);
              if (result == DialogResult.Yes)
              {
                StartLogin();
              }
              _loginFailedReceived = false;
            }
            break;
        }
      }
    }
        
    /// <summary>
    /// Full shutdown in dependency order: the service event and patient first, because their close
    /// requests need the session id, then the SignalR client and the logout, and finally the
    /// window.
    /// </summary>
    public void Close()
    {
      ClearPatientInfo();
      if (IsLoggedIn)
      {
        _signalRClient.StopClient(true);
        Logout();
      }
      if (HasOpenedWindow)
      {
        CloseWindow();
      }
    }

    /// <summary>
    /// Closes the service event before the patient, since ending or deleting the event needs the
    /// patient context id still held in _openPatientData.
    /// </summary>
    private void ClearPatientInfo()
    {
      if (IsServiceEventOpened)
      {
        CloseAndEndServiceEvent();
      }
      if (IsPatientOpened)
      {
        ClosePatient();
      }
    }

    /// <summary>
    /// Whether the close succeeds, fails or throws, _openPatientData is cleared in finally, so the
    /// controller always considers the patient closed afterwards.
    /// </summary>
    private void ClosePatient()
    {
      // clearing any patient information.
      try
      {
        ClosePatient closePatient = new ClosePatient();
        ClosePatient.Request request = new ClosePatient.Request(_loginData.Confirm.SessionId);
        Response<ClosePatient.Response> response = closePatient.Handle(request);
        if (response.HasError)
        {
          if (CanDisplayError(response.Error))
          {
            DialogService.ShowError(string.Format(Resources.ErrorMessageClosePatient, GetErrorMessage(response.Error)));
          }
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageClosePatient, e.Message));
      }
      finally { _openPatientData = null; }
    }

    /// <summary>
    /// Used when leaving a patient. It always checks emptiness in the host, strips archive entries
    /// from an empty event before closing it, ends the event once the close succeeds, and deletes
    /// an empty event afterwards.
    /// </summary>
    private void CloseAndEndServiceEvent()
    {
      bool empty = false;
      try
      {
        // This check and any clean-up run before the close request, because GetSavedEntries and
        // DeleteEntryInEArchive need the event still open.
        empty = IsCurrentServiceEventEmptyInOpus();
        if (empty)
        {
          CleanUpServiceEvent();
        }
        CloseServiceEvent closeServiceEvent = new CloseServiceEvent();
        CloseServiceEvent.Request request = new CloseServiceEvent.Request(_loginData.Confirm.SessionId);
        Response<CloseServiceEvent.Response> response = closeServiceEvent.Handle(request);
        if (response.HasError)
        {
          if (CanDisplayError(response.Error))
          {
            DialogService.ShowError(string.Format(Resources.ErrorMessageCloseServiceEvent, GetErrorMessage(response.Error)));
          }
        }
        else
        {
          // The ServiceEvent object is still readable here even though the remote event is closed,
          // because _openedServiceEvent is cleared only in finally.
          EndServiceEvent(_openedServiceEvent.OpenServiceEvent.ServiceEvent);
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageCloseServiceEvent, e.Message));
      }
      finally
      {
        // The delete runs even if the close or end failed. Errors from it are hidden when a
        // session error has already been shown.
        if (empty)
        {
          DeleteEmptyServiceEvent(!IsSessionErrorAlreadyDisplayed); //Only display the error if the same error is not already displayed
        }
        _openedServiceEvent = null;
      }
    }

    /// <summary>
    /// Uses the currently open event's id, so it must run before _openedServiceEvent is cleared.
    /// </summary>
    private void DeleteEmptyServiceEvent(bool displayErrors = true)
    {
      DeleteEmptyServiceEvent(_openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId, displayErrors);
    }

    /// <summary>
    /// Deletes a service event by oid within the open patient's context. Failures are only shown as
    /// dialogs and only when displayErrors is true. Nothing is returned to the caller.
    /// </summary>
    private void DeleteEmptyServiceEvent(string serviceEventOid, bool displayErrors = true)
    {
      try
      {
        DeleteServiceEvent.RequestData deleteServiceEvent = new DeleteServiceEvent.RequestData();
        deleteServiceEvent.Oid = serviceEventOid;
        // The string flag "0" is sent for DeleteDocuments, and a fixed Finnish reason text is
        // attached to the request.
        deleteServiceEvent.DeleteDocuments = "0";
        deleteServiceEvent.Reason = "Tyhjä palvelutapahtuma";
        DeleteServiceEvent.Request request = new DeleteServiceEvent.Request();
        request.DeleteServiceEvent = deleteServiceEvent;
        request.SessionId = _loginData.Confirm.SessionId;
        request.ContextId = _openPatientData.Data.PatientContextId;
        DeleteServiceEvent deleteEvent = new DeleteServiceEvent();
        Response<EmptyResponse> response = deleteEvent.Handle(request);
        if (response.HasError)
        {
          if (displayErrors)
          {
            DialogService.ShowError(string.Format(Resources.ErrorMessageDeleteServiceEvent, GetErrorMessage(response.Error)));
          }
        }
      }
      catch (Exception e)
      {
        if (displayErrors)
        {
          DialogService.ShowError(string.Format(Resources.ErrorMessageDeleteServiceEvent, e.Message));
        }
      }
    }

    /// <summary>
    /// Closes the open service event in the service and returns whether the close succeeded. Errors
    /// are logged, not shown. With deleteEmptyServiceEvent an event that the host reports empty is
    /// stripped and then deleted. With endActiveServiceEvent a non-empty event whose EndTime is
    /// blank is ended.
    /// </summary>
    private bool CloseServiceEvent(bool deleteEmptyServiceEvent = false, bool endActiveServiceEvent = false)
    {
      bool empty = false;
      Response<CloseServiceEvent.Response> response = null;
      try
      {
        // Emptiness is only checked when deletion was requested, so a plain close or switch never
        // removes archive entries.
        if (deleteEmptyServiceEvent) //no need to do these if we will end the service event...
        {
          empty = IsCurrentServiceEventEmptyInOpus();
          if (empty)
          {
            CleanUpServiceEvent();
          }
        }
        CloseServiceEvent closeServiceEvent = new CloseServiceEvent();
        CloseServiceEvent.Request request = new CloseServiceEvent.Request(_loginData.Confirm.SessionId);
        response = closeServiceEvent.Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "CloseServiceEvent");
      }
      finally
      {
        // The follow-up delete or end runs only after a successful close. It runs in finally,
        // before the value returned from the try block reaches the caller.
        if (response != null && response.IsSuccess)
        {
          if (deleteEmptyServiceEvent && empty)
          {
            DeleteEmptyServiceEvent(false);
          }
          else if (endActiveServiceEvent)
          {
            if (string.IsNullOrWhiteSpace(_openedServiceEvent.OpenServiceEvent.ServiceEvent.EndTime))
            {
              EndServiceEvent(_openedServiceEvent.OpenServiceEvent.ServiceEvent);
            }
          }
        }
      // Cleared even when the close failed or threw, so after any call IsServiceEventOpened is
      // false.
      _openedServiceEvent = null;
      }
      return false;
    }

    /// <summary>
    /// Deletes the archive entries of the open event unless its end time or start time parses to a
    /// date more than one year before now. For example, an event that started 13 months ago is left
    /// untouched, while one from last week is emptied. Unparsable or blank times do not stop the
    /// clean-up.
    /// </summary>
    private void CleanUpServiceEvent()
    {
      string startTime = _openedServiceEvent.OpenServiceEvent.ServiceEvent.StartTime;
      string endTime = _openedServiceEvent.OpenServiceEvent.ServiceEvent.EndTime;
      if (!string.IsNullOrWhiteSpace(endTime))
      {
        DateTime endDate;
        if (DateTime.TryParse(endTime, out endDate))
        {
          if (endDate < DateTime.Now.AddYears(-1))
          {
            return;
          }
        }
      }
      if (!string.IsNullOrWhiteSpace(startTime))
      {
        DateTime startDate;
        if (DateTime.TryParse(startTime, out startDate))
        {
          if (startDate < DateTime.Now.AddYears(-1))
          {
            return;
          }
        }
      }
      CleanUpServiceEvent(_openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId);
    }

    /// <summary>
    /// Collects entries from the diagnosis, treatment and dental views. An entry can be listed in
    /// more than one view, so each oid is deleted only once, tracked in deletedOids.
    /// </summary>
    private void CleanUpServiceEvent(string serviceEventOid)
    {
      List<string> deletedOids = new List<string>();
      List<Entry> diagnoses = GetSavedEntries(serviceEventOid, LoginConstants.DataViewYleCode);
      List<Entry> treatments = GetSavedEntries(serviceEventOid, LoginConstants.DataViewHamCode);
      List<Entry> dentalStatuses = GetSavedEntries(serviceEventOid, LoginConstants.DataViewSuuCode);
      foreach(Entry entry in diagnoses)
      {
        if (!deletedOids.Contains(entry.Oid))
        {
          DeleteEntryInEArchive(entry.Oid);
          deletedOids.Add(entry.Oid);
        }
      }
      foreach(Entry entry in treatments)
      {
        if (!deletedOids.Contains(entry.Oid))
        {
          DeleteEntryInEArchive(entry.Oid);
          deletedOids.Add(entry.Oid);
        }
      }
      foreach(Entry entry in dentalStatuses)
      {
        if (!deletedOids.Contains(entry.Oid))
        {
          DeleteEntryInEArchive(entry.Oid);
          deletedOids.Add(entry.Oid);
        }
      }
    }

    /// <summary>
    /// Ends a service event in the open patient's context. An event started today ends now. Any
    /// older event ends one hour after it started; for example, a 09:00 start on an earlier day
    /// gets 10:00 as its end time.
    /// </summary>
    private void EndServiceEvent(Rallavik.EPrescription.Finnish.Commands.ServiceEvents.ServiceEvent serviceEvent)
    {
      EndServiceEvent endServiceEvent = new EndServiceEvent();
      EndServiceEvent.Request request = new EndServiceEvent.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId);
      DateTime endTime;
      // Plain Parse, so a missing or malformed start time throws to the caller. Callers such as
      // CloseAndEndServiceEvent and DeleteAllEmptyServiceEventsForPatient catch and report it.
      DateTime startTime = DateTime.Parse(serviceEvent.StartTime);
      // Comparison by calendar date: a start of 23:50 yesterday counts as an earlier day, so the
      // end becomes 00:50 rather than now.
      if (startTime.Date == DateTime.Now.Date)
      {
        endTime = DateTime.Now;
        if (startTime > endTime) //Should not happen because receptionary visit time is updated to service event each time it is updated, but just in case.
        {
          endTime = startTime.AddHours(1);
        }
      }
      else //If event started latest yesterday, ending time is one hour after starting time.
      {
        endTime = startTime.AddHours(1);
      }
      request.EndServiceEvent.EventId = serviceEvent.EventId;
      request.EndServiceEvent.EndTime = endTime;
      Response<EmptyResponse> response = endServiceEvent.Handle(request);
      if (response.HasError)
      {
        if (CanDisplayError(response.Error))
        {
          DialogService.ShowError(string.Format(Resources.ErrorMessageCloseServiceEvent, GetErrorMessage(response.Error)));
        }
      }
    }

    #region Login by SignalR

    /// <summary>
    /// First step of login. It fetches the local smart-card port, requests a handshake, and loads
    /// the returned login URL into the browser. Completion comes later through
    /// HostWindow_Navigating and FinishLoginProcess, and failure through OnRedirect.
    /// </summary>
    public void StartLogin()
    {
      try
      {
        // An empty result means the local card helper could not be reached, so the login is
        // abandoned before any remote call.
        string smartCardPort = GetSmartCardPort();
        if (string.IsNullOrWhiteSpace(smartCardPort))
        {
          DialogService.ShowWarning(Resources.ErrorMessageSmartCardPortNumberNotFound);
          CloseWindow();
          return;
        }
        // The chosen system id is kept in _usedSystemId, and confirm, cancel, kill, logout,
        // confirm-save and code-system requests reuse it.
        if (_independentPractitioner)
        {
          _usedSystemId = "<INDEPENDENT_PRACTITIONER_SYSTEM_ID>";
        }
        else
        {
          _usedSystemId = "<WORKPLACE_PRACTITIONER_SYSTEM_ID>";
        }
        // The handshake request carries the smart-card port together with the system id.
        StartLogin.Request request = new StartLogin.Request(_usedSystemId, smartCardPort);
        StartLogin startLogin = new StartLogin();
        Response<StartLogin.Response> response = startLogin.Handle(request);
        if (!response.HasError)
        {
          // Stored before navigation, because the later validate, confirm and cancel calls need
          // this EventId.
          _handShakeData = response.SuccessResult.Login;
          Logger.Debug("First handshake done. Waiting for confirmation.");
          UpdateBrowserAddress(new Uri(_handShakeData.LoginUrl));
        }
        else
        {
          DialogService.ShowError(string.Format(Resources.ErrorMessageStartLogin, GetErrorMessage(response.Error)));
          CloseWindow();
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageStartLogin, e.Message));
        CloseWindow();
      }
    }

    /// <summary>
    /// Asks a local helper process, over a named pipe unique to the Windows user, for the card
    /// reader port. The reply must start with "OK:", and the rest is the port, so "OK:1234" yields
    /// "1234". Any other reply, a timeout or any exception yields an empty string.
    /// </summary>
    private string GetSmartCardPort()
    {
      string response = "";
      string port = "";
      try
      {
        string pipeName = "eRASmartCard_" + Environment.UserDomainName + "_" + Environment.UserName;
        pipeName = pipeName.Replace(@"\", "_"); //Domain.Username -> Domain_Username
        using (NamedPipeClientStream pipe = new NamedPipeClientStream(pipeName))
        {
          port = "";
          // Connect throws TimeoutException after 4000 ms when no helper is listening. The catch
          // below turns that into an empty port.
          pipe.Connect(4000); //4 sec timeout
          StreamWriter writer = new StreamWriter(pipe, Encoding.UTF8);
          writer.Write("GetPort");
          writer.Flush();
          pipe.WaitForPipeDrain(); // do not close connection before all data is read at the other end.
          StreamReader result = new StreamReader(pipe, Encoding.UTF8);
          response = result.ReadToEnd();
          // ReadToEnd returns only after the helper closes its end, so the helper must close the
          // pipe after replying.
          if (response.StartsWith("OK:"))
          {
            port = response.Substring(3);
          }
        }
      }
      catch (Exception)
      {
        port = String.Empty;
      }
      return port;
    }

    /// <summary>
    /// Builds "code description", using the Finnish description when the UI culture's two-letter
    /// code is "fi" and the English one otherwise. The description is appended only when the error
    /// carries messages. For code 406 with messages under a Finnish UI the result is "406 "
    /// followed by the Finnish text.
    /// </summary>
    private string GetErrorMessage(ErrorResponse errorResponse)
    {
      try
      {
        bool useFinnish = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("fi");
        string errorMessage = errorResponse.Error.Code.ToString();
        if (useFinnish)
        {
          if (errorResponse.Error.Messages != null && errorResponse.Error.Messages.Count > 0)
          {
            errorMessage += " " + errorResponse.FinnishErrorDescription;
          }
        }
        else
        {
          if (errorResponse.Error.Messages != null && errorResponse.Error.Messages.Count > 0)
          {
            errorMessage += " " + errorResponse.EnglishErrorDescription;
          }
        }
        return errorMessage;
      }
      catch (Exception)
      {
        // Fallback if anything above threw: the code with the Finnish description. If that also
        // fails, a generic resource text is returned, so this method does not throw.
        try
        {
          return errorResponse.Error.Code.ToString() + " " + errorResponse.FinnishErrorDescription;
        }
        catch (Exception)
        {
          return Resources.ErrorMessageNoSpecificErrorMessage;
        }
      }
    }

    /// <summary>
    /// Called from HostWindow_Navigating once the login site reaches the success address. It
    /// validates the handshake, checks that the card holder is the configured employee, confirms
    /// the login, and then collects undelivered prescriptions.
    /// </summary>
    public void FinishLoginProcess()
    {
      try
      {
        Response<ValidateLogin.Response> validateResponse = ValidateLogin();
        if (validateResponse.IsSuccess)
        {
          if (ValidateInOpus(validateResponse))
          {
            // ConfirmLogin stores the session and raises LoginComplete itself. This branch only
            // handles its outcome.
            Response<ConfirmLogin.Response> response = ConfirmLogin(validateResponse.SuccessResult, _handShakeData.EventId);
            if (response.IsSuccess)
            {
              // Right after login, any prescriptions left undelivered are pulled one by one and
              // offered to the host through UnregisteredFound.
              CheckForUpdates();
            }
            else
            {
              CancelLogin();
              CloseWindow();
              int errorCode = response.Error.Error.Code;
              string description = GetErrorMessage(response.Error);
              // Both 106 and 501 show the invalid organisation id message. Every other confirm
              // error shows the generic login message with its description.
              if (errorCode == 106 || errorCode == 501)
              {
                DialogService.ShowWarning(Resources.ErrorMessageInvalidKelaOrganisationId);
              }
              else
              {
                DialogService.ShowWarning(string.Format(Resources.ErrorMessageLoginNoQuestion, description));
              }
            }
          }
          else
          {
            CancelLogin();
            CloseWindow();
          }
        }
        else
        {
          int errorCode = validateResponse.Error.Error.Code;
          string description = GetErrorMessage(validateResponse.Error);
          // For error 406, Yes kills the user's existing session by registration number and
          // restarts the handshake. No only closes the window.
          if (errorCode == 406)
          {
            DialogResult result = DialogService.ShowQuestion(Resources.ErrorMessageUserAlreadyLoggedIn);
            if (result == DialogResult.Yes)
            {
              EndCurrentLoginSession();
              StartLogin();
            }
            else
            {
              CloseWindow();
            }
          }
          else
          {
            // Any other validation error offers a retry that drops the handshake and any login
            // data first, so the new StartLogin begins clean.
            DialogResult result = DialogService.ShowQuestion(string.Format(Resources.ErrorMessageLoginRetry, description));
            if (result == DialogResult.Yes)
            {
              ClearLoginData();
              StartLogin();
            }
            else
            {
              CloseWindow();
            }
          }
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageStartLogin, e.Message));
        Close();
      }
    }

    /// <summary>
    /// Accepts the login only when the registration number read from the smart card equals the one
    /// given to SetLoginData. Otherwise it names the expected employee in an error dialog and
    /// returns false.
    /// </summary>
    private bool ValidateInOpus(Response<ValidateLogin.Response> validateResponse)
    {
      Rallavik.EPrescription.Finnish.Commands.ValidateLogin.SmartCardInfo data = validateResponse.SuccessResult.SmartCardLoginValidate.UserInfo;
      if (data.RegistrationNumber == _employeeRegistrationNumber)
      {
        return true;
      }
      DialogService.ShowError((string.Format(Resources.ErrorMessageEmployeeRegistrationNumber, _employeeFirstName + " " + _employeeLastName)));
      return false;
    }

    /// <summary>
    /// Probes the session first. A live session, or no login, leaves errorCode at 0, which leads to
    /// the normal Close path in the overload.
    /// </summary>
    public void CloseOrKillCurrentSession()
    {
      int errorCode = 0;
      string message = "";
      CheckSessionStatus(ref errorCode, ref message);
      CloseOrKillCurrentSession(errorCode);
    }

    /// <summary>
    /// 409 stops SignalR, kills the remote session and resets local state. 407 only stops SignalR
    /// and resets, without a kill request. Any other code checks for undelivered prescriptions,
    /// unless a session error is already showing, and then performs a full Close.
    /// </summary>
    public void CloseOrKillCurrentSession(int errorCode)
    {
      if (errorCode == 409)
      {
        _signalRClient.StopClient(false);
        EndCurrentLoginSession();
        ResetAndAbort();
      }
      else if (errorCode == 407)
      {
        _signalRClient.StopClient(false);
        ResetAndAbort();
      }
      else
      {
        if (!IsSessionErrorAlreadyDisplayed)
        {
          CheckForUpdates();
        }
        Close();
      }
    }

    /// <summary>
    /// Kills the session by registration number and system id, without a session id, so it also
    /// works when this controller holds no session. Local login data is cleared only if the kill
    /// succeeds.
    /// </summary>
    private void EndCurrentLoginSession()
    {
      KillSession.KillSessionData killData = new KillSession.KillSessionData();
      killData.RegistrationNumber = _employeeRegistrationNumber;
      KillSession.Request request = new KillSession.Request { InterfaceVersion = LoginConstants.InterfaceVersion, SystemId = _usedSystemId, Session = killData };
      KillSession killSession = new KillSession();
      Response<KillSession.Response> response = killSession.Handle(request);
      if (response.IsSuccess)
      {
        ClearLoginData();
      }
      LogResult(response, "End current login session:");
    }

    /// <summary>
    /// Forgets the handshake and confirmed login locally. No logout is sent to the service.
    /// </summary>
    private void ClearLoginData()
    {
      _loginData = null;
      _handShakeData = null;
    }

    public void ShowUnlockScreen()
    {
      // The path is appended by plain string concatenation, so UserDefinedBaseUri must end with a
      // slash.
      UpdateBrowserAddress(new Uri(UserDefinedBaseUri + "Session/Unlock"));
    }

    /// <summary>
    /// Uses the same refresh probe as CheckSessionStatus. Only code 409 opens the unlock page.
    /// Other failures are ignored here.
    /// </summary>
    public void ShowUnlockScreenIfLockedSession()
    {
      int errorCode = 0;
      string message = "";
      CheckSessionStatus(ref errorCode, ref message);
      if (errorCode == 409) // Session locked
      {
        ShowUnlockScreen();
      }
    }

    /// <summary>
    /// Confirms the validated login with the card holder's registration number and the business id,
    /// stores the session, then reads the session status. Login is declared complete only if that
    /// status read succeeds; otherwise the stored session remains but LoginComplete is not raised.
    /// </summary>
    private Response<ConfirmLogin.Response> ConfirmLogin(ValidateLogin.Response loginValidationData, string loginEventId)
    {
      Logger.Debug("Confirming login.");
      ConfirmLogin.Request request = new ConfirmLogin.Request(_usedSystemId, loginEventId, loginValidationData.SmartCardLoginValidate.UserInfo.RegistrationNumber, _businessKelaId);
      ConfirmLogin confirmLogin = new ConfirmLogin();
      Response<ConfirmLogin.Response> response = confirmLogin.Handle(request);
      LogResult(response, "Confirm login:");
      if (response.IsSuccess)
      {
        // Stored before the status call and OnLoginComplete, because both build requests from
        // _loginData.
        _loginData = response.SuccessResult;
        Logger.Debug("Checking session status for session " + _loginData.Confirm.SessionId);
        GetSessionStatus.Request statusRequest = new GetSessionStatus.Request { SessionId = _loginData.Confirm.SessionId };
        Response<GetSessionStatus.Response> statusResponse = new GetSessionStatus().Handle(statusRequest);
        LogResult(statusResponse, "Get session status:");
        if (statusResponse.IsSuccess)
        {
          Logger.Debug("Session status: " + statusResponse.SuccessResult.SessionStatus.Status);
          Logger.Debug("Session status code: " + statusResponse.SuccessResult.SessionStatus.StatusCode);
          OnLoginComplete();
        }
      }
      return response;
    }

    /// <summary>
    /// The handshake event id is passed to the constructor and also set on the nested validate
    /// data, so both places carry it.
    /// </summary>
    private Response<ValidateLogin.Response> ValidateLogin()
    {
      ValidateLogin.Request request = new ValidateLogin.Request(_handShakeData.EventId);
      request.SmartCardLoginValidate.LoginEventId = _handShakeData.EventId;
      ValidateLogin validateLogin = new ValidateLogin();
      Response<ValidateLogin.Response> response = validateLogin.Handle(request);
      LogResult(response, "Validate login:");
      return response;
    }

    /// <summary>
    /// Cancels the current handshake by system id and event id. Used when confirmation fails or the
    /// card holder does not match.
    /// </summary>
    private Response<CancelLogin.Response> CancelLogin()
    {
      CancelLogin.Request request = new CancelLogin.Request(_usedSystemId, _handShakeData.EventId);
      CancelLogin cancelLogin = new CancelLogin();
      Response<CancelLogin.Response> response = cancelLogin.Handle(request);
      LogResult(response, "Cancel login:");
      return response;
    }
    #endregion

    #endregion

    #region Service event methods
    /// <summary>
    /// Set by StartLogin. It stays null until the first login attempt, so requests built before
    /// then carry no system id.
    /// </summary>
    private string _usedSystemId;

    /// <summary>
    /// Returns the new event's id, or an empty string on any failure. A default start date means
    /// now.
    /// </summary>
    public string CreateServiceEvent(DateTime startDate = default(DateTime))
    {
      try
      {
        // default(DateTime) equals DateTime.MinValue, so the default parameter value is what
        // triggers the fallback to the current time.
        if (startDate == DateTime.MinValue)
        {
          startDate = DateTime.Now;
        }
        CreateServiceEvent.Request request = new CreateServiceEvent.Request(
          _loginData.Confirm.SessionId,
          _openPatientData.Data.PatientContextId,
          _isPatientUnderaged,
          _dataReleaseToGuardian
        );
        // The quoted colons force a literal ':' whatever the culture's time separator, so the
        // result looks like "2024-01-31 14:05:09" with year, month, day, hours, minutes and
        // seconds.
        request.CreateServiceEvent.StartTime = startDate.ToString("yyyy-MM-dd HH':'mm':'ss");
        CreateServiceEvent createService = new CreateServiceEvent();
        Response<CreateServiceEvent.Response> response = createService.Handle(request);
        LogResult(response, "Create service event:");
        if (response.IsSuccess)
        {
          CreateServiceEvent.Response r = response.SuccessResult;
          return r.CreateServiceEvent.ServiceEvent.EventId;
        }
        if (CanDisplayError(response.Error))
        {
          DialogService.ShowError(string.Format(Resources.ErrorMessageCreateServiceEvent, GetErrorMessage(response.Error)));
        }
        else
        {
          LogError(response);
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageCreateServiceEvent, e.Message));
      }
      return string.Empty;
    }

    /// <param name="serviceEventId">Palvelutapahtuman ID</param>
    /// <param name="doOnOpenEvents">Suorittaa tapahtumankäsittelyn avattua palvelutapahtuman</param>
    public bool OpenServiceEvent(string serviceEventId, bool doOnOpenEvents = true)
    {
      // On success the response replaces _openedServiceEvent. When doOnOpenEvents is true the
      // unsent count is refreshed and a first background archive sync starts; internal switches
      // pass false to avoid both.
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string patientContextId = _openPatientData.Data.PatientContextId;
        OpenServiceEvent.Request request = new OpenServiceEvent.Request(sessionId, patientContextId, serviceEventId);
        OpenServiceEvent openServiceEvent = new OpenServiceEvent();
        Response<OpenServiceEvent.Response> response = openServiceEvent.Handle(request);
        if (response.IsSuccess)
        {
          // Overwritten without closing the previous event, so callers that switch events close
          // the old one first, as SwitchServiceEvent does.
          _openedServiceEvent = response.SuccessResult;
          if (doOnOpenEvents)
          {
            OnServiceEventOpened();
          }
        }
        else
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "OpenServiceEvent");
      }
      return false;
    }
    #endregion

    #region Open Patient
    /// <summary>
    /// Opens a patient in the session after checking login, id validity and, for minors, the
    /// guardian data-release choice. On success it hands off to OnPatientSelected. All failures
    /// return false, and a latched session error also tears down the patient and the session.
    /// </summary>
    public bool OpenPatient(PatientSelection selected)
    {
      try
      {
        // Accesses _loginData.Confirm directly, so this expects a prior ConfirmLogin. When not
        // logged in, the null reference lands in the catch below.
        if (_loginData.Confirm == null)
        {
          DialogService.ShowInformation(Resources.ErrorMessageOpenPatientBeforeCompleteLogin);
          NavigateToDefault();
          return false;
        }
        if (!selected.HasValidId)
        {
          DialogService.ShowInformation(Resources.ErrorMessagePersonalNumberNotComplete);
          NavigateToDefault();
          return false;
        }
        // Age is judged by year only. In year Y anyone born in Y-17 or later counts as underage,
        // even if they already turned 18 earlier in the year.
        _isPatientUnderaged = selected.BirthDate.Year > DateTime.Now.Date.Year - 18;
        if (_isPatientUnderaged)
        {
          if (selected.DataReleaseToGuardian == HealthcareUnderageDataRelease.Not_selected_in_opus)
          {
            DialogService.ShowInformation(Resources.ErrorMessageDataReleaseToGuardianNotSet);
            return false;
          }
          _dataReleaseToGuardian = selected.DataReleaseToGuardian;
        }
        // Only the first six characters of the personal number are logged, and the rest is masked.
        Logger.Debug("Opening patient: " + selected.PersonalNumber.Substring(0, 6) + "-XXXXX");
        OpenPatient.Request request = new OpenPatient.Request(_loginData.Confirm.SessionId);
        request.Data.Patient.PreferredLanguage = _preferredLanguage;
        request.Data.Patient.IdentificationType = selected.IdType.ToString().ToLower();
        // Permanent ids send the personal number. Other id types send birth date and gender
        // instead.
        if (selected.IdType == IdentificationType.Permanent)
        {
          request.Data.Patient.Id = selected.PersonalNumber.ToUpper();
        }
        else
        {
          request.Data.Patient.BirthDate = selected.BirthDate.Date.ToString("yyyy-MM-dd");
          request.Data.Patient.Gender = selected.Gender;
        }
        request.Data.Patient.PmsId = selected.PmsId.ToString();
        request.Data.Patient.FirstName = selected.FirstName;
        request.Data.Patient.LastName = selected.LastName;
        request.Data.Patient.IsDead = 0;
        request.Data.Registry.AccessModel = "default";
        // With the e-archive off, authoring mode "none" is requested, so the opened patient
        // context is not used for archive writes.
        if (EArchiveIsActive)
        {
          request.Data.Authoring.Mode = "default";
        }
        else
        {
          request.Data.Authoring.Mode = "none";
        }
        Response<OpenPatient.Response> response = new OpenPatient().Handle(request);
        LogResult(response, "Open patient:");
        if (response.IsSuccess)
        {
          _openPatientData = response.SuccessResult;
          // The consent summary is shown before the service events and browser are set up, so the
          // user sees it first.
          if (EArchiveIsActive)
          {
            CheckConsentNotificationSummary(_openPatientData);
          }
          OnPatientSelected();
          return true;
        }
        else if (CanDisplayError(response.Error))
        {
          DialogService.ShowError(string.Format(Resources.ErrorMessageOpenPatient, GetErrorMessage(response.Error)));
          NavigateToDefault();
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageOpenPatient, e.Message));
        StopPatient();
        NavigateToDefault();
      }
      // Reached on every failure path. If a 407 or 409 was latched by CanDisplayError during this
      // call or earlier, the patient is closed and the session is closed or killed.
      if (IsSessionErrorAlreadyDisplayed)
      {
        StopPatient();
        CloseOrKillCurrentSession();
      }
      return false;
    }
    #endregion
    #region IDisposable Members
    /// <summary>
    /// Disposing performs the same full shutdown as Close, including the remote logout when logged
    /// in.
    /// </summary>
    public void Dispose()
    {
      Close();
    }
    #endregion

    #region Handling windows - WebBrowser

    /// <summary>
    /// Does nothing without a window. StartLogin and NavigateTo therefore only change what is shown
    /// once ShowBrowser has created one.
    /// </summary>
    private void UpdateBrowserAddress(Uri newAddress)
    {
      if (_hostWindow != null)
      {
        _hostWindow.UpdateAddress(newAddress);
      }
    }

    #endregion

    #region Logging

    /// <summary>
    /// Logs and records a failed response only. A successful response is ignored. The recorded text
    /// is "Error info: &lt;description&gt;." followed by a line break and the coded message from
    /// GetErrorMessage.
    /// </summary>
    private void LogError<T>(Response<T> response, string descriptionText = "")
    {
      string errorMessage = string.Empty;
      if (!response.IsSuccess)
      {
        if (!string.IsNullOrWhiteSpace(descriptionText))
        {
          errorMessage = "Error info: " + descriptionText + ".\n";
        }
        errorMessage += GetErrorMessage(response.Error);
        Logger.Error(errorMessage);
        _errorDetails.SetValues(ErrorType.ErrorResponse, errorMessage, response.Error.Error.Code);        
      }
    }

    private void LogError(string errorDescription)
    {
      Logger.Error(errorDescription);
      _errorDetails.SetValues(ErrorType.OtherError, errorDescription);
    }

    /// <summary>
    /// Records exceptions with the method name and a message cut to 250 characters plus "...". A
    /// 300-character message keeps its first 250 characters.
    /// </summary>
    private void LogError(Exception ex, string methodName)
    {
      string errorMessage = "An exception occurred in method " + methodName + "().\n";
      string raw = ex.Message.Length > 250 ? ex.Message.Substring(0, 250) + "..." : ex.Message;
      errorMessage += raw;
      Logger.Error(errorMessage);
      _errorDetails.SetValues(ErrorType.Exception, errorMessage);
    }

    /// <summary>
    /// Debug-only trace of a response. Successes log the status code. Failures log the second
    /// message when there are at least two, otherwise the first.
    /// </summary>
    private void LogResult<T>(Response<T> response, string descriptionText = "")
    {
      if (!string.IsNullOrWhiteSpace(descriptionText))
      {
        descriptionText = descriptionText.Trim() + " ";
      }
      else
      {
        descriptionText = "";
      }
      if (!response.IsSuccess)
      {
        if (response.Error.Error.Messages.Count >= 2)
          Logger.Debug(descriptionText + response.Error.Error.Messages[1].Value);
        else
          Logger.Debug(descriptionText + response.Error.Error.Messages[0].Value);
      }
      else
      {
        Logger.Debug(descriptionText + response.StatusCode);
      }
    }

    #endregion
    
    /// <summary>
    /// Sends a logout for the current session. _loginData is cleared in finally, so the controller
    /// counts as logged out even when the request fails.
    /// </summary>
    private void Logout()
    {
      try
      {
        Logout logout = new Logout();
        Logout.Request request = new Logout.Request(_usedSystemId, _loginData.Confirm.SessionId);
        Response<Logout.Response> response = logout.Handle(request);
        LogResult(response, "Logout:");
        if (response.HasError)
        {
          if (CanDisplayError(response.Error))
          {
            DialogService.ShowError(string.Format(Resources.ErrorMessageLogout, GetErrorMessage(response.Error)));
          }
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageLogout, e.Message));
      }
      finally { _loginData = null; }
    }

    /// <summary>
    /// Only stored here. It takes effect on the next successful login, through OnLoginComplete.
    /// </summary>
    public void SelectPatientAtLogin(PatientSelection selection)
    {
      _selectedPatientAtLogin = selection;
    }

    private void OnLoginComplete()
    {
      // The patient is opened before LoginComplete is raised, so handlers already see
      // IsPatientOpened when the preselected patient opened successfully.
      if (_selectedPatientAtLogin != null)
      {
        OpenPatient(_selectedPatientAtLogin);
      }
      if (LoginComplete != null)
      {
        LoginComplete(this, EventArgs.Empty);
      }
    }

    /// <summary>
    /// Keeps the session alive by sending a refresh. It returns false when not logged in or on
    /// failure, and passes the error through CanDisplayError only to latch a 407 or 409.
    /// </summary>
    public bool RefreshSession()
    {
      try
      {
        bool succesFul = false;
        if (_loginData != null) //if logged in, ping the service
        {
          RefreshSession refreshSession = new RefreshSession();
          SessionIdRequest request = new SessionIdRequest(_loginData.Confirm.SessionId);
          Response<EmptyResponse> response = refreshSession.Handle(request);
          if (response.HasError)
          {
            LogError(response, "Refresh session failed");
            // The return value is ignored on purpose here: the call is made only for its side
            // effect of marking session errors as displayed.
            CanDisplayError(response.Error);
          }
          succesFul = response.IsSuccess;
        }
        return succesFul;
      }
      catch (Exception e)
      {
        LogError(e, "RefreshSession");
      }
      return false;
    }

    /// <summary>
    /// Probes the session with a refresh request. It returns true when not logged in or when the
    /// refresh succeeds. On a remote error it fills errorCode and errorMessage. On an exception it
    /// shows a dialog and reports -1.
    /// </summary>
    public bool CheckSessionStatus(ref int errorCode, ref string errorMessage)
    {
      try
      {
        bool sessionActive = true;
        if (_loginData != null) //if logged in, ping the service
        {
          RefreshSession refreshSession = new RefreshSession();
          SessionIdRequest request = new SessionIdRequest(_loginData.Confirm.SessionId);
          Response<EmptyResponse> response = refreshSession.Handle(request);
          if (response.HasError)
          {
            sessionActive = false;
            errorCode = response.Error.Error.Code;
            errorMessage = GetErrorMessage(response.Error);
          }
        }
        return sessionActive;
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageLogout, e.Message));
        errorCode = -1;
        errorMessage = e.Message;
        return false;
      }
    }

    /// <summary>
    /// After a patient opens: with the e-archive active, stale open service events are ended or
    /// deleted and today's event is opened or created; then the browser shows patient info and the
    /// SignalR client starts for the session.
    /// </summary>
    private void OnPatientSelected()
    {
      if (EArchiveIsActive)
      {
        Cursor.Current = Cursors.WaitCursor;
        // Runs before today's event is opened, because IsServiceEventEmptyInEra opens and closes
        // other events and leaves none open.
        DeleteAllEmptyServiceEventsForPatient();
        Cursor.Current = Cursors.Default;
        CreateOrOpenTodaysServiceEvent();
      }
      ShowBrowser();
      NavigateTo(PageType.patient_info);
      // Started last, after the window and page are set, with the current session id.
      _signalRClient.StartClient(this, _loginData.Confirm.SessionId);
    }

    /// <summary>
    /// The host picks today's event through GetTodaysServiceEvent. A found oid is opened, and in
    /// every other case, including no subscriber, a new event is created and opened.
    /// </summary>
    private void CreateOrOpenTodaysServiceEvent()
    {
      if (GetTodaysServiceEvent != null)
      {
        ServiceEventEventArgs e = new ServiceEventEventArgs();
        GetTodaysServiceEvent(this, e);
        if (e.IsFound)
        {
          OpenServiceEvent(e.ServiceEventOid);
          return;
        }
      }
      CreateAndOpenServiceEvent();
    }

    /// <summary>
    /// Goes through the patient's service events from the archive. Ones with an end time, and ones
    /// starting today or later, are skipped. Each earlier, unended event is deleted when both the
    /// host and the archive call it empty, and ended otherwise.
    /// </summary>
    private void DeleteAllEmptyServiceEventsForPatient()
    {
      Response<GetServiceEvents.Response> paResponse = GetNotEndedServiceEventsFromEArchive();
      if (paResponse == null || !paResponse.IsSuccess)
      {
        return;
      }
      int count = paResponse.SuccessResult.GetServiceEvents.ServiceEvents.Count;
      // Shows an estimate at five seconds per event once there are more than four events; for
      // example, 6 events are announced as 30 seconds.
      if (count > 4)
      {
        DialogService.ShowInformation("Removing empty service events, estimated time: " + (count * 5) + " seconds.");
      }
      try
      {
        foreach (Rallavik.EPrescription.Finnish.Commands.ServiceEvents.ServiceEvent serviceEvent in paResponse.SuccessResult.GetServiceEvents.ServiceEvents)
        {
          // Only events without an end time are touched. Ended events are left as they are.
          if (!string.IsNullOrWhiteSpace(serviceEvent.EndTime))
          {
            continue;
          }
          // Events without a start time fall through to the empty check. A start time that fails
          // to parse throws and stops the whole loop through the catch below.
          if (!string.IsNullOrWhiteSpace(serviceEvent.StartTime))
          {
            if (DateTime.Parse(serviceEvent.StartTime).Date >= DateTime.Now.Date)
            {
              continue;
            }
          }
          // The host is asked first, and the archive check, which opens and closes the event, runs
          // only if the host reports it empty.
          if (IsServiceEventEmptyInOpus(serviceEvent.EventId) && IsServiceEventEmptyInEra(serviceEvent.EventId))
          {
            DeleteEmptyServiceEvent(serviceEvent.EventId);
          }
          else
          {
            // Non-empty stale events are ended rather than deleted, which also sets an end time
            // one hour after their start.
            EndServiceEvent(serviceEvent);
          }
        }
      }
      catch (Exception e)
      {
        LogError(e, "DeleteAllEmptyServiceEventsForPatient");
      }
    }

    /// <summary>
    /// Returns the raw response, or null if the call threw. Despite the name, the request itself
    /// has no filter, which is why the caller skips ended events.
    /// </summary>
    private Response<GetServiceEvents.Response> GetNotEndedServiceEventsFromEArchive()
    {
      try
      {
        GetServiceEvents serviceEvents = new GetServiceEvents();
        GetServiceEvents.Request request = new GetServiceEvents.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId);
        Response<GetServiceEvents.Response> response = serviceEvents.Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response;
      }
      catch (Exception e)
      {
        LogError(e, "GetNotEndedServiceEventsFromEArchive");
      }
      return null;
    }

    /// <summary>
    /// Runs only when a service event is opened with callbacks: it refreshes the unsent count and
    /// starts the first background sync.
    /// </summary>
    private void OnServiceEventOpened()
    {
      UnsentPrescriptionCount = GetUnsentPrescriptionCount(); 
      StartFirstSyncWithEArchive();
    }

    /// <summary>
    /// A new BackgroundWorker is created every time, wired to the host's delegates and started with
    /// argument 1.
    /// </summary>
    private void StartFirstSyncWithEArchive()
    {
      _eArchiveSyncWorker = new BackgroundWorker();
      _eArchiveSyncWorker.RunWorkerCompleted += SyncEArchive_RunWorkerCompleted;
      _eArchiveSyncWorker.DoWork += SyncEArchive_DoWork;
      _eArchiveSyncWorker.WorkerSupportsCancellation = true;
      // Argument values tell the host's DoWork handler why it runs. 1 is used here and 2 when the
      // window is closing.
      _eArchiveSyncWorker.RunWorkerAsync(1); //1 = Start of controller, service event has been opened, do first sync
    }

    /// <summary>
    /// Returns the unsent prescription count, or -1 when not logged in, when the query fails or
    /// when it throws. It also updates UnsentPrescriptionCount, except on the early return and on
    /// an exception.
    /// </summary>
    public int GetUnsentPrescriptionCount()
    {
      try
      {
        if (!IsLoggedIn)
        {
          // The early return leaves the UnsentPrescriptionCount property unchanged.
          return -1;
        }
        GetUnsentCount.Request request = new GetUnsentCount.Request(_loginData.Confirm.SessionId);
        GetUnsentCount uco = new GetUnsentCount();
        Response<GetUnsentCount.Response> response = uco.Handle(request);
        LogResult(response, "Get unsent prescription count:");
        if (response.IsSuccess)
        {
          UnsentPrescriptionCount = response.SuccessResult.UnsentPrescriptionCount.PrescriptionCount;
        }
        else
        {
          UnsentPrescriptionCount = -1;
        }
        return UnsentPrescriptionCount;
      }
      catch (Exception)
      {
        return -1;
      }
    }

    /// <summary>
    /// The default page is the user page, reached by the same route as any other page.
    /// </summary>
    public void NavigateToDefault()
    {
      NavigateTo(PageType.user);
    }

    /// <summary>
    /// Asks the service for the address of a page in the current patient context and loads it.
    /// Without a login or an open patient it silently does nothing.
    /// </summary>
    private void NavigateTo(PageType page)
    {
      if (!IsLoggedIn || _loginData.Confirm == null || !IsPatientOpened)
      {
        return;
      }
      // "ReturnToOpus" is passed as the return target. HostWindow_Navigating looks for that text
      // in the path to hand control back to the host.
      GetPageAddress.Request request = new GetPageAddress.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId, page, "ReturnToOpus");
      Response<GetPageAddress.Response> response = new GetPageAddress().Handle(request);
      if (response.IsSuccess)
      {
        UpdateBrowserAddress(new Uri(response.SuccessResult.Data.Address));
      }
      else
      {
        LogResult(response, "Get page address:");
        if (CanDisplayError(response.Error))
        {
          DialogService.ShowError(string.Format(Resources.ErrorMessageNavigateNotPossible, page.ToString(), GetErrorMessage(response.Error)));
        }
      }
    }

    /// <summary>
    /// Fetches the next undelivered prescription of the session and maps it to a SentPrescription.
    /// It returns null on any error, which is how CheckForUpdates's loop ends.
    /// </summary>
    private SentPrescription GetNextUnregisteredPrescription()
    {
      GetNextUndelivered.Request request = new GetNextUndelivered.Request { SessionId = _loginData.Confirm.SessionId };
      GetNextUndelivered getNextUndelivered = new GetNextUndelivered();
      Response<GetNextUndelivered.Response> response = getNextUndelivered.Handle(request);
      if (response.HasError)
      {
        // Code 101 ends the list quietly. Every other error goes through HandleCommonErrors.
        if (response.Error.Error.Code != 101)
        {
          HandleCommonErrors(response.Error);
        }
        return null;
      }
      GetNextUndelivered.NextPrescriptionResponse result = response.SuccessResult.NextPrescription;
      // The prescriber is formatted as "Last, First", and the session id is copied in so that
      // OnPrescriptionRegistered can confirm with the same session later.
      return new SentPrescription
      {
        PatientIdentification = result.Patient.Id,
        PatientPmsId = result.Patient.PmsId,
        Prescriber = result.Author.LastName + ", " + result.Author.FirstName,
        PrescriberRegistrationNumber = result.Author.RegistrationNumber,
        SessionId = _loginData.Confirm.SessionId,
        CreationDate = result.Prescription.CreationTime,
        PrescriptionId = result.Prescription.Id,
        PrescriptionVersion = result.Prescription.Version,
        PrescriptionVersionId = result.Prescription.VersionId,
        Description = result.Prescription.Summary,
        IsInvalidated = result.Prescription.Invalidated,
        IsNarcotic = result.Prescription.Narcotic
      };
    }

    /// <summary>
    /// Reacts to a polling error on the window's dispatcher thread. 409 refreshes the page, 400 and
    /// 407 drop all local state and restart login, and everything else shows a dialog. It needs an
    /// open window, since every branch uses _hostWindow.
    /// </summary>
    private void HandleCommonErrors(ErrorResponse errorResponse)
    {
      if (errorResponse == null)
      {
        return;
      }
      switch (errorResponse.Error.Code)
      {
        /*
         * 400 – Bad Request, Sessio ei löydy, avattu uudestaan
         * 409 – Conflict, session locked
         * 407 – Session timeout, next API call will start new session
         * 503 – Service unavailable
         * 500 – Internal error; unknown serious error
         */
        case 409:
          // Dispatcher.Invoke runs the action synchronously on the window's UI thread, so the
          // activate and refresh happen even when this is called from another thread.
          _hostWindow.Dispatcher.Invoke(new Action(() =>
            {
              _hostWindow.Activate();
              _hostWindow.Browser.Refresh();
            }));
          break;
        case 400:
        case 407:
          // State is cleared directly, without close or logout calls, before a fresh login starts
          // in the same window.
          _openedServiceEvent = null;
          _openPatientData = null;
          _loginData = null;
          _hostWindow.Dispatcher.Invoke(new Action(() =>
            { 
              _hostWindow.Activate();
              StartLogin();
            }));
          break;
        case 503:
        default:
          // 503 and unknown codes share this branch.
          _hostWindow.Dispatcher.Invoke(new Action(() =>
            {
              _hostWindow.Activate();
              DialogService.ShowError(string.Format(Resources.ErrorMessagePollingStopped, GetErrorMessage(errorResponse)));
            }));
          break;
      }
    }

    /// <summary>
    /// Confirms to the service that a prescription has been saved, using the session id and version
    /// captured when it was fetched. The result is only logged.
    /// </summary>
    public void OnPrescriptionRegistered(SentPrescription prescription)
    {
      ConfirmSave confirmSave = new ConfirmSave();
      ConfirmSave.Request request = new ConfirmSave.Request(_usedSystemId, prescription.SessionId, prescription.PrescriptionVersion, prescription.PrescriptionId);
      Response<EmptyResponse> response = confirmSave.Handle(request);
      LogResult(response, "Confirm save of prescription:");
    }

    /// <summary>
    /// An exception from a handler is caught and shown as a dialog, so one failing handler does not
    /// break the CheckForUpdates loop.
    /// </summary>
    private void RaiseUnregisteredPrescriptionFound(SentPrescription prescription)
    {
      try
      {
        if (UnregisteredFound != null)
        {
          UnregisteredFound(this, new SentPrescriptionEventArgs(prescription));
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageRegisterPrescription, e.Message));
      }
    }

    /// <summary>
    /// Lets the host start its own login flow. Handler exceptions are shown with the start-login
    /// message.
    /// </summary>
    public void RaiseStartLoginFromOpus()
    {
      try
      {
        if (StartLoginFromOpus != null)
        {
          StartLoginFromOpus(this, EventArgs.Empty);
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageStartLogin, e.Message));
      }
    }

    /// <summary>
    /// Closes the window and forgets the login locally without a logout request. An exception from
    /// Close, including one when no window exists, is only shown as a dialog.
    /// </summary>
    public void CloseWindow()
    {
      try
      {
        _hostWindow.Close();
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageCloseWindow, e.Message));
      }
      finally
      {
        // Clearing here makes HasOpenedWindow false even if Close threw.
        _hostWindow = null;
        ClearLoginData();
      }
    }

    /// <summary>
    /// Same as CloseWindow but keeps the login data, so the session can be reused the next time the
    /// window is shown.
    /// </summary>
    public void CloseWindowButStayLoggedIn()
    {
      try
      {
        if (_hostWindow != null)
        {
          _hostWindow.Close();
        }
      }
      catch (Exception e)
      {
        DialogService.ShowError(string.Format(Resources.ErrorMessageCloseWindow, e.Message));
      }
      finally
      {
        _hostWindow = null;
      }
    }

    /// <summary>
    /// Public form of ClearPatientInfo: the service event is closed, and ended or deleted, before
    /// the patient is closed.
    /// </summary>
    public void StopPatient()
    {
      if (IsServiceEventOpened)
      {
        CloseAndEndServiceEvent();
      }
      if (IsPatientOpened)
      {
        ClosePatient();
      }
    }

    #region EArchive functions

    /// <summary>
    /// Both helpers send the entry in the patient's context, unlike the archive methods below,
    /// which use the service event's context id.
    /// </summary>
    private Response<CreateEntry.Response> CreateEntry(Entry entry)
    {
      CreateEntry.Request request = new CreateEntry.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId, entry);
      Response<CreateEntry.Response> response = new CreateEntry().Handle(request);
      LogResult(response, "Create entry:");
      return response;
    }

    private Response<EditEntry.Response> EditEntry(Entry entry)
    {
      EditEntry.Request request = new EditEntry.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId, entry);
      Response<EditEntry.Response> response = new EditEntry().Handle(request);
      LogResult(response, "Edit entry:");
      return response;
    }

    /// <summary>
    /// With the default byPass true it returns true without any call. Only an explicit false
    /// flushes entries in the patient context.
    /// </summary>
    public bool FlushEntries(bool byPass = true)
    {
      if (byPass)
      {
        return true;
      }
      FlushEntries.Request request = new FlushEntries.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId);
      Response<EmptyResponse> response = new FlushEntries().Handle(request);
      if (response.HasError)
      {
        LogError(response, "Flush entries failed");
      }
      return response.IsSuccess;
    }

    /// <summary>
    /// Errors are logged and recorded, but the response is still returned for the caller to
    /// inspect.
    /// </summary>
    public Response<GetNotificationStatus.Response> GetNotificationStatus()
    {
      GetNotificationStatus.Request request = new GetNotificationStatus.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId);
      Response<GetNotificationStatus.Response> response = new GetNotificationStatus().Handle(request);
      if (response.HasError)
      {
        LogError(response, "Get notification status failed");
      }
      return response;
    }

    /// <summary>
    /// Shared registry defaults to no change, so callers that omit it leave that notification
    /// status untouched.
    /// </summary>
    public Response<ChangeNotificationStatus.Response> ChangeNotificationStatus(PatientNotificationChange prescription, PatientNotificationChange archive, PatientNotificationChange sharedRegistry = PatientNotificationChange.No_change)
    {
      ChangeNotificationStatus.Request request = new ChangeNotificationStatus.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId, prescription, archive, sharedRegistry);
      Response<ChangeNotificationStatus.Response> response = new ChangeNotificationStatus().Handle(request);
      return response;
    }

    /// <summary>
    /// Returns the raw response. Failures are neither logged nor recorded here.
    /// </summary>
    public Response<EmptyResponse> SendDataReleaseNotification(DataReleaseNotification2 notification2)
    {
      SendDataReleaseNotification.Request request = new SendDataReleaseNotification.Request(_loginData.Confirm.SessionId, _openPatientData.Data.PatientContextId, notification2);
      Response<EmptyResponse> response = new SendDataReleaseNotification().Handle(request);
      return response;
    }

    /// <summary>
    /// Code-system data needs only the system id and no session, but it needs _usedSystemId, which
    /// StartLogin sets.
    /// </summary>
    public Response<GetData.Response> GetData(CodedSystemType codedSystemType, string versionId = "")
    {
      GetData.Request request = new GetData.Request(_usedSystemId, codedSystemType, versionId);
      Response<GetData.Response> response = new GetData().Handle(request);
      return response;
    }

    #endregion

    /// <summary>
    /// Returns false when creation yields no id, otherwise the result of opening it with callbacks,
    /// which also starts the first sync.
    /// </summary>
    public bool CreateAndOpenServiceEvent(DateTime startDate = default(DateTime))
    {
      string serviceEventOid = CreateServiceEvent(startDate);
      if (!string.IsNullOrWhiteSpace(serviceEventOid))
      {
        return OpenServiceEvent(serviceEventOid);
      }
      return false;
    }

    /// <summary>
    /// Creates and shows the window on first use and wires its four events. Later calls only bring
    /// the existing window to the front.
    /// </summary>
    public void ShowBrowser()
    {
      if (_hostWindow == null)
      {
        _hostWindow = new HostWindow();
        // These handlers drive the flow: Closing guards unsent data and syncs, Closed resets the
        // window reference, Navigating detects login, return and unlock addresses, and
        // LoadCompleted detects login failure.
        _hostWindow.Closing += HostWindow_Closing;
        _hostWindow.Closed += HostWindow_Closed;
        _hostWindow.Navigating += HostWindow_Navigating;
        _hostWindow.LoadCompleted += HostWindow_LoadCompleted;
        _hostWindow.Show();
      }
      else
      {
        _hostWindow.Activate();
      }
    }

    /// <summary>
    /// Every completed page load is passed to OnRedirect, which reacts only when the path contains
    /// /User/LoginFailed.
    /// </summary>
    private void HostWindow_LoadCompleted(object sender, System.Windows.Navigation.NavigationEventArgs e)
    {
      OnRedirect(e.Uri, e.WebResponse);
    }

    /// <summary>
    /// Watches navigation for fixed marker addresses. Login success finishes the login, a
    /// return-to-host path or unlock failure hands control back to the host, and unlock success
    /// goes to the default page. Matched targets are cancelled so they never load.
    /// </summary>
    private void HostWindow_Navigating(object sender, System.Windows.Navigation.NavigatingCancelEventArgs e)
    {
      //https://www.OpusOnLoginSuccessUri.fi : if we have logged in successfully, a change in HostWindows action depends upon this address to find out if the login was succesful or not
      if (e.Uri.AbsoluteUri.Contains("https://www.OpusOnLoginSuccessUri.fi".ToLower()))
      {
        // The login is finished first, and the navigation is then cancelled.
        FinishLoginProcess();
        e.Cancel = true;
      }
      else if (e.Uri.AbsolutePath.Contains("ReturnToOpus") || e.Uri.AbsoluteUri.Contains("https://www.OpusUnlockFailureUri.fi"))
      {
        // The return request is cancelled only when someone handles ActivatePreviousRequested.
        // Otherwise the navigation goes ahead.
        if (HasOpenedWindow)
        {
          if (ActivatePreviousRequested != null)
          {
            e.Cancel = true;
            ActivatePreviousRequested(this, EventArgs.Empty);
          }
        }
      }
      else if(e.Uri.AbsoluteUri.Contains("https://www.OpusUnlockSuccessUri.fi"))
      {
        // After an unlock the browser is sent to the user page instead of the marker address.
        e.Cancel = true;
        NavigateToDefault();
      }
    }

    /// <summary>
    /// When a session error was shown before the window closed, the session is closed or killed by
    /// probing its status again. The window reference is dropped in any case.
    /// </summary>
    private void HostWindow_Closed(object sender, EventArgs e)
    {
      if (IsSessionErrorAlreadyDisplayed)
      {
        CloseOrKillCurrentSession();
      }
      _hostWindow = null;
    }

    /// <summary>
    /// Refuses to close while the logged-in patient has unsent prescriptions. Otherwise it lets the
    /// archive sync finish, and the sync result can still cancel the close. Only a close that goes
    /// ahead clears the patient and service event.
    /// </summary>
    private void HostWindow_Closing(object sender, CancelEventArgs e)
    {
      // A count of -1, which means unknown or failed, is not greater than 0, so closing is allowed
      // when the count cannot be fetched.
      if (IsLoggedIn && IsPatientOpened && GetUnsentPrescriptionCount() > 0)
      {
        DialogService.ShowWarning(Resources.LogoutDenied_UnsentPresciriptions);
        e.Cancel = true;
      }
      else
      {
        // The sync runs only when the archive is active and a login, a patient and a service event
        // are all open.
        if (IsEArchiveOperationsPossible())
        {
          e.Cancel = SyncEArchiveWhenClosingEArchiveWindow(sender, e);
        }

        if (e.Cancel)
        {
          return;
        }
        // Closes the service event, and ends or deletes it, before the patient, while the session
        // is still held.
        ClearPatientInfo();
      }
    }

    /// <summary>
    /// Waits up to 30 polls of 2 seconds, about one minute, for a running sync. It then runs the
    /// sync handler once more on this thread with argument 2 and returns its Result as the cancel
    /// flag.
    /// </summary>
    private bool SyncEArchiveWhenClosingEArchiveWindow(object sender, CancelEventArgs e)
    {
      int counter = 0;
      Cursor.Current = Cursors.WaitCursor;
      // Thread.Sleep blocks the UI thread during the wait. Only the wait cursor shows that work is
      // going on.
      while (IsSyncronizing && counter < 30)
      {
        Thread.Sleep(2000);
        counter++;
      }
      DoWorkEventArgs args = new DoWorkEventArgs(2); //2 : Closing window, start still running sync before closing
      SyncEArchive_DoWork(sender, args);
      Cursor.Current = Cursors.Default;
      // The handler must set Result to a bool, since the cast throws if Result is null or another
      // type.
      return (bool)args.Result;
    }

    /// <summary>
    /// Keeps fetching undelivered prescriptions until the service returns an error, raising
    /// UnregisteredFound for each one. It does nothing when not logged in.
    /// </summary>
    public void CheckForUpdates()
    {
      if (IsLoggedIn)
      {
        SentPrescription sprx = null;
        // The loop ends only on a null result, meaning an error such as 101. A service that kept
        // returning the same prescription would keep this loop running.
        do
        {
          sprx = GetNextUnregisteredPrescription();
          if (sprx != null)
          {
            RaiseUnregisteredPrescriptionFound(sprx);
          }
        } while (sprx != null);
      }
    }

    /// <summary>
    /// Brings the window to the front if one exists. It never creates a window.
    /// </summary>
    public void ActivatePrescriptionWindow()
    {
      if (_hostWindow != null)
      {
        _hostWindow.Activate();
      }
    }

    /// <summary>
    /// Drops all session, patient and service-event state locally without any remote call, then
    /// closes the window if one is open.
    /// </summary>
    public void ResetAndAbort()
    {
      _handShakeData = null;
      _loginData = null;
      _openedServiceEvent = null;
      _openPatientData = null;
      if (HasOpenedWindow)
      {
        CloseWindow();
      }
    }

    /// <summary>
    /// The archive methods below check this first, because their requests need the session, the
    /// patient and the open service event's context.
    /// </summary>
    public bool IsEArchiveOperationsPossible()
    {
      return EArchiveIsActive && IsLoggedIn && IsPatientOpened && IsServiceEventOpened;
    }

    /// <summary>
    /// Replaces the text of an existing diagnosis-view entry. It switches to the entry's service
    /// event if needed, edits the entry there, and switches back in finally. It returns true only
    /// when the edit succeeds.
    /// </summary>
    public bool ModifyHealthSchemeToEArchive(int healthID, string fullHealthDeclaration, string entryOid, string serviceEventOid)
    {
      if (!IsEArchiveOperationsPossible())
      {
        return false;
      }
      string originalServiceEvent = string.Empty;
      try
      {
        // On return, originalServiceEvent is non-empty only if a switch actually happened, and the
        // finally block relies on that to decide whether to switch back.
        if (!SwitchServiceEvent(serviceEventOid, ref originalServiceEvent))
        {
          return false;
        }
        // The entry is looked up in the diagnosis view. A null result falls through to return
        // false.
        Entry entry = GetSavedEntry(entryOid, serviceEventOid, LoginConstants.DataViewYleCode);
        if (entry != null)
        {
          // Only the first content of the first section is rewritten, so entries created by
          // AddHealthSchemeToEArchive, which have exactly one of each, match this layout.
          entry.Sections[0].Contents[0].Text = new SCTextContent(fullHealthDeclaration);
          entry.Status = EntryStatus.Complete.ToString().ToLower();
          entry.Sections[0].Contents[0].EditMode = ContentEditMode.Modified.ToString().ToLower();
          // A content without an oid is rejected before the request, with a recorded error, since
          // the edit needs it to identify the content.
          if (entry.Sections[0].Contents[0].Oid == null)
          {
            LogError("ModifyHealthSchemeToEArchive: Missing section OID; entry update will not succeed.");
            return false;
          }
          // The context comes from the currently open service event, which at this point is the
          // entry's event after the switch.
          EditEntry.Request request = new EditEntry.Request(_loginData.Confirm.SessionId, _openedServiceEvent.OpenServiceEvent.ContextId, entry);
          Response<EditEntry.Response> response = new EditEntry().Handle(request);
          if (!response.IsSuccess)
          {
            LogError(response);
          }
          return response.IsSuccess;
        }
      }
      catch (Exception e)
      {
        LogError(e, "ModifyHealthSchemeToEArchive");
      }
      finally
      {
        // Reverting closes the temporary event with delete-if-empty and end-if-open enabled, then
        // reopens the original without callbacks.
        if (!string.IsNullOrWhiteSpace(originalServiceEvent))
        {
          RevertToServiceEvent(originalServiceEvent);
        }
      }
      return false;
    }

    /// <summary>
    /// Loads all entries of one data view for the given service event and returns the one whose oid
    /// matches. It returns null when none matches, on failure, or on exception.
    /// </summary>
    private Entry GetSavedEntry(string entryOid, string serviceEventOid, string dataViewCode)
    {
      try
      {
        DataView dataView = GetDataView(dataViewCode);
        EntryQuery entryQuery = new EntryQuery(serviceEventOid, dataView);
        GetEntries.Request request = new GetEntries.Request(_loginData.Confirm.SessionId, _openedServiceEvent.OpenServiceEvent.ContextId, entryQuery);
        Response<GetEntries.Response> response = new GetEntries().Handle(request);
        if (response.IsSuccess)
        {
          List<Entry> entries = response.SuccessResult.GetEntries.Entries;
          foreach (Entry entry in entries)
          {
            if (entry.Oid == entryOid)
            {
              return entry;
            }
          }
        }
      }
      catch (Exception e)
      {
        LogError(e, "GetSavedEntry");
      }
      return null;
    }

    /// <summary>
    /// Returns the entries of one data view for a service event. When no event is open, or on any
    /// failure, it returns an empty list, so callers cannot tell a failed query from an empty one.
    /// </summary>
    private List<Entry> GetSavedEntries(string serviceEventOid, string dataViewCode)
    {
      try
      {
        // The query context comes from the open event, so without one there is nothing to query
        // against.
        if (_openedServiceEvent == null)
        {
          return new List<Entry>();
        }
        DataView dataView = GetDataView(dataViewCode);
        EntryQuery entryQuery = new EntryQuery(serviceEventOid, dataView);
        GetEntries.Request request = new GetEntries.Request(_loginData.Confirm.SessionId, _openedServiceEvent.OpenServiceEvent.ContextId, entryQuery);
        Response<GetEntries.Response> response = new GetEntries().Handle(request);
        if (response.IsSuccess)
        {
          return response.SuccessResult.GetEntries.Entries;
        }
      }
      catch (Exception e)
      {
        LogError(e, "GetSavedEntry");
      }
      return new List<Entry>();
    }

    /// <summary>
    /// Maps a data-view code to its code and name pair.
    /// </summary>
    private DataView GetDataView(string dataViewCode)
    {
      if (dataViewCode == LoginConstants.DataViewYleCode)
      {
        return new DataView(LoginConstants.DataViewYleCode, LoginConstants.DataViewYleName, "");
      }
      if (dataViewCode == LoginConstants.DataViewSuuCode)
      {
        return new DataView(LoginConstants.DataViewSuuCode, LoginConstants.DataViewSuuName, "");
      }
      // Any code other than the diagnosis and dental ones falls back to the treatment view.
      return new DataView(LoginConstants.DataViewHamCode, LoginConstants.DataViewHamName, "");
    }

    /// <summary>
    /// Returns to a previous service event: closes the current one, deleting it if the host reports
    /// it empty, or ending it if it has no end time, then reopens the original without callbacks.
    /// </summary>
    public bool RevertToServiceEvent(string originalServiceEvent)
    {
      try
      {
        if (IsServiceEventOpened)
        {
          // If the close fails, the original is not reopened. The current event is already cleared
          // locally, so no service event is open afterwards.
          if (!CloseServiceEvent(true, true))
          {
            return false;
          }
        }
        // Opened without callbacks, so reverting does not start another sync or recount unsent
        // prescriptions.
        return OpenServiceEvent(originalServiceEvent, false);
      }
      catch (Exception e)
      {
        LogError(e, "RevertToServiceEvent");
      }
      return false;
    }
    
    /// <summary>
    /// Creates a complete diagnosis-view entry holding the text as medical history in the
    /// preparation phase, in the open service event. On success it returns the new entry's oid and
    /// its service event oid through the ref parameters.
    /// </summary>
    public bool AddHealthSchemeToEArchive(int healthID, string fullHealthDeclaration, ref string entryOid, ref string serviceEventOid)
    {
      if (!IsEArchiveOperationsPossible())
      {
        return false;
      }
      try
      {
        PrimaryDataView dataView = new PrimaryDataView(LoginConstants.DataViewYleCode, LoginConstants.DataViewYleName, "");
        EntrySectionContent sscText = new EntrySectionContent(StructuredContentType.Text);
        sscText.Text = new SCTextContent(fullHealthDeclaration);
        List<EntrySectionContent> sscTexts = new List<EntrySectionContent> { sscText };
        // One section with one text content is the layout that ModifyHealthSchemeToEArchive later
        // edits at index 0.
        EntryContentSection section = new EntryContentSection(HealthcareProcessPhase.Preparation, new EntrySectionTitle(TitleCodes.Medical_history), sscTexts);
        List<EntryContentSection> sections = new List<EntryContentSection> { section };        
        Entry entry = new Entry(EntryStatus.Complete, dataView, sections);
        CreateEntry.Request request = new CreateEntry.Request(_loginData.Confirm.SessionId, _openedServiceEvent.OpenServiceEvent.ContextId, entry);
        Response<CreateEntry.Response> response = new CreateEntry().Handle(request);
        if (response.IsSuccess)
        {
          Entry createdEntry = response.SuccessResult.CreateEntry.Entry;
          // The service event oid is taken from the created entry, so callers can later edit it
          // even after another event is opened.
          entryOid = createdEntry.Oid;
          serviceEventOid = createdEntry.ServiceEventOid;
          return true;
        }
        else
        {
          LogError(response);
          return false;
        }
      }
      catch (Exception e)
      {
        LogError(e, "AddHealthSchemeToEArchive");
        return false;
      }
    }

    /// <summary>
    /// Drops the reference to the worker. The worker itself is not stopped or cancelled here.
    /// </summary>
    public void ClearEArchiveSyncWorker()
    {
      _eArchiveSyncWorker = null;
    }

    /// <summary>
    /// Adds dental content to a dental status in the open service event. On success it returns the
    /// content oid and the content itself through the ref parameters. Failures are recorded and
    /// give false.
    /// </summary>
    public bool AddDentalContentToEArchive(string statusId, StructuredContentContainer container, HealthcareProcessPhase phase, EntrySectionTitle title, ref string specificOid, ref StructuredContentContainer addedDiagnosis)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        AddDentalContent.Request request = new AddDentalContent.Request(sessionId, contextId, statusId, container, phase, title);
        Response<AddDentalContent.Response> response = new AddDentalContent().Handle(request);
        if (response.IsSuccess)
        {
          specificOid = response.SuccessResult.AddDentalContent.Content.Oid;
          addedDiagnosis = response.SuccessResult.AddDentalContent.Content;
        }
        else
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "AddDentalContentToEArchive");
      }
      return false;
    }

    /// <summary>
    /// Convenience overload without a status id that discards the original event id, so a
    /// successful switch is never reverted by the caller.
    /// </summary>
    public Response<EditDentalStatus.Response> EditDentalStatus(ref string serviceEventOid, DentalStatusEditMode mode, string entryOid = "")
    {
      string originalServiceEventId;
      return EditDentalStatus(out originalServiceEventId, ref serviceEventOid, mode, "", entryOid);
    }

    /// <summary>
    /// Starts or continues a dental status edit, switching to the given service event first when
    /// one is passed. On failure it switches back at once. On success the switched event stays open
    /// and its previous id is returned in originalServiceEventId so the caller can revert later.
    /// </summary>
    public Response<EditDentalStatus.Response> EditDentalStatus(out string originalServiceEventId, ref string serviceEventOid, DentalStatusEditMode mode, string statusId = "", string entryOid = "")
    {
      originalServiceEventId = string.Empty;
      if (!IsEArchiveOperationsPossible())
      {
        _errorDetails.SetValues(ErrorType.OtherError, "E-archive operations are currently not possible.");
        return null;
      }
      Response<EditDentalStatus.Response> response = null;
      try
      {
        // A blank serviceEventOid skips the switch, and the edit runs in whichever event is open.
        if (!string.IsNullOrWhiteSpace(serviceEventOid))
        {
          if (!SwitchServiceEvent(serviceEventOid, ref originalServiceEventId))
          {
            return null;
          }
        }
        // For new edits the caller gets back the id of the event now open, which is the event
        // where the status will be stored.
        if (mode != DentalStatusEditMode.Edit_existing && mode != DentalStatusEditMode.Continue_unfinished) //No need to check this for edit existing or continue existing.
        {
          serviceEventOid = _openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId;
        }
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        EditDentalStatus.Request request = new EditDentalStatus.Request(_loginData.Confirm.SessionId, contextId, mode, statusId, entryOid);
        response = new EditDentalStatus().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
      }
      catch (Exception e)
      {
        LogError(e, "EditDentalStatus");
        response = null;
      }
      // Covers both a failed response and an exception, which sets response to null. A failed
      // switch has already returned null without reverting.
      if (response == null || !response.IsSuccess)
      {
        if (!string.IsNullOrWhiteSpace(originalServiceEventId))
        {
          RevertToServiceEvent(originalServiceEventId);
        }
      }
      return response;
    }

    /// <summary>
    /// Returns the dental status of the open service event, or null when archive operations are not
    /// possible, on error, or on exception.
    /// </summary>
    public GetDentalStatus.Response GetDentalStatusInEArchive()
    {
      if (!IsEArchiveOperationsPossible())
      {
        return null;
      }
      try
      {
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        GetDentalStatus.Request request = new GetDentalStatus.Request(_loginData.Confirm.SessionId, contextId);
        Response<GetDentalStatus.Response> response = new GetDentalStatus().Handle(request);
        if (response.IsSuccess)
        {
          return response.SuccessResult;
        }
        LogError(response);
      }
      catch (Exception e)
      {
        LogError(e, "GetDentalStatusInEArchive");
      }
      return null;
    }

    /// <summary>
    /// Saves the dental status being edited. On success the resulting entry oid is returned through
    /// entryOid, and it stays unchanged on failure.
    /// </summary>
    public bool SaveDentalStatusInEArchive(ref string entryOid, string statusId)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        SaveDentalStatus.Request request = new SaveDentalStatus.Request(sessionId, contextId, statusId);
        Response<SaveDentalStatus.Response> response = new SaveDentalStatus().Handle(request);
        if (response.IsSuccess)
        {
          entryOid = response.SuccessResult.SaveDentalStatus.EntryOid;
        }
        else
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "SaveDentalStatusInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Discards an ongoing dental status edit. Failures and exceptions give false.
    /// </summary>
    public bool CancelDentalStatusEditInEArchive(string statusId)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        CancelDentalStatusEdit.Request request = new CancelDentalStatusEdit.Request(sessionId, contextId, statusId);
        Response<EmptyResponse> response = new CancelDentalStatusEdit().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "SaveDentalStatusInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Sends one tooth status for the given dental status in the open service event's context.
    /// Failures are recorded and give false.
    /// </summary>
    public bool SetToothStatusInEArchive(string statusId, SCDentalStatus2 dentalStatus)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        SetToothStatus.Request request = new SetToothStatus.Request(sessionId, contextId, statusId, dentalStatus);
        Response<EmptyResponse> response = new SetToothStatus().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "SetToothStatusInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Adds a treatment to a dental status. On success it returns the treatment oid and treatment
    /// through the ref parameters.
    /// </summary>
    public bool AddDentalTreatmentToEArchive(string statusId, SCTreatment2B treatment2, DentalTreatmentDetails treatmentDetails, ref string treatmentOid, ref StructuredContentContainer addedTreatment)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        AddDentalTreatment.Request request = new AddDentalTreatment.Request(sessionId, contextId, statusId, treatment2, treatmentDetails);
        Response<AddDentalTreatment.Response> response = new AddDentalTreatment().Handle(request);
        if (response.IsSuccess)
        {
          treatmentOid = response.SuccessResult.AddDentalTreatment.Treatment.Oid;
          addedTreatment = response.SuccessResult.AddDentalTreatment.Treatment;
        }
        else
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "AddDentalTreatmentToEArchive");
      }
      return false;
    }

    /// <summary>
    /// Replaces a treatment using the treatment content and details passed in. The result is true
    /// only on success.
    /// </summary>
    public bool EditDentalTreatmentInEArchive(string statusId, StructuredContentContainer treatmentContainer, DentalTreatmentDetails treatmentDetails)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        EditDentalTreatment.Request request = new EditDentalTreatment.Request(sessionId, contextId, statusId, treatmentContainer, treatmentDetails);
        Response<EditDentalTreatment.Response> response = new EditDentalTreatment().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "EditDentalTreatmentInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Converts the section content to its container form before sending, so both edit paths share
    /// the same container type.
    /// </summary>
    public bool EditDentalContentInEArchive(string statusId, EntrySectionContent diagnosisContent)
    {
      try
      {
        StructuredContentContainer content = diagnosisContent.ToStructuredContentContainer();
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        EditDentalContent.Request request = new EditDentalContent.Request(sessionId, contextId, statusId, content);
        Response<EditDentalContent.Response> response = new EditDentalContent().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "EditDentalContentInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Unlike most dental methods this returns the full response, and null only when an exception
    /// was thrown.
    /// </summary>
    public Response<DeleteDentalTreatment.Response> DeleteDentalTreatmentInEArchive(string statusId, string treatmentOid)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        DeleteDentalTreatment.Request request = new DeleteDentalTreatment.Request(sessionId, contextId, statusId, treatmentOid);
        Response<DeleteDentalTreatment.Response> response = new DeleteDentalTreatment().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response;
      }
      catch (Exception e)
      {
        LogError(e, "DeleteDentalTreatmentInEArchive");
      }
      return null;
    }

    /// <summary>
    /// Removes one content item from a dental status by its oid.
    /// </summary>
    public bool DeleteDentalContentInEArchive(string statusId, string contentOid)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        DeleteDentalContent.Request request = new DeleteDentalContent.Request(sessionId, contextId, statusId, contentOid);
        Response<EmptyResponse> response = new DeleteDentalContent().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "DeleteDentalContentInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Has no try block, so exceptions reach the caller instead of being recorded.
    /// </summary>
    private bool DeleteDentalProstheticInEArchive(string statusId, string prostheticId)
    {
      string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
      DeleteDentalProsthetic.Request request = new DeleteDentalProsthetic.Request(_loginData.Confirm.SessionId, contextId, statusId, prostheticId);
      Response<EmptyResponse> response = new DeleteDentalProsthetic().Handle(request);
      if (!response.IsSuccess)
      {
        LogError(response);
      }
      return response.IsSuccess;
    }

    /// <summary>
    /// Builds a primary ICD-10 diagnosis content from an already mapped code, with the given
    /// permanence and date. Nothing is sent.
    /// </summary>
    public EntrySectionContent GetDiagnosisEntrySectionContent(string mappedCode, DateTime date, Permanence permanence)
    {
      EntrySectionContent sscDiagnosis = new EntrySectionContent(StructuredContentType.Diagnosis2);
      SCNamedCode diagnosisCode = new SCNamedCode(CodedSystemType.icd10, mappedCode);
      sscDiagnosis.Diagnosis2 = new SCDiagnosis2(diagnosisCode, DiagnosisPrimarity.Primary, permanence, date);
      return sscDiagnosis;
    }

    /// <summary>
    /// Builds a primary treatment content. The operating person's author and organization are
    /// copied from the open service event, so an event must be open.
    /// </summary>
    public EntrySectionContent GetTreatmentEntrySectionContent(string mappedCode, ArchiveTreatmentState state)
    {
      EntrySectionContent sscTreatment = new EntrySectionContent(StructuredContentType.Treatment);
      SCNamedCode diagnosisCode = new SCNamedCode(CodedSystemType.treatment, mappedCode);
      SCTreatmentOperatingPerson ctop = new SCTreatmentOperatingPerson();
      // Author and organization come from the service event's own data, not from the login data.
      ctop.Author = _openedServiceEvent.OpenServiceEvent.ServiceEvent.Author;
      ctop.Organization = _openedServiceEvent.OpenServiceEvent.ServiceEvent.ResponsibleOrganization;
      ctop.Role = ArchiveTreatmentOperatingPersonRole.Primary.ToString().ToLower();
      sscTreatment.Treatment = new SCTreatment(diagnosisCode, DiagnosisPrimarity.Primary, state, ctop, "");
      return sscTreatment;
    }

    /// <summary>
    /// Makes the given service event the open one. When it is already open nothing happens and
    /// originalServiceEventId stays empty; otherwise the current id is saved, the current event is
    /// closed plainly and the target is opened without callbacks.
    /// </summary>
    public bool SwitchServiceEvent(string serviceEventOid, ref string originalServiceEventId)
    {
      originalServiceEventId = string.Empty;
      bool success = true;
      // Requires an open service event. When the ids match, success stays true and no remote call
      // is made.
      if (_openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId != serviceEventOid)
      {
        originalServiceEventId = _openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId;
        // Assignment, not comparison: success takes the close result, and the open is tried only
        // if the close succeeded.
        if (success = CloseServiceEvent(false, false))
        {
          success = OpenServiceEvent(serviceEventOid, false);
        }
      }
      return success;
    }

    /// <summary>
    /// Deletes an entry by oid in the open service event's context. CleanUpServiceEvent uses it for
    /// each entry of an empty event.
    /// </summary>
    public bool DeleteEntryInEArchive(string entryOid)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        DeleteEntry.Request request = new DeleteEntry.Request(sessionId, contextId, entryOid);
        Response<EmptyResponse> response = new DeleteEntry().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "DeleteEntryInEArchive");
      }
      return false;
    }

    /// <summary>
    /// Deletes a dental status entry by its oid in the same way, recording failures.
    /// </summary>
    public bool DeleteDentalStatus(string entryOid)
    {
      try
      {
        string sessionId = _loginData.Confirm.SessionId;
        string contextId = _openedServiceEvent.OpenServiceEvent.ContextId;
        DeleteDentalStatus.Request request = new DeleteDentalStatus.Request(sessionId, contextId, entryOid);
        Response<EmptyResponse> response = new DeleteDentalStatus().Handle(request);
        if (!response.IsSuccess)
        {
          LogError(response);
        }
        return response.IsSuccess;
      }
      catch (Exception e)
      {
        LogError(e, "DeleteDentalStatus");
      }
      return false;
    }

    /// <summary>
    /// Builds one information dialog listing every missing patient notification or consent flag,
    /// each as a dash line with blank lines between. If the consent check itself failed, only a
    /// warning is shown.
    /// </summary>
    private void CheckConsentNotificationSummary(Commands.OpenPatient.Response openPatient)
    {
      // The flags are strings. Only "1" counts as a successful check, and null or "0" count as not
      // given.
      if (openPatient.Data.Consent.CheckSuccessful == "1")
      {
        string description = "";
        if (openPatient.Data.Consent.PrescriptionInformed == null || openPatient.Data.Consent.PrescriptionInformed == "0")
        {
          description += "- " + Resources.InformationNotPrescriptionInformed + Environment.NewLine + Environment.NewLine;
        }
        if (openPatient.Data.Consent.ArchiveInformed == null || openPatient.Data.Consent.ArchiveInformed == "0")
        {
          description += "- " + Resources.InformationNotArchiveInformed + Environment.NewLine + Environment.NewLine;
        }
        if (openPatient.Data.Consent.ConsentGiven == null || openPatient.Data.Consent.ConsentGiven == "0")
        {
          description += "- " + Resources.InformationViewArchiveNotConsentGiven + Environment.NewLine + Environment.NewLine;
        }
        // The dialog, with a closing pointer on where to mark the flags, appears only when at
        // least one flag is missing.
        if (!string.IsNullOrWhiteSpace(description))
        {
          description += Resources.InformUserWhereToCheckmarkInEra;
          DialogService.ShowInformation(description);
        }
      }
      else
      {
        DialogService.ShowWarning(Resources.WarningConsentNotificationSummaryCheckNotSuccessfull);
      }
    }

    /// <summary>
    /// Returns the open event's id, or an empty string when none is open.
    /// </summary>
    public string GetServiceEventOid()
    {
      if (IsServiceEventOpened)
      {
        return _openedServiceEvent.OpenServiceEvent.ServiceEvent.EventId;
      }
      else
      {
        return string.Empty;
      }
    }

    /// <summary>
    /// Parses the open event's start time with the current culture. It returns default(DateTime)
    /// when no event is open, and an unparsable time throws.
    /// </summary>
    public DateTime GetServiceEventDate()
    {
      if (IsServiceEventOpened)
      {
        return DateTime.Parse(_openedServiceEvent.OpenServiceEvent.ServiceEvent.StartTime);
      }
      else
      {
        return default(DateTime);
      }      
    }

    #region Display error

    /// <summary>
    /// Decides whether an error should be shown. 407 and 409 are shown only once until
    /// ClearSessionErrorMessageInfo runs; the first occurrence latches
    /// IsSessionErrorAlreadyDisplayed and stores the response. Every other code is always shown.
    /// </summary>
    private bool CanDisplayError(ErrorResponse errorResponse)
    {
      switch (errorResponse.Error.Code)
      {
        case 407: //Session timeout, next API call will start new session (information code, no error msg)
        case 409: //Session locked, workstation has been locked (information code, no error msg)
          // Later 407 or 409 errors are suppressed while the flag is set, and the latched flag
          // also triggers session teardown in OpenPatient and HostWindow_Closed.
          if (IsSessionErrorAlreadyDisplayed)
          {
            return false;
          }
          DisplayedSessionErrorNumber = errorResponse;
          IsSessionErrorAlreadyDisplayed = true;
          return true;
      }
      return true;
    }

    /// <summary>
    /// Resets the latch so that the next 407 or 409 error can be shown again.
    /// </summary>
    public void ClearSessionErrorMessageInfo()
    {
      DisplayedSessionErrorNumber = new ErrorResponse();
      IsSessionErrorAlreadyDisplayed = false;
    }

    #endregion
  }
}
