/*
 * Runs an administrative reconciliation on a payment terminal driven through the PAYPOINTAPILib
 * COM component and shows the outcome on a ReconciliationForm. PerformReconciliation opens the
 * terminal, disables the form's start button and starts the admin request. If that call fails at
 * once, the button is re-enabled and the terminal closed. The terminal's status and return
 * handlers marshal onto the form's UI thread with Invoke, where status text is appended to the
 * form and the finished receipt is printed, saved and reported. _mainForm and _receipt are shared
 * between the start call and these handlers, so PerformReconciliation has to run before any
 * handler fires.
 */
using System;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using DagsAvslut.Properties;
using PAYPOINTAPILib;

namespace DagsAvslut
{
    partial class VerifoneHelper
    {
        /// <summary>
        /// Terminal component instance; PerformReconciliation only calls into it after OpenTerminal
        /// returns true.
        /// </summary>
        private paypoint _terminal;

        /// <summary>
        /// Cached UI culture, refreshed by CheckCulture each time a reconciliation starts.
        /// </summary>
        private CultureInfo _currentUICultureInfo;
        private ReconciliationForm _mainForm;
        /// <summary>
        /// Merchant receipt text from the terminal; cleared at each start and filled by
        /// TreatOnReturn.
        /// </summary>
        private string _receipt = "";
        
        /// <summary>
        /// A non-empty customerID is passed to setMultiBaxNumber before the admin request, while
        /// null or empty skips that call. Nothing at all happens when OpenTerminal returns false.
        /// </summary>
        internal void PerformReconciliation(ReconciliationForm form, string customerID)
        {
            _mainForm = form;
            _receipt = "";
            if (OpenTerminal())
            {
                // The button stays disabled until HandleSettleResponse or one of the failure paths
                // below turns it back on, so a second reconciliation cannot be started from it
                // while one is running.
                _mainForm.EnableButtonStart(false);
                CheckCulture();

                try
                {
                    if (!string.IsNullOrEmpty(customerID))
                    {
                        _terminal.setMultiBaxNumber(customerID);
                    }
                    // A zero return only means the request was accepted, and the result arrives
                    // later through the return handler. Any other value is an error code that
                    // GetErrorText turns into text.
                    int ret = _terminal.startAdmin(12592);
                    if (ret != 0)//Error
                    {
                        DialogService.ShowError("Error calling startTransaction: " + GetErrorText(ret));
                        _mainForm.EnableButtonStart(true);
                        CloseTerminal();
                    }
                }
                catch (Exception ex)
                {
                    // Exceptions from the COM calls get the same recovery as a non-zero return:
                    // the error is shown, the button re-enabled and the terminal closed.
                    DialogService.ShowError(String.Format(Resources.ReconciliationMessage_Exception, "Verifone") + ex.Message);
                    _mainForm.EnableButtonStart(true);
                    CloseTerminal();
                }
            }
        }

        private delegate void onReturnDelegate();

        /// <summary>
        /// Runs on the UI thread through TreatOnReturn. The text box is cleared first so earlier
        /// status lines do not mix with the receipt, and the reconciliation is saved before the
        /// success dialog and the printed receipt.
        /// </summary>
        private void HandleSettleResponse()
        {
            _mainForm.EnableButtonStart(true);
            _mainForm.richTextBox1.Clear();
            _mainForm.Print(_receipt, printToConsole: true);
            _mainForm.SaveReconciliation(TerminalType.Verifone);
            DialogService.ShowInformation(string.Format(Resources.ReconciliationMessage_Success, "Verifone"));
            _mainForm.PrintReceipt();
        }

        /// <summary>
        /// Compares by reference, so a different CultureInfo object with the same name still
        /// replaces the cached one.
        /// </summary>
        private void CheckCulture()
        {
            if (_currentUICultureInfo != Thread.CurrentThread.CurrentUICulture)
            {
                _currentUICultureInfo = Thread.CurrentThread.CurrentUICulture;
            }
        }

