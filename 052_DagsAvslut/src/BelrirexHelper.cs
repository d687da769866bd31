/*
 * Runs a day-end settlement and a sales-location lookup against a Belrirex payment terminal over a
 * COM port or Ethernet, and reports the outcome in dialogs. Each public entry opens a fresh
 * Connection, sends one request and blocks on an AutoResetEvent until the terminal's callbacks
 * signal a result, then closes everything in a finally block. Callback state, such as the receipt
 * text, the transaction result and the error flag, lives in instance fields that the blocking
 * method reads once the event fires. The order is OpenTerminal, create the event, SendRequest,
 * wait, then CloseTerminal.
 */
using Belrirex.Connect2T;
using DagsAvslut.Properties;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace DagsAvslut
{
    internal class BelrirexHelper
    {
        /// <summary>
        /// Form that prints the settlement receipt; it is set on each PerformReconciliation call
        /// before Settle runs.
        /// </summary>
        private ReconciliationForm _mainForm = null;
        private Connection _terminal;
        /// <summary>
        /// Holds the latest formatted receipt from a ReceiptRequest callback, and each later
        /// receipt overwrites it; it is cleared at the start of each reconciliation.
        /// </summary>
        private string _receipt = "";
        /// <summary>
        /// Signalled only by the DialogRequest end-of-transaction pair, not by SettleResponse
        /// itself, so Settle waits until that dialog arrives.
        /// </summary>
        private AutoResetEvent _callbackSettleReady;
        private AutoResetEvent _callbackSalesLocations;
        private CultureInfo _currentUICultureInfo;
        private TransactionResult _transactionResult;
        /// <summary>
        /// Set by VerifyResult when any response carries a nonzero Result, and reset by
        /// OpenTerminal; Settle treats it as failure even when the transaction was approved.
        /// </summary>
        private bool _terminalError;
        private bool _runMaintenance;
        private List<StringMap> _salesLocations;

        /// <summary>
        /// An exception's message is appended to the format string before string.Format runs, so
        /// the "Belrirex" placeholder is still filled in.
        /// </summary>
        internal void PerformReconciliation(ReconciliationForm form, string customerID)
        {
            _mainForm = form;
            _receipt = "";
            try
            {
                if (Settle(customerID))
                {
                    DialogService.ShowInformation(string.Format(Resources.ReconciliationMessage_Success, "Belrirex"));
                }
                else
                {
                    DialogService.ShowError(string.Format(Resources.ReconciliationMessage_Fail, "Belrirex"));
                }
            }
            catch (Exception ex)
            {
                DialogService.ShowError(string.Format(Resources.ReconciliationMessage_Exception + ex.Message, "Belrirex"));
            }
        }

        /// <summary>
        /// Returns true only when the terminal opens, the end-of-transaction dialog arrives, no
        /// response reported an error and the SettleResponse result was Approved. The terminal is
        /// closed even when opening or sending throws.
        /// </summary>
        private bool Settle(string customerID)
        {
            bool fResult = false;

            try
            {
            if (OpenTerminal())
            {
                CheckCulture();

                // The maintenance message form stays visible while the call blocks and is closed
                // in the inner finally, even if sending throws.
                frmMessageMaintenance loader = new frmMessageMaintenance();
                loader.Show();
                try
                {

                SettleRequest request = new SettleRequest();
                request.SendReceipt = true;
                request.ExtraSettleInformation = true;
                request.EnableExternalNetworking = true;
                request.EnableDialog = '1';
                // In simple mode the SalesLocationID is left unset, so the customer ID is neither
                // parsed nor sent.
                if (!Settings.Default.IsSimple)
                {
                    request.SalesLocationID = CustomerIDFromString(customerID);
                }

                // The event is created before SendRequest, so a callback that runs early finds it
                // ready and its signal is kept.
                _callbackSettleReady = new AutoResetEvent(false);
                SendRequest(request);

                // WaitOne has no timeout here, so the call blocks until the DialogRequest callback
                // signals, even after an error response.
                if (_callbackSettleReady.WaitOne() && !_terminalError && Approved())
                {
                    HandleSettleResponse();
                    fResult = true;
                }
                }
                finally
                {
                loader.Close();
                }
            }
            }
            finally
            {
            CloseTerminal();
            }

            return fResult;
        }

        /// <summary>
        /// A null argument falls back to the stored setting. Text that parses as an integer is a
        /// COM port number: "3" gives COM port 3 at 115200 baud. Any other text, such as a host
        /// name, is used as an Ethernet address on port 1337.
        /// </summary>
        private TerminalConfig GetTerminalConfig(string ipAddressOrComPort)
        {
            var config = new TerminalConfig();

            if (ipAddressOrComPort == null)
            {
                ipAddressOrComPort = Settings.Default.BelrirexIPAddressOrComPort;
            }

            int comPort;
            if (int.TryParse(ipAddressOrComPort, out comPort))
            {
                config.CommunicationType = CommunicationType.Com;
                config.ComPort = comPort;
                config.Baudrate = 115200;
            }
            else
            {
                config.CommunicationType = CommunicationType.Ethernet;
                config.Ip = ipAddressOrComPort;
                config.Port = 1337;
            }

            return config;
        }


        /// <summary>
        /// Resets the error and maintenance flags so nothing from a previous session leaks in, then
        /// builds the Connection with the three callbacks. On failure it returns false and shows a
        /// dialog naming the port or address only when showErrorMessages is true.
        /// </summary>
        private bool OpenTerminal(string ipAddressOrComPort = null, bool showErrorMessages = true)
        {
            _terminalError = false;
            _runMaintenance = false;

            var config = GetTerminalConfig(ipAddressOrComPort);
            try
            {
                if (config.CommunicationType == CommunicationType.Ethernet)
                {
                    _terminal = new Connection(
                        config.Ip,
                        config.Port,
                        RequestCallback,
                        ErrorCallback,
                        NetworkInformationCallback
                    );
                }
                else
                {
                    _terminal = new Connection(
                        config.ComPort,
                        config.Baudrate,
                        RequestCallback,
                        ErrorCallback,
                        NetworkInformationCallback
                    );
                }

                _terminal.LogPrefix = "Belrirex_Dagsavslut_";
                _terminal.LogPath = "C:\\OpusLogFiles";
            }
            catch (Exception ex)
            {
                string connectionString = "";
                if (config.CommunicationType == CommunicationType.Com)
                {
                    connectionString = "COM port " + config.ComPort + ", baudrate " + config.Baudrate;
                }
                else
                {
                    connectionString = "IP " + config.Ip + ", port " + config.Port;
                }
                if (showErrorMessages)
                {
                    DialogService.ShowError("Failed to initialize Belrirex.Connect2T." + Environment.NewLine + "Terminal is connected at " + connectionString + Environment.NewLine + ex.Message);
                }
                return false;
            }

            return true;
        }

        /// <summary>
        /// Every response is first checked by VerifyResult, which may raise the error flag, and is
        /// then dispatched on its message type. Only GetSalesLocationsResponse and the
        /// end-of-transaction DialogRequest release a waiting caller.
        /// </summary>
        private void RequestCallback(object source, MessageReceivedArgs e)
        {
            var response = e.GetData();
            VerifyResult(response);

            Console.WriteLine("RequestCallback typ: " + response.GetMessageType);
            switch (response.GetMessageType)
            {
                case "SettleResponse":
                    // A null MaintenanceStatus counts as 0, so the flag is set only for positive
                    // values.
                    _runMaintenance = (response.MaintenanceStatus ?? 0) > 0;
                    _transactionResult = GetTransactionResult(response.TransactionResult);
                    break;
                case "GetSalesLocationsResponse":
                    _salesLocations = response.SalesLocations;
                    _callbackSalesLocations.Set();
                    break;
                case "ReceiptRequest":
                    HandleReceiptResponse(response);
                    break;
                case "DialogRequest":
                    if (EndOfTransactionReceived(response))
                    {
                        _callbackSettleReady.Set();
                    }
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Values 0 to 3 are cast directly to the enum; null, negatives and anything above 3 become
        /// Unknown.
        /// </summary>
        private TransactionResult GetTransactionResult(int? result)
        {
            if (!result.HasValue || result < 0 || result > 3)
            {
                return TransactionResult.Unknown;
            }
            return (TransactionResult)result;
        }

        private void HandleSettleResponse()
        {
            _mainForm.Print(_receipt, true);
        }

        /// <summary>
        /// Reads the text as an integer count of minor units: "12345" gives 123.45. Text that does
        /// not parse as an int, including decimals, yields 0.
        /// </summary>
        private decimal GetAmount(string strAmount)
        {
            if (string.IsNullOrWhiteSpace(strAmount))
            {
                return decimal.Zero;
            }
            int amount = 0;
            int.TryParse(strAmount, out amount);

            return Math.Round(amount / 100m, 2);
        }

        /// <summary>
        /// Unparseable or null text yields 0, since TryParse leaves the out value at 0 on failure.
        /// </summary>
        private int GetCount(string strCount)
        {
            int count = 0;
            int.TryParse(strCount, out count);

            return count;
        }

        /// <summary>
        /// Returns the name of the CurrencyCode member whose numeric value equals the parsed code.
        /// Zero, negative, unparseable or unmatched codes all give "CUR".
        /// </summary>
        private string GetCurrency(string currencyCode)
        {
            int value = 0;
            int.TryParse(currencyCode, out value);
            if (value > 0)
            {
                foreach (CurrencyCode code in Enum.GetValues(typeof(CurrencyCode)))
                {
                    if ((int)code == value)
                    {
                        return code.ToString();
                    }
                }
            }
            return "CUR";
        }

        /// <summary>
        /// Expects at least twelve digits laid out as YYMMDDhhmmss, with the two-digit year placed
        /// in the 2000s. Shorter or non-numeric text makes Substring or int.Parse throw, and
        /// out-of-range parts make the DateTime constructor throw.
        /// </summary>
        private string GetFormattedDate(string timestamp)
        {
            int year = 2000 + int.Parse(timestamp.Substring(0, 2));
            int month = int.Parse(timestamp.Substring(2, 2));
            int day = int.Parse(timestamp.Substring(4, 2));
            
            int hour = int.Parse(timestamp.Substring(6, 2));
            int minute = int.Parse(timestamp.Substring(8, 2));
            int second = int.Parse(timestamp.Substring(10, 2));

            DateTime dt = new DateTime(year, month, day, hour, minute, second);

            return dt.ToString("yyyy-MM-dd HH:mm");
        }

        private void ErrorCallback(object source, MessageReceivedArgs e)
        {
            DisplayCallback(e);
        }

        private void NetworkInformationCallback(object source, MessageReceivedArgs e)
        {
            DisplayCallback(e);
        }

        /// <summary>
        /// Result appears to be a nullable int: a null value prints as empty text, so no dialog
        /// appears, while any value, including 0, is shown.
        /// </summary>
        private void DisplayCallback(MessageReceivedArgs e)
        {
            var response = e.GetData();

            if (response.Result.ToString() != "")
            {
                DialogService.ShowError("MessageInfo: " + e.GetMessageInfo() + "\nResult = " + response.Result.ToString() + "\n");
            }
        }

        private void CheckCulture()
        {
            if (!ReferenceEquals(_currentUICultureInfo, CultureInfo.CurrentUICulture))
            {
                _currentUICultureInfo = CultureInfo.CurrentUICulture;
            }
        }

        /// <summary>
        /// Resetting the result to Unknown before sending keeps an approval from an earlier request
        /// from being read as the answer to this one.
        /// </summary>
        private void SendRequest(Transaction request)
        {
            _transactionResult = TransactionResult.Unknown;
            _terminal.SendRequest(request);
        }

        private bool Approved()
        {
            return _transactionResult == TransactionResult.Approved;
        }

        /// <summary>
        /// Waits two seconds before disposing anything. The connection is disposed only while
        /// ConnectionStatus is true. Both events are disposed and nulled, so the next request
        /// creates new ones.
        /// </summary>
        private void CloseTerminal()
        {
            Thread.Sleep(2000);
            if (_terminal != null && _terminal.ConnectionStatus)
            {
                _terminal.Dispose();
                _terminal = null;
            }
            if (_callbackSettleReady != null)
            {
                _callbackSettleReady.Dispose();
                _callbackSettleReady = null;
            }
            if (_callbackSalesLocations != null)
            {
                _callbackSalesLocations.Dispose();
                _callbackSalesLocations = null;
            }
        }

        /// <summary>
        /// A null or zero Result counts as success. Any other code sets the shared error flag and
        /// shows the code together with its text.
        /// </summary>
        private bool VerifyResult(Response response)
        {
            if (response.Result == null || response.Result == 0)
                return true;

            StringBuilder message = new StringBuilder();
            message.AppendLine("Terminal message: " + response.Result);
            message.Append(GetErrorText(response.Result));
            _terminalError = true;
            DialogService.ShowError(message.ToString());
            return false;
        }

        /// <summary>
        /// Maps a terminal result code to readable text. Codes not listed fall through to a generic
        /// message that includes the number.
        /// </summary>
        private string GetErrorText(int? code)
        {
            if (code == null)
            {
                return "Error " + code + " occured.";
            }
            switch (code)
            {
                case 0: return "0 - successful";
                case 100: return "100 - general (unspecified) error";
                case 101: return "101 - service not responding";
                case 102: return "102 - service timeout";
                case 103: return "103 - broken message";
                case 104: return "104 - illegal field";
                case 105: return "105 - missing field";
                case 106: return "106 - field format error ";
                case 107: return "107 - unsupported protocol version (for 2.2 and later)";
                case 108: return "108 - no printer";
                case 200: return "200 - cancelled";
                case 201: return "201 - parameter update error";
                case 202: return "202 – software update error";
                case 203: return "203 – software update will reboot";
                case 204: return "204 – settlement required";
                case 205: return "205 – password error";
                case 206: return "206 – failed to get transaction";
                case 207: return "207 – parameters invalid";
                case 208: return "208 – general configuration error";
                case 209: return "209 – no communication";
                case 210: return "210 – card not read (READ CARD command)";
                case 211: return "211 – card not allowed (READ CARD command)";
                case 212: return "212 – token already acquired";
                case 213: return "213 – token already released";
                case 214: return "214 – token limit reached";
                case 215: return "215 – acquired tokens exist, please finalize or release.";
                case 216: return "216 – token locked";
                case 217: return "217 – amount too high";
                case 218: return "218 – terminal busy";
                case 219: return "219 – terminal blocked ";
                case 220: return "220 – printer out of paper";
                case 300: return "300 – network error";
                case 301: return "301 – network timeout";
                case 999: return "No response from terminal during initilization.";

            }

            return "Error " + code + " occured.";
        }

        /// <summary>
        /// Returns null when the terminal cannot be opened, and opening errors are not shown.
        /// Otherwise it returns the callback's list, or an empty list when none was stored. The
        /// wait is capped at 10 seconds, and its return value is ignored, so a timeout also gives
        /// whatever _salesLocations holds.
        /// </summary>
        public List<StringMap> GetSalesLocations(string ipAddressOrComPort)
        {
            List<StringMap> result = new List<StringMap>();
            try
            {
            if (OpenTerminal(ipAddressOrComPort, false))
            {
                CheckCulture();

                var request = new GetSalesLocationsRequest();
                // As in Settle, the event is created before the request is sent, so a response
                // that arrives early finds it ready.
                _callbackSalesLocations = new AutoResetEvent(false);
                SendRequest(request);
                _callbackSalesLocations.WaitOne(10000);
                if (_salesLocations != null)
                {
                    result = _salesLocations;
                }
            }
            else
            {
                result = null;
            }
            }
            finally
            {
            CloseTerminal();
            }

            return result;
        }

        /// <summary>
        /// Takes the text before the first space when a space follows at least one character: "1042
        /// Main store" gives "1042". With no such space, the trimmed whole value is returned.
        /// </summary>
        private string CustomerIDFromString(string value)
        {
            string result = value.Trim();
            if (value.IndexOf(" ") > 0)
            {
                result = value.Substring(0, value.IndexOf(" "));
            }
            return result;
        }

        /// <summary>
        /// Finds the ReceiptData property by reflection, so any response type that carries one is
        /// handled. The first non-null value is formatted into _receipt and the loop stops.
        /// </summary>
        private void HandleReceiptResponse(Response response)
        {
            string receiptData = "";

            var properties = response.GetType().GetProperties();
            foreach (var property in properties)
            {
                var value = property.GetValue(response, null);
                if (value != null && property.Name == "ReceiptData")
                {
                    receiptData = (string)value;
                    _receipt = FormatReceipt(receiptData);
                    return;
                }
            }
        }

        /// <summary>
        /// ESC q becomes a divider line and ESC B becomes a space. Any other ESC drops itself and
        /// the one character after it: "A", ESC, "X", "B" becomes "AB".
        /// </summary>
        private string FormatReceipt(string receipt)
        {
            char ESC = (char)27;
            receipt = receipt.Replace(ESC + "q", "_____________________________");
            receipt = receipt.Replace(ESC + "B", " ");

            string result = "";
            int escCounter = 0;

            foreach (char c in receipt)
            {
                if (c == ESC)
                {
                    // The counter of 2 covers the ESC itself and the next character; both pass
                    // through the else branch without being appended.
                    escCounter = 2;
                }
                if (escCounter == 0)
                {
                    result += c;
                }
                else
                {
                    escCounter--;
                }
            }
            return result;
        }

        /// <summary>
        /// Reads DialogId and DialogType by reflection and reports true only when both are present
        /// with the values 139 and 8. Equals compares boxed values, so each must be stored as an
        /// int for the match to hold.
        /// </summary>
        private bool EndOfTransactionReceived(Transaction transaction)
        {
            bool found139 = false;
            bool found8 = false;
            var properties = transaction.GetType().GetProperties();
            foreach (var property in properties)
            {
                var value = property.GetValue(transaction, null);
                if (value != null)
                {
                    if (property.Name == "DialogId" && value.Equals(139))
                    {
                        found139 = true;
                    }
                    if (property.Name == "DialogType" && value.Equals(8))
                    {
                        found8 = true;
                    }
                }
            }
            return found139 && found8;
        }

    }

}
