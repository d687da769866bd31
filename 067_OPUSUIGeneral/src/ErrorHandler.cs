/*
 * Turns an exception into a user dialog, a log entry, or both. Every public Process overload runs
 * the same three steps in order. Init copies the arguments into instance fields, ValidateError
 * rewrites those fields for recognised exception types, and ProcessException reads them to show a
 * message box and write the log. Because the settings live in fields, one instance handles one
 * exception at a time. The parent window given to the full overload is kept for later calls to the
 * shorter ones. Exceptions raised inside ValidateError and ProcessException are caught and
 * discarded.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using System.Security;
using System.Text;
using System.Net;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Data;
using OPUS.General;


namespace OPUS.UI.General 
{
    /// <summary>
    /// Class that take care of Exceptions the system.
    /// </summary>
    public class ErrorHandler
    {
        #region members
        /// <summary>
        /// Owner for the message box. When it is null, whether a message is shown at all depends on
        /// _displayToUserWithOutOwnerForm.
        /// </summary>
        private IWin32Window _parentWindow = null;
        private Exception _ex;
        private string _errorMessage = "";

        /// <summary>
        /// These per-call settings are filled by Init and may be overridden by ValidateError.
        /// ProcessException, ComposeUserMessage and ComposeLogMessage only read them.
        /// </summary>
        private Severity _severity;
        private bool _logToFile;
        private bool _displayToUser;
        /// <summary>
        /// Only the constructors set this. It is true unless the bool constructor passes false, and
        /// it decides whether a message is shown when there is no parent window.
        /// </summary>
        private bool _displayToUserWithOutOwnerForm;
        private bool _showReason;
        private bool _showInnerExceptionReason;
        private bool _showStackTrace;
        /// <summary>
        /// This is not a Process argument. Init always sets it to true, and only the OpusException
        /// branch of ValidateError clears it.
        /// </summary>
        private bool _showExceptionName;
        /// <summary>
        /// Extra text for the log only. Init falls back to the user error message when it is empty.
        /// </summary>
        private string _techErrorMessage = "";
        #endregion

        #region constructors

        /// <summary>
        /// Creates a new instance of ErrorHandler without a parent window.
        /// </summary>
        public ErrorHandler() : this (null)
        {
        }

        /// <summary>
        /// Creates a new instance of ErrorHandler.
        /// </summary>
        /// <param name="parentWindow">Dialog parent window.</param>
        public ErrorHandler(IWin32Window parentWindow)
        {
            _parentWindow = parentWindow;
            // The parameterless constructor also lands here, because null resolves to the
            // IWin32Window overload. Both constructors therefore allow an ownerless message box.
            _displayToUserWithOutOwnerForm = true;
        }

        /// <summary>
        /// Creates a new instance of ErrorHandler.
        /// </summary>
        public ErrorHandler(bool displayToUserWithOutOwnerForm)
        {
            // This constructor leaves _parentWindow null. With false, the short Process overloads
            // never show a dialog; only the full overload with a non-null window can.
            _displayToUserWithOutOwnerForm = displayToUserWithOutOwnerForm;
        }
        #endregion

        #region public methods

        /// <summary>
        /// Process UI exceptin with common default logic.
        /// </summary>
        /// <param name="ex">exception that should be processed.</param>
        /// <param name="displayToUser">If true, the error message will be shown to the user</param>
        public void Process(Exception ex, bool displayToUser)
        {
            // Same defaults as Process(ex) except the display flag: it logs at Error severity and
            // shows the reason and inner reason, but no stack trace.
            this.Init(_parentWindow, ex, "", Severity.Error
                    , true, displayToUser, true, true, false, "");
            this.ValidateError();
            this.ProcessException();
        }

        /// <summary>
        /// Process UI exceptin with common default logic.
        /// </summary>
        /// <param name="ex">exception that should be processed.</param>
        public void Process(Exception ex)
        {
            // Defaults are Error severity, logging on, display on, reason and inner-exception
            // reason shown, no stack trace and no custom text.
            this.Init( _parentWindow, ex, "", Severity.Error
                     , true, true, true, true, false, "");
            this.ValidateError();
            this.ProcessException();
        }

        /// <summary>
        /// Process UI exceptin with common default logic.
        /// </summary>
        /// <param name="ex">exception that should be processed.</param>
        /// <param name="errorMessage">Error message will be used instead of a original exception message.</param>
        public void Process(Exception ex, string errorMessage)
        {
            // An empty errorMessage makes the dialog open with the generic failure line instead.
            this.Init( _parentWindow, ex, errorMessage, Severity.Error
                    , true, true, true, true, false, "");
            this.ValidateError();
            this.ProcessException();
        }

        /// <summary>
        /// Process UI exceptin with common default logic.
        /// </summary>
        /// <param name="ex">exception that should be processed.</param>
        /// <param name="errorMessage">Error message will be used instead of a original exception message.</param>
        /// <param name="severity">The severity of the error that occurs.</param>
        public void Process(Exception ex, string errorMessage, Severity severity)
        {
            this.Init( _parentWindow, ex, errorMessage, severity
                     , true, true, true, true, false, "");
            this.ValidateError();
            this.ProcessException();
        }

        /// <summary>
        /// Process UI exceptin.
        /// </summary>
        /// <param name="parentWindow">Parent window for any displayed message.</param>
        /// <param name="ex">exception that should be processed.</param>
        /// <param name="errorMessage">Error message will be used instead of a original exception message.</param>
        /// <param name="severity">The severity of the error that occurs.</param>
        /// <param name="logToFile">If true, the error then will be logged to a log file.</param>
        /// <param name="displayToUser">If true, the error message will be shown to the user</param>
        /// <param name="showReason">If true, the reason (exception.Message text) will be added to the formed message 
        /// for a user.</param>
        /// <param name="showInnerExceptionReason">If true, the reason (exception.InnerException.Message text) will be added to the formed message 
        /// for a user.</param>
        /// <param name="showStackTrace">If true, the exception stack trace will be added to the formed message 
        /// for a user.</param>
        /// <param name="techErrorMessage">Error message to be logged to log file</param>
        public void Process(IWin32Window parentWindow, Exception ex, string errorMessage, Severity severity
                , bool logToFile, bool displayToUser, bool showReason, bool showInnerExceptionReason, bool showStackTrace
                , string techErrorMessage)
        {
            // Init overwrites the stored parent window, so later calls to the shorter overloads
            // use this window too.
            this.Init(parentWindow, ex, errorMessage, severity
                    , logToFile, displayToUser, showReason, showInnerExceptionReason, showStackTrace, techErrorMessage);
            this.ValidateError();
            this.ProcessException();
        }

        #endregion

        #region private methodss
        /// <summary>
        /// Resets every per-call field, so nothing from an earlier Process call carries over except
        /// the parent window passed here.
        /// </summary>
        private void Init(IWin32Window parentWindow, Exception ex, string errorMessage, Severity severity
                        , bool logToFile, bool displayToUser, bool showReason, bool showInnerExceptionReason
                        , bool showStackTrace, string techErrorMessage)
        {
            _parentWindow = parentWindow;
            _ex = ex;
            _errorMessage = errorMessage;
            _severity = severity;
            _logToFile = logToFile;
            _displayToUser = displayToUser;
            _showReason = showReason;
            _showInnerExceptionReason = showInnerExceptionReason;
            _showStackTrace = showStackTrace;
            _showExceptionName = true;
            _techErrorMessage = techErrorMessage;
            // The default overloads pass "" as technical text, so the log gets the caller's
            // errorMessage instead. For Process(ex) that is also "".
            if (_techErrorMessage.Length == 0)
                _techErrorMessage = errorMessage;
        }

        private void ProcessException()
        {
            try
            {
                // With a parent window the dialog is owned by it. None and Information both use
                // the information box.
                if(_displayToUser && _parentWindow != null)
                {
                    string userMessage = this.ComposeUserMessage();
                    switch(_severity)
                    {
                        case Severity.None:
                            UserMessage.ShowInformation(_parentWindow, userMessage);
                            break;
                        case Severity.Information:
                            UserMessage.ShowInformation(_parentWindow, userMessage);
                            break;
                        case Severity.Warning:
                            UserMessage.ShowWarning(_parentWindow, userMessage);
                            break;
                        case Severity.Error:
                            UserMessage.ShowError(_parentWindow, userMessage);
                            break;
                    }
                }
                else if(_displayToUser && _displayToUserWithOutOwnerForm)
                {
                    string userMessage = this.ComposeUserMessage();
                    switch(_severity)
                    {
                        case Severity.None:
                            UserMessage.ShowInformation(userMessage);
                            break;
                        case Severity.Information:
                            UserMessage.ShowInformation(userMessage);
                            break;
                        case Severity.Warning:
                            UserMessage.ShowWarning(userMessage);
                            break;
                        case Severity.Error:
                            UserMessage.ShowError(userMessage);
                            break;
                        default :
                            UserMessage.ShowWarning(userMessage);
                            break;
                    }
                }
                // Logging does not depend on display and runs after the dialog call, so a caller
                // can log silently by passing displayToUser false.
                if(_logToFile)
                {
                    LogFile.Write(this.ComposeLogMessage(), _severity);
                }
            }
            catch(Exception)
            {
                // Any exception from composing, showing or logging ends handling silently. If the
                // dialog call throws, the log write is skipped.
                return;
            }
        }
        
        /// <summary>
        /// Each test below is a separate if, so a later matching branch can overwrite fields set by
        /// an earlier one. The adjusted flags win over whatever the caller passed.
        /// </summary>
        private void ValidateError()
        {
            try
            {
                // A constraint violation is treated as a correctable input problem. It gets
                // Information severity, the exception message plus a retry hint, no log, and no
                // reason or stack trace. The type name is still shown because _showExceptionName
                // stays true.
                if (_ex is ConstraintException)
                {
                    _severity = Severity.Information;
                    _errorMessage = string.Format("{0}\nPlease correct the data and try again.", _ex.Message);
                    _logToFile = false;
                    _showReason = false;
                    _showStackTrace = false;
                }
                if (_ex is DBConcurrencyException)
                {
                    _severity = Severity.Warning;
                    // This fixed text replaces any caller-supplied message. The conflict is shown
                    // as a warning and is not logged.
                    _errorMessage = string.Format("The operation failed.\nSomebody else has changed this data.\nPlease refresh your data and redo the operation.");
                    _logToFile = false;
                    _showReason = false;
                    _showStackTrace = false;
                }
                // Only this exact message text matches. The dialog is forced on even when the
                // caller passed displayToUser false.
                if (_ex is WebException && _ex.Message.CompareTo("The request failed with HTTP status 401: Access Denied.") == 0)
                {
                    _displayToUser = true;
                    _logToFile = false;
                    _showReason = false;
                    _errorMessage = "Incorrect username or password.";
                }
                if (_ex is OPUS.General.OpusException)
                {
                    OpusException opusEx = (OpusException)_ex;
                    // Only the RoleConfiguration type with this one subtype value is rewritten.
                    // Other OpusExceptions keep the caller's settings.
                    if (opusEx.ExceptionType == OpusExceptionType.RoleConfiguration && (int)opusEx.ExceptionSubType == 11100)
                    {
                        if (opusEx.ErrorTable.Rows.Count > 0)
                        {
                            // A newline separator is added only when the caller's message is
                            // longer than one character. The first row's text, detail and code are
                            // then appended.
                            if (_errorMessage.Length > 1)
                                _errorMessage += "\n";
                            _errorMessage += Functions.NotDBNullString(opusEx.ErrorTable.Rows[0]["Errortext"])
                                          + "\n" + Functions.NotDBNullString(opusEx.ErrorTable.Rows[0]["Errordetail"])
                                          + "\nErrorCode: " + Functions.NotDBNullString(opusEx.ErrorTable.Rows[0]["Errorcode"]?.ToString() + "\n\n");

                            // The row text stands alone: no reason, inner reason, stack trace or
                            // type name is added to the dialog.
                            _showReason = false;
                            _showInnerExceptionReason = false;
                            _showStackTrace = false;
                            _showExceptionName = false;
                        }
                        else
                        {
                            // With no error rows, the exception's own message becomes the visible
                            // reason and nothing is logged.
                            _displayToUser = true;
                            _logToFile = false;
                            _showReason = true;
                            _showStackTrace = false;
                        }
                    }          
                }

                // Extracts the server-side text from the message: what follows the first "-->" and
                // ends before the first "  at" frame.
                if (_ex is SoapException)
                {
                    int startIdx;
                    int endIdx;
                    int endTypeIdx;
                    string strErrorMessage = "";
                    string strErrorType = "";

                    _showReason = false;

                    // IndexOf returns -1 when "-->" is missing, which gives 3; that is why the
                    // tests use > 3. Otherwise the start lands just past the arrow and the one
                    // character after it.
                    endTypeIdx = _ex.Message.IndexOf("-->",0) + 4;
                    // The end is two characters before "  at". If "  at" is not found, the -1
                    // becomes -3 and the text runs to the end of the message.
                    endIdx = endTypeIdx > 3 ? _ex.Message.IndexOf("  at",endTypeIdx) - 2 : -1;
                    // If no arrow was found, strErrorMessage stays empty, so _errorMessage becomes
                    // empty and the dialog falls back to its generic failure line.
                    if (endTypeIdx > 3)
                        if (endIdx > 0)
                            strErrorMessage = _ex.Message.Substring(endTypeIdx, endIdx - endTypeIdx);
                        else
                            strErrorMessage = _ex.Message.Substring(endTypeIdx);
                    // The type is the text before the first ": ". Example: in
                    // "System.Security.VerificationException: denied", ": " sits at index 37, so
                    // startIdx is 39 and the type is the first 37 characters. Without ": ",
                    // startIdx is 1 and the whole text is kept.
                    startIdx = strErrorMessage.IndexOf(": ",0) + 2;
                    if (startIdx > 1)
                    {
                        strErrorType = strErrorMessage.Substring(0, startIdx - 2);
                        _errorMessage = strErrorMessage;
                    }
                    else
                        _errorMessage = strErrorMessage;

                    // A verification failure is always shown and never logged.
                    if (strErrorType.CompareTo("System.Security.VerificationException") == 0)
                    {
                        _displayToUser = true;
                        _logToFile = false;
                        _showReason = false;
                    }
                }
            }
            catch(Exception)
            {
                // A failure while inspecting the exception keeps whatever flags had been set up to
                // that point.
                return;
            }       
        }

        /// <summary>
        /// Builds the dialog text from the flags. Example with the Process(ex) defaults and no
        /// caller text: "The operation failed.\n", then the full type name, then "\nReason: " and
        /// ex.Message, plus the inner message when there is an inner exception. No stack trace is
        /// added.
        /// </summary>
        private string ComposeUserMessage()
        {
            StringBuilder sbMessage = new StringBuilder();
            if(_errorMessage.Length == 0)
            {
                sbMessage.Append("The operation failed.\n");
            }
            else
            {
                sbMessage.Append(_errorMessage + "\n");
            }
            if(_showExceptionName)
            {
                sbMessage.Append(_ex.GetType().FullName + "\n");
            }
            if(_showReason)
            {
                sbMessage.Append("\nReason: ");
                sbMessage.Append(_ex.Message);
            }
            // Needs both the flag and an inner exception, and shows only the first level of
            // nesting.
            if(_ex.InnerException != null && _showInnerExceptionReason) 
            {
                sbMessage.Append("\n\tInner exception: ");
                sbMessage.Append(_ex.InnerException.Message);
            }
            if(_showStackTrace)
            {
                sbMessage.Append("\nStack trace: ");
                sbMessage.Append(_ex.StackTrace);
            }
            return sbMessage.ToString();
        }

        /// <summary>
        /// Unlike the dialog text, the log entry ignores every show flag. It always holds the
        /// message, type name, technical text, first inner exception's type and message, and the
        /// stack trace.
        /// </summary>
        private string ComposeLogMessage()
        {
            StringBuilder strBuilder = new StringBuilder();
            strBuilder.Append(_ex.Message);
            strBuilder.Append(_ex.GetType().FullName + "\n");
            if (_techErrorMessage.Length > 0)
                strBuilder.Append(_techErrorMessage);
            if(_ex.InnerException != null) 
            {
                strBuilder.Append("\t" + _ex.InnerException.GetType().FullName);
                strBuilder.Append("\n\tInner exception: ");
                strBuilder.Append(_ex.InnerException.Message);
            }
            strBuilder.Append(" Stack trace: ");
            strBuilder.Append(_ex.StackTrace);
            return strBuilder.ToString();
        }

        #endregion

    }

}