        /// <summary>
        /// Maps the terminal component's numeric return codes to readable text. Codes without a
        /// case, such as 131 or a negative value, fall to the default: 131 gives "Error 131
        /// occured."
        /// </summary>
        private string GetErrorText(int code)
        {
            switch (code)
            {
                case 100:
                    return "100: Com port not found";
                case 101:
                    return "101: Error during open of com port";
                case 102:
                    return "102: Error during setup of com port";
                case 103:
                    return "103: Error during setting up config parameters";
                case 104:
                    return "104: Error during setting config parameters";
                case 105:
                    return "105: Error during setting event mask to be monitored by communication device";
                case 106:
                    return "106: Startup of communication thread failed";
                case 107:
                    return "107: Com port not initialised";
                case 108:
                    return "108: Illegal application version (must be 6 characters)";
                case 109:
                    return "109: Com port initialised before";
                case 110:
                    return "110: Close called when in bank mode";
                case 111:
                    return "111: Illegal transaction type";
                case 112:
                    return "112: Illegal mode value";
                case 113:
                    return "113: Illegal amount";
                case 114:
                    return "114: Trying to start new transaction in bank mode";
                case 115:
                    return "115: Illegal administration code";
                case 116:
                    return "116: Cancel called before for this transaction";
                case 117:
                    return "117: No response received on previous request";
                case 118:
                    return "118: Illegal com port";
                case 119:
                    return "119: Protocol is not running";
                case 120:
                    return "120: Error during sending of data";
                case 121:
                    return "121: Error during receiving of data";
                case 122:
                    return "122: Error during reading of data";
                case 123:
                    return "123: Communication with payment terminal is lost";
                case 124:
                    return "124: Timeout waiting for ACK from payment terminal";
                case 125:
                    return "125: NACK received from terminal, maximum number of retries reached";
                case 126:
                    return "126: General error";
                case 127:
                    return "127: Communication error (f.ex. parity error, framing error etc.)";
                case 128:
                    return "128: Cancel called when not in bank mode";
                case 129:
                    return "129: Error starting Ethernet protocol thread";
                case 130:
                    return "130: Ethernet protocol not running";
                case 144:
                    return "144: For communication via ECR: an IP connection is open in the component (i.e. the terminal is communicating with host), so the terminal is not ready for a new transaction.";
                case 147:
                    return "147: Illegal IP address (wrong format) provided";
                case 150:
                    return "150: The characters in the additional transaction data are not in the legal range";
                case 151:
                    return "151: Data for delete authorisation is not set";
                case 152:
                    return "152: Error in manual card data";
                case 153:
                    return "153: Input parameter has illegal format";
                case 155:
                    return "155: Search for USB connected terminal failed";
                case 156:
                    return "156: Function fails because component is open (i.e.  function has been called) open";
                case 157:
                    return "157: Protocol not supported";
                case 158:
                    return "158: No tokens in LocalModeData";
                case 159:
                    return "159: Token not found";
                case 160:
                    return "160: Error setting communication timeouts";
                default:
                    return "Error " + code + " occured.";
            }
        }

        private delegate void onStatusDelegate(short statusType);

        /// <summary>
        /// Invoke runs TreatOnStatus on the form's thread and blocks the caller until it finishes,
        /// because TreatOnStatus writes to a form control.
        /// </summary>
        private void PointIntegrationModule_OnStatus(short statusType)
        {
            onStatusDelegate d = new onStatusDelegate(TreatOnStatus);
            _mainForm.Invoke(d, new object[] { statusType });
        }

        /// <summary>
        /// Uses the same marshalling as the status handler, for the final return of the admin
        /// request.
        /// </summary>
        private void PointIntegrationModule_OnReturn()
        {
            onReturnDelegate d = new onReturnDelegate(TreatOnReturn);
            _mainForm.Invoke(d);
        }

        private void TreatOnStatus(short statusType)
        {
            // Only status type 1 is treated as display text; every other type is ignored.
            if (statusType == 1)
            {
                _mainForm.richTextBox1.AppendText(_terminal.display);
            }
        }

        private void TreatOnReturn()
        {
            // printNormal is read as the receipt. A null or empty value skips the success path,
            // but the terminal is closed either way.
            _receipt = _terminal.printNormal;
            if (!string.IsNullOrEmpty(_receipt))
            {
                HandleSettleResponse();
            }

            CloseTerminal();
        }
    }
}
