/*
 * Runs card sales, refunds and reversals on a Connect2T terminal, exposing them through the
 * IPayTerminal interface on top of PayTerminalBase. Each public operation opens a fresh
 * Connection, using COM or Ethernet settings read from the pay terminal tables. It then clears
 * Result, builds the request, opens a modal progress window and sends the request. Terminal
 * messages arrive through three callbacks. These update shared fields such as _transactionResult,
 * the receipts and the signature flags, and they reach the window through Invoke. After the window
 * closes, Approved() decides the return value and Close() disposes the connection. Activity is
 * appended to monthly log files, and files older than three months are pruned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using System.Threading;
using Belrirex.Connect2T;
using OPUS.BusinessLogic.Entities;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.PayTerminals;

namespace WrapperBelrirex
{
    /// <summary>
    /// Wrapper class for executing transactions with connect2t
    /// </summary>
    public sealed class WrapperBelrirex : PayTerminalBase, OPUS.BusinessLogic.Interfaces.IPayTerminal
    {
        /// <summary>
        /// Folder shared by LogToFile, DeleteOldLogFiles and the Connect2T LogPath set in
        /// OpenTerminal.
        /// </summary>
        private readonly string _logFolderPath = @"C:\OpusLogFiles";
        private Connection _terminal;
        private CultureInfo _currentUICultureInfo;
        /// <summary>
        /// Signed amount of the current operation. Purchase stores the amount as given, while
        /// refund and reversal store it negated. OpenProgressWindow shows the negation, so a refund
        /// of 12.50 is stored as -12.50 and displayed as 12.50.
        /// </summary>
        private double _reversalAmount;
        /// <summary>
        /// Reset by every SendRequest and set true only after Approved() succeeds. It is read
        /// through TransactionApproved.
        /// </summary>
        private bool _transactionApproved;
        /// <summary>
        /// Chosen once per instance from the application country and used only in
        /// GetPaymentResourceText.
        /// </summary>
        private readonly string CurrencySymbol = OpusGlobal.Instance().App.Country == OpusCountry.Denmark ? "€" : "kr";
        /// <summary>
        /// Created anew in OpenTerminal and disposed in Close. The callbacks check its handle
        /// before using it.
        /// </summary>
        private frmPayTerminal _progressWindow;
        /// <summary>
        /// Set to Unknown by SendRequest and updated by VerifyTransaction. Approved, the
        /// FormClosing handler and NetworkInformationCallback all read it.
        /// </summary>
        private TransactionResult _transactionResult;
        /// <summary>
        /// Counts messages with DialogId 120 in DialogOutput. DialogText is shown only while the
        /// count is below 2. SendRequest and DialogId 124 reset it to zero.
        /// </summary>
        private short _pinDisplayCount;
        /// <summary>
        /// Set by ReceiptOutput from the sale or refund response and cleared at the start of
        /// HandleSaleAndRefundResponse. These flags choose the warnings in
        /// DisplaySignatureMessages.
        /// </summary>
        private bool _customerSignatureRequired;
        private bool _clinicSignatureRequired;
        /// <summary>
        /// Filled by HandleReceiptResponse for receipt types 1 and 2 and passed into
        /// SavePropertyValues as the customer and shop receipts.
        /// </summary>
        private string _receiptCustomer;
        private string _receiptMerchant;
        /// <summary>
        /// Stays set once a response reports TransactionResult 1, until the next OpenTerminal. A
        /// later result of 2 is then recorded as Declined instead of Cancelled.
        /// </summary>
        private bool _transactionDeclined;
        private string _currencyCode;
        /// <summary>
        /// Kept so that RetrySale can resend the same sale after a busy result or a disconnect.
        /// </summary>
        private SaleRequest _saleRequest;
        /// <summary>
        /// Counts resends within one transaction. It is reset in OpenTerminal, and RetrySale stops
        /// resending once it exceeds 5.
        /// </summary>
        private int _retryCount;
        /// <summary>
        /// While true, SavePropertyValues appends the new receipts to the earlier ones instead of
        /// replacing them.
        /// </summary>
        private bool _retryOn;

        /// <summary>
        /// Constructor
        /// </summary>
        public WrapperBelrirex()
        {
            // The currency code is fixed for the life of the instance and copied into every sale
            // and refund request.
            _currencyCode = GetCurrencyCode();
            _currentUICultureInfo = CultureInfo.CurrentUICulture;
            // Makes the resource strings used by the window and the warnings follow the current UI
            // culture.
            Properties.Resources.Culture = System.Globalization.CultureInfo.CurrentUICulture;
        }

        /// <summary>
        /// Get terminal configuration from pay terminal settings.
        /// </summary>
        private TerminalConfig GetTerminalConfig()
        {
            // Resolves the business from the active license ID, then the logical terminal of that
            // business, then its physical terminal. Every Select is indexed with [0], so a lookup
            // with no matching row throws. OpenTerminal calls this outside its try, so that
            // exception reaches the caller of Purchase, Reversal or ReturnOfGoods.
            DataSet ds = OpusGlobal.Instance().MainWebService.GetPayTerminals();
            int business = (int)OpusGlobal.Instance().DSControlFiller.Business.Select("BusinessLicenseID = " + OpusGlobal.Instance().ActiveBusiness.BLID)[0][0];
            int physicalId = (int)ds.Tables["PayTerminalLogical"].Select("businessID = " + business)[0]["ptPhysicalID"];

            // Only physical rows with SupportedTermType 7 and the matched ID qualify. The column
            // at index 8 holds either a COM port number or a host for Ethernet.
            string comPort = ds.Tables["PayTerminalPhysical"].Select("SupportedTermType = 7 AND PTPhysicalID = " + physicalId)[0][8].ToString();

            // A default struct leaves the fields of the unused mode at zero or null. The catch in
            // OpenTerminal builds its message from them.
            TerminalConfig config = default(TerminalConfig);
            int port;
            // A value that parses as an integer, such as "3", selects serial port 3 at a fixed
            // 115200 baud. Any other text is used whole as the network host on fixed port 1337.
            if(int.TryParse(comPort, out port))
            {
                config.CommunicationType = CommunicationType.Com;
                config.ComPort = port;
                config.Baudrate = 115200;
            }
            else
            {
                config.CommunicationType = CommunicationType.Ethernet;
                config.Ip = comPort;
                config.Port = 1337;
            }
            return config;
        }

        /// <summary>
        /// Open terminal.
        /// </summary>
        private opusPayTerminalResult OpenTerminal()
        {
            // A new window and cleared retry and decline state keep one transaction's outcome from
            // leaking into the next.
            _progressWindow = new frmPayTerminal(false);
            _retryCount = 0;
            _transactionDeclined = false;

            var terminalConfig = GetTerminalConfig();

            // Runs before the first LogToFile, so the log folder exists by the time anything is
            // written.
            DeleteOldLogFiles();

            try
            {
                LogToFile("*** Terminal open ***");
                // The Connection gets the three callbacks up front, and all responses are handled
                // in them rather than returned by SendRequest.
                if (terminalConfig.CommunicationType == CommunicationType.Ethernet) 
                {
                    _terminal = new Connection(terminalConfig.Ip, terminalConfig.Port, RequestCallback, ErrorCallback, NetworkInformationCallback);
                }
                else
                {
                    _terminal = new Connection(terminalConfig.ComPort, terminalConfig.Baudrate, RequestCallback, ErrorCallback, NetworkInformationCallback);
                }
                // Connect2T writes its own logs into the same folder. The "Belrirex_" prefix means
                // DeleteOldLogFiles also prunes these files.
                _terminal.LogPrefix = "Belrirex_Terminal_";
                _terminal.LogPath = _logFolderPath;
            }
            catch (Exception ex)
            {
                // The error text names whichever endpoint was in use, COM port and baudrate or IP
                // and port.
                string tmp = "COM port " + terminalConfig.ComPort + ", baudrate " + terminalConfig.Baudrate;
                if (terminalConfig.CommunicationType == CommunicationType.Ethernet)
                {
                    tmp = "IP " + terminalConfig.Ip + ", port " + terminalConfig.Port;
                }
                string errorMsg = "Failed to initialize Belrirex.Connect2T." + Environment.NewLine + "Terminal is connected at " + tmp + Environment.NewLine + ex.Message;
                LogToFile(errorMsg);
                DisplayError(errorMsg);
                // On Failure the public operations skip the request and go straight to
                // CloseTerminal.
                return opusPayTerminalResult.Failure;
            }

            return opusPayTerminalResult.Success;
        }
        #region IPayTerminal Members

        /// <summary>
        /// The explicit interface properties all forward to the matching PayTerminalBase members
        /// and add no logic of their own.
        /// </summary>
        string OPUS.BusinessLogic.Interfaces.IPayTerminal.AssemblyFile
        {
            get { return base.AssemblyFile; }
            set { base.AssemblyFile = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.AssemblyTypeName
        {
            get { return base.AssemblyTypeName; }
            set { base.AssemblyTypeName = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalName
        {
            get { return base.TerminalName; }
            set { base.TerminalName = value; }
        }

        PayTerminalTypes OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalType
        {
            get { return base.TerminalType; }
            set { base.TerminalType = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.MerchantNo
        {
            get { return base.MerchantNo; }
            set { base.MerchantNo = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalIP
        {
            get { return base.TerminalIP; }
            set { base.TerminalIP = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.ExtraID
        {
            get { return base.ExtraID; }
            set { base.ExtraID = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.Brand
        {
            get { return base.Brand; }
            set { base.Brand = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.Model
        {
            get { return base.Model; }
            set { base.Model = value; }
        }

        int OPUS.BusinessLogic.Interfaces.IPayTerminal.ComputerID
        {
            get { return base.ComputerID; }
            set { base.ComputerID = value; }
        }

        bool OPUS.BusinessLogic.Interfaces.IPayTerminal.ManualPayment
        {
            get { return base.ManualPayment; }
            set { base.ManualPayment = value; }
        }

        opusPayTerminalResult OPUS.BusinessLogic.Interfaces.IPayTerminal.Status
        {
            get { return base.Status; }
            set { base.Status = value; }
        }

        PayTerminalState OPUS.BusinessLogic.Interfaces.IPayTerminal.State
        {
            get { return base.State; }
            set { base.State = value; }
        }

        TIDMode OPUS.BusinessLogic.Interfaces.IPayTerminal.Mode
        {
            get { return base.Mode; }
            set { base.Mode = value; }
        }

        int OPUS.BusinessLogic.Interfaces.IPayTerminal.LastErrorCode
        {
            get { return base.LastErrorCode; }
            set { base.LastErrorCode = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastErrorText
        {
            get { return base.LastErrorText; }
            set { base.LastErrorText = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastErrorDescription
        {
            get { return base.LastErrorDescription; }
            set { base.LastErrorDescription = value; }
        }

        int OPUS.BusinessLogic.Interfaces.IPayTerminal.TransactionResultCode
        {
            get { return base.TransactionResultCode; }
            set { base.TransactionResultCode = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.TransactionResultText
        {
            get { return base.TransactionResultText; }
            set { base.TransactionResultText = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastPrinterLines
        {
            get { return base.LastPrinterLines; }
            set { base.LastPrinterLines = value; }
        }

        string OPUS.BusinessLogic.Interfaces.IPayTerminal.LastDisplayLines
        {
            get { return base.LastDisplayLines; }
            set { base.LastDisplayLines = value; }
        }

        int OPUS.BusinessLogic.Interfaces.IPayTerminal.LogicalID
        {
            get { return base.LogicalID; }
            set { base.LogicalID = value; }
        }

        OPUS.BusinessLogic.Entities.Result OPUS.BusinessLogic.Interfaces.IPayTerminal.Result
        {
            get { return base.Result; }
            set { base.Result = value; }
        }

        LatestTransaction OPUS.BusinessLogic.Interfaces.IPayTerminal.LatestTransaction
        {
            get { return base.LatestTransaction; }
            set { base.LatestTransaction = value; }
        }

        /// <summary>
        /// Selects the refund or payment wording in GetPaymentResourceText.
        /// </summary>
        private enum TransactionType
        {
            Purchase,
            ReturnOfGoods
        }

        /// <summary>
        /// Always reports Failure and touches no state.
        /// </summary>
        public opusPayTerminalResult ResetState()
        {
            return opusPayTerminalResult.Failure;
        }

        /// <summary>
        /// Does not contact the terminal. Open only marks the state as Opened, and the real
        /// connection is made per transaction in OpenTerminal.
        /// </summary>
        public opusPayTerminalResult CheckPayTerminal()
        {
            return Open();
        }

        public opusPayTerminalResult Open()
        {
            State = PayTerminalState.Opened;
            return opusPayTerminalResult.Success;
        }

        /// <summary>
        /// Success only while a Connection exists, which is from OpenTerminal until Close at the
        /// end of the same operation.
        /// </summary>
        public opusPayTerminalResult Status()
        {
            if (_terminal != null)
            {
                return opusPayTerminalResult.Success;
            }
            else
            {
                return opusPayTerminalResult.Failure;
            }
        }

        /// <summary>
        /// Convert a positive amount to a negative amount in an integer
        /// </summary>
        private int BelrirexPrice(double dAmount)
        {
            // Scales to hundredths, flips the sign and rounds to the nearest integer, ties to
            // even. For example, 19.99 becomes -1999, because 1998.99… is rounded rather than
            // truncated, and -12.5 becomes 1250.
            return Convert.ToInt32(-dAmount*100); // convert the double into two decimals, then convert it into a negative integer
        }

        public opusPayTerminalResult Purchase(PayTerminalPurchaseRequest request)
        {
            double dAmount = request.Amount;
            opusPayTerminalResult result = opusPayTerminalResult.Failure;
            // On a failed open, the result stays Failure and CloseTerminal still runs.
            if (OpenTerminal() == opusPayTerminalResult.Success)
            {
                CheckCulture();
                ClearPropertyValues();
                _reversalAmount = dAmount;
                // With BelrirexPrice, a Purchase amount of -100 is sent as BaseAmount 10000.
                int dAmountOut = BelrirexPrice(dAmount);

                SaleRequest saleReq = new SaleRequest();
                saleReq.CurrencyCode = _currencyCode;
                saleReq.BaseAmount = dAmountOut;
                saleReq.EnableDialog = '1';
                saleReq.EnableExternalNetworking = true;
                saleReq.SendReceipt = true;
                // The merchant number is sent as the sales location only in multi-terminal mode.
                if (Mode == TIDMode.Multi)
                {
                    saleReq.SalesLocationID = MerchantNo;
                }

                // Stored before sending so that RetrySale and NetworkInformationCallback can
                // resend it.
                _saleRequest = saleReq;
                // The window is prepared before the request goes out so that early callbacks find
                // it. ShowDialog then blocks until the window is closed, while the callbacks set
                // the outcome.
                OpenProgressWindow(TransactionType.Purchase);
                SendRequest(saleReq);
                _progressWindow.ShowDialog();
                
                // Reads the _transactionResult left by the callbacks during the dialog.
                if (Approved())
                {
                    _transactionApproved = true;
                    result = opusPayTerminalResult.Success;
                }
            }
            // Runs on every path and disposes both the connection and the window.
            CloseTerminal();
            return result;
        }

        public opusPayTerminalResult Reversal(double dAmount)
        {
            opusPayTerminalResult result = opusPayTerminalResult.Failure;
            if (OpenTerminal() == opusPayTerminalResult.Success)
            {
                CheckCulture();
                ClearPropertyValues();
                _reversalAmount = dAmount * (-1);
                int bramboraAmount = BelrirexPrice(dAmount);

                ReversalRequest reversalReq = new ReversalRequest(); ;
                reversalReq.EnableDialog = '1';
                reversalReq.EnableExternalNetworking = true;
                reversalReq.SendReceipt = true;
                if (Mode == TIDMode.Multi)
                {
                    reversalReq.SalesLocationID = MerchantNo;
                }

                // No progress window is shown here, so Approved is read as soon as SendRequest
                // returns.
                SendRequest(reversalReq);
                if (Approved())
                {
                    _transactionApproved = true;
                    result = opusPayTerminalResult.Success;
                }
            }
            CloseTerminal();
            return result;
        }

        public opusPayTerminalResult ReturnOfGoods(PayTerminalRefundRequest request)
        {
            opusPayTerminalResult result = opusPayTerminalResult.Failure;
            if (OpenTerminal() == opusPayTerminalResult.Success)
            {
                CheckCulture();
                ClearPropertyValues();
                // Stored negated so that OpenProgressWindow displays the refund amount as given.
                _reversalAmount = request.Amount * (-1);

                int bramboraAmount = 0;
                // The amount is negated before BelrirexPrice negates it again, so a refund of 12.50
                // is sent as a positive 1250.
                bramboraAmount = BelrirexPrice(-request.Amount);

                RefundRequest refundRequest = new RefundRequest();
                refundRequest.CurrencyCode = _currencyCode;
                refundRequest.BaseAmount = bramboraAmount;
                refundRequest.EnableDialog = '1';
                refundRequest.EnableExternalNetworking = true;
                refundRequest.SendReceipt = true;
                if (Mode == TIDMode.Multi)
                {
                    refundRequest.SalesLocationID = MerchantNo;
                }

                // Same sequence as Purchase. The refund request is not stored in _saleRequest.
                OpenProgressWindow(TransactionType.ReturnOfGoods);
                SendRequest(refundRequest);
                _progressWindow.ShowDialog();

                if (Approved())
                {
                    _transactionApproved = true;
                    result = opusPayTerminalResult.Success;
                }
            }
            CloseTerminal();
            return result;
        }

        /// <summary>
        /// Nulls both fields after disposing them, so Status reports Failure afterwards and a
        /// second Close skips the disposals.
        /// </summary>
        public opusPayTerminalResult Close()
        {
            if (_terminal != null)
            {
                _terminal.Dispose();
                _terminal = null;
            }
            if (_progressWindow != null)
            {
                _progressWindow.Dispose();
                _progressWindow = null;
            }
            LogToFile("*** Terminal close ***");
            return opusPayTerminalResult.Success;
        }

        /// <summary>
        /// Used by OPUS to check if sale/refund was successful.
        /// </summary>
        public bool TransactionApproved()
        {
            // Reflects only the last operation, because every SendRequest resets it.
            return _transactionApproved;
        }

        #endregion
        /// <summary>
        /// Helper function used by Purchase and Return of goods.
        /// </summary>
        private bool Approved()
        {
            // Only Approved counts as success; Declined, Cancelled and Unknown all make the
            // operation return Failure.
            return (_transactionResult == TransactionResult.Approved);
        }

        /// <summary>
        /// Event handler for progress window.
        /// </summary>
        void ProgressWindow_FormClosing(object sender, FormClosingEventArgs e)
        {
            // If the user cancels while no result has arrived yet, the close is vetoed and a
            // CancelRequest is sent, so the window stays open for the terminal's answer. The
            // handler unsubscribes on its first run even when it vetoes, so only the first close
            // attempt is intercepted.
            if (_progressWindow.DialogResult == DialogResult.Cancel && _transactionResult == TransactionResult.Unknown)
            {
                e.Cancel = true;
                SendRequest(new CancelRequest());
            }
            _progressWindow.FormClosing -= new FormClosingEventHandler(ProgressWindow_FormClosing);
        }

        /// <summary>
        /// Open progress window.
        /// </summary>
        /// <param name="transactionType">Sale/Refund</param>
        private void OpenProgressWindow(TransactionType transactionType)
        {
            // Subscribed once per transaction, on the window that OpenTerminal has just created.
            _progressWindow.FormClosing += new FormClosingEventHandler(ProgressWindow_FormClosing);
            if (!_progressWindow.Visible)
            {
                _progressWindow.InitiateControls(Properties.Resources.frmWrapperBelrirex_Terminal);
                // Negates the stored amount, so a refund stored as -12.50 is shown as 12.50.
                double amount = _reversalAmount * (-1);
                _progressWindow.Information(GetPaymentResourceText(amount, transactionType));
                _progressWindow.EnableCancel(true);
            }
        }

        /// <summary>
        /// Get text for the "Payment" text box
        /// </summary>
        private string GetPaymentResourceText(double amount, TransactionType transactionType)
        {
            if (transactionType == TransactionType.ReturnOfGoods)
            {
                // The amount and the currency symbol are passed as the first two format arguments
                // of the resource text.
                return string.Format(Properties.Resources.frmWrapperBelrirex_Refund, amount, CurrencySymbol);
            }

            return string.Format(Properties.Resources.frmWrapperBelrirex_Payment, amount, CurrencySymbol);
        }

        private void DisplayText(string text)
        {
            // Skips when there is no window, or when its handle does not exist yet and it is not
            // disposed. Otherwise the update runs through Invoke on the window's thread.
            if( _progressWindow == null || (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed))
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker) delegate
            {
                _progressWindow.DisplayText(text + "\n");
            });
        }

        /// <summary>
        /// Enable or disable cancel button
        /// </summary>
        /// <param name="value">Cancel button state</param>
        private void EnableCancel(bool value)
        {
            // Same guard as DisplayText. Invoke marshals the button change onto the window's
            // thread.
            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker) delegate
            {
                _progressWindow.EnableCancel(value);
            });
        }

        /// <summary>
        /// Enable close button.
        /// </summary>
        private void EnableClose()
        {
            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker)delegate
            {
                _progressWindow.EnableClose();
            });
        }

        /// <summary>
        /// Disable cancel button.
        /// </summary>
        private void DisableCancel()
        {
            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker)delegate
            {
                _progressWindow.DisableCancel();
            });
        }

        /// <summary>
        /// Save property values which OPUS uses.
        /// </summary>
        /// <param name="header">Shown controls are updated with this value.</param>
        /// <param name="resultTextCustomer">Information to display on the progress window</param>
        /// <param name="resultTextMerchant">Information to display on the progress window</param>
        /// <param name="resultCode">Result code which tells whether transaction was approved or declined.</param>
        /// <param name="resultMessage">Information to display on the progress window</param>
        private void SavePropertyValues(string header, string resultTextCustomer, string resultTextMerchant, int resultCode, string resultMessage)
        {
            // Receives the TransactionResult enum value cast to a number by
            // HandleSaleAndRefundResponse.
            TransactionResultCode = resultCode;

            Result.LastDisplayMessage = resultTextCustomer;
            Result.LastDisplayMessage = resultMessage;

            // In retry mode the receipts from each attempt are joined by newlines, so the stored
            // receipts keep the earlier attempts.
            if (_retryOn == true)
            {
                Result.CustomerReceipt = Result.CustomerReceipt + "\n" + resultTextCustomer;
                Result.ShopReceipt = Result.ShopReceipt + "\n" + resultTextMerchant;
            }
            else
            {
                Result.CustomerReceipt = resultTextCustomer;
                Result.ShopReceipt = resultTextMerchant;
            }

            // Either required signature marks the verification method as Signature for the caller.
            if (_customerSignatureRequired || _clinicSignatureRequired)
            {
                Result.VerificationMethod = (short) PayTerminalVerificationMethods.Signature;
            }

            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            // Replaces the window text with the customer receipt and message, and sets the header
            // to the result text.
            _progressWindow.Invoke((MethodInvoker)delegate
            {
                _progressWindow.ClearText();
                _progressWindow.DisplayText(string.Format("{0} \n  {1}", resultTextCustomer, resultMessage));
                _progressWindow.Information(header);
            });
        }

        /// <summary>
        /// Clear values so that we don't get wrong results on consecutive transactions.
        /// </summary>
        private void ClearPropertyValues()
        {
            // Called before each request is built, so a failed transaction cannot report values
            // left from the previous one.
            Result.LastDisplayMessage = "";
            Result.LastPrintedMessage = "";
            Result.CardExpiryDate = "";
            Result.CardIssuerID = 0;
            Result.TransactionID = "0";
            Result.RejectedTransaction = 0;
            Result.ReversedTransaction = 0;
            Result.ShopReceipt = "";
            Result.CustomerReceipt = "";
            Result.AuthorizationNeeded = 0;
            Result.AuthorizationCode = "";
            Result.MaskedCardNumber = "";
            Result.TerminalID = "";
            Result.ControlNo = 0;
            Result.CardIssuerName = "";
            Result.VerificationMethod = 0;
            LastPrinterLines = "";
            LastDisplayLines = "";
            TransactionResultCode = 0;
            TransactionResultText = "";
            LastErrorCode = 0;
            LastErrorDescription = "";
            LastErrorText = "";
            LatestTransaction = null;
        }

        /// <summary>
        /// Get description of a result code from the terminal.
        /// </summary>
        /// <param name="code">Result code</param>
        private string GetErrorText(int? code)
        {
            // Maps known terminal codes to fixed text. Any other value, for example 42, gives
            // "Error 42 occured.".
            switch (code)
            {
                case 0:
                    return "0 - successful";
                case 100:
                    return "100 - general (unspecified) error";
                case 101:
                    return "101 - service not responding";
                case 102:
                    return "102 - service timeout";
                case 103:
                    return "103 - broken message";
                case 104:
                    return "104 - illegal field";
                case 105:
                    return "105 - missing field";
                case 106:
                    return "106 - field format error ";
                case 107:
                    return "107 - unsupported protocol version (for 2.2 and later)";
                case 108:
                    return "108 - no printer";
                case 200:
                    return "200 - cancelled";
                case 201:
                    return "201 - parameter update error";
                case 202:
                    return "202 – software update error";
                case 203:
                    return "203 – software update will reboot";
                case 204:
                    return "204 – settlement required";
                case 205:
                    return "205 – password error";
                case 206:
                    return "206 – failed to get transaction";
                case 207:
                    return "207 – parameters invalid";
                case 208:
                    return "208 – general configuration error";
                case 209:
                    return "209 – no communication";
                case 210:
                    return "210 – card not read (READ CARD command)";
                case 211:
                    return "211 – card not allowed (READ CARD command)";
                case 212:
                    return "212 – token already acquired";
                case 213:
                    return "213 – token already released";
                case 214:
                    return "214 – token limit reached";
                case 215:
                    return "215 – acquired tokens exist, please finalize or release.";
                case 216:
                    return "216 – token locked";
                case 217:
                    return "217 – amount too high";
                case 218:
                    return "218 – terminal busy";
                case 219:
                    return "219 – terminal blocked ";
                case 220:
                    return "220 – printer out of paper";
                case 300:
                    return "300 – network error";
                case 301:
                    return "301 – network timeout";
                case 999:
                    return "No response from terminal during initilization.";
            }
            return "Error " + code + " occured.";
        }

        /// <summary>
        /// Check if current culture is changed and store the new one.
        /// </summary>
        private void CheckCulture()
        {
            // CultureInfo does not overload !=, so this is a reference comparison. Only the stored
            // field changes.
            if (_currentUICultureInfo != CultureInfo.CurrentUICulture)
            {
                _currentUICultureInfo = CultureInfo.CurrentUICulture;
            }
        }

        /// <summary>
        /// Reset transaction state and send request to terminal.
        /// </summary>
        /// <param name="req">Request object</param>
        private void SendRequest(Transaction req)
        {
            // Clears the per-request state before sending, including for CancelRequest and
            // resends. Callbacks therefore always start from Unknown.
            _pinDisplayCount = 0;
            _transactionResult = TransactionResult.Unknown;
            _transactionApproved = false;
            _terminal.SendRequest(req);
        }

        /// <summary>
        /// Display error when something goes wrong with wrapper.
        /// </summary>
        private void DisplayError(string text)
        {
            // A modal message box that blocks the calling thread until it is dismissed, including
            // when it is raised from a callback.
            MessageBox.Show(text, "", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        #region Callback methods

        /// <summary>
        /// Callback for responses from terminal.
        /// </summary>
        /// <param name="source">Sender object reference</param>
        /// <param name="e">args</param>
        private void RequestCallback(object source, MessageReceivedArgs e)
        {
            // Every response is logged and checked first, and its dialog text is shown. Then it is
            // dispatched on its message type name.
            Response response = e.GetData();
            VerifyResult(response);
            DisplayText(DialogOutput(response));

            switch (response.GetMessageType)
            {
                case "SaleResponse":
                    {
                        if (response.Result.HasValue)
                        {
                            // Result 218, listed as terminal busy in GetErrorText, resends the
                            // stored sale instead of recording an outcome. The break leaves
                            // _retryOn as RetrySale set it.
                            if (response.Result.Value == 218)
                            {
                                RetrySale();
                                break;
                            }
                        }
                        HandleSaleAndRefundResponse(response);
                        // After a sale outcome is recorded, retry mode ends, so later receipts
                        // replace rather than append.
                        _retryOn = false;
                        break;
                    }
                case "RefundResponse":
                    {
                        HandleSaleAndRefundResponse(response);
                        break;
                    }
                case "DialogRequest":
                    {
                        // Only a dialog message that carries both end markers finishes the flow.
                        // It then shows any signature warnings and enables the close button.
                        if (EndOfTransactionReceived(response))
                        {
                            if (_customerSignatureRequired || _clinicSignatureRequired)
                            {
                                DisplaySignatureMessages();
                            }
                            EnableClose();
                        }
                        break;
                    }
                case "ReceiptRequest":
                    {
                        // Receipts arrive as separate messages and are stored until
                        // HandleSaleAndRefundResponse saves them.
                        HandleReceiptResponse(response);
                        break;
                    }
            }
        }

        /// <summary>
        /// Callback for errors from terminal.
        /// </summary>
        /// <param name="source">Sender object reference</param>
        /// <param name="e">args</param>
        private void ErrorCallback(object source, MessageReceivedArgs e)
        {
            DisplayCallback(e);
        }

        /// <summary>
        /// Callback for network information from terminal.
        /// </summary>
        /// <param name="source">Sender object reference</param>
        /// <param name="e">args</param>
        private void NetworkInformationCallback(object source, MessageReceivedArgs e)
        {
            // A disconnect triggers a resend only when a sale is stored, the window is visible and
            // the last result was Declined. Any other network message is shown as an error.
            if(e.GetData().GetMessageType == "DisconnectRequest" && _saleRequest != null && _progressWindow.Visible && _transactionResult == TransactionResult.Declined)
            {
                _retryOn = true;
                RetrySale();
            }
            else
            {
                DisplayCallback(e);
            }
        }

        private void RetrySale()
        {
            // Pauses 1.5 seconds with cancel disabled, which also blocks the callback thread. The
            // first five calls in a transaction resend the sale; the sixth and later only turn
            // retry mode off and send nothing.
            DisableCancel();
            Thread.Sleep(1500);
            EnableCancel(true);
            _retryCount = _retryCount + 1;

            if (_retryCount > 5)
            {
                _retryOn = false;
            }
            else
            {
                _retryOn = true;
                SendRequest(_saleRequest);

            }
        }

        #endregion

        /// <summary>
        /// Get currency code in correct format.
        /// </summary>        
        private string GetCurrencyCode()
        {
            // Note: if we need to support other currencies in the future then the currency code needs to be passed into the Purchase and ReturnOfGoods functions.
            return "0578";
        }

        /// <summary>
        /// Helper function to verify that the transaction was successful.
        /// </summary>
        private Response VerifyResult(Response response)
        {
            // Logs every response in full. A missing or zero Result passes silently, and any other
            // value shows an error box with its text. The response is returned unchanged.
            LogToTransaction(response);

            if (response.Result == null || response.Result == 0)
            {
                return response;
            }
            
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("Terminal message: " + response.Result);
            sb.Append(GetErrorText(response.Result));
            LogToFile(sb.ToString());
            DisplayError(sb.ToString());

            return response;
        }

        /// <summary>
        /// TransactionResult 0 means Approved and 1 means Declined, which also sets the sticky
        /// flag. A result of 2 after an earlier decline stays Declined, otherwise it is Cancelled.
        /// Any other value resets to Unknown.
        /// </summary>
        private Response VerifyTransaction(Response response)
        {
            if (response.TransactionResult == 0)
            {
                _transactionResult = TransactionResult.Approved;
            }
            else if (response.TransactionResult == 1)
            {
                _transactionResult = TransactionResult.Declined;
                _transactionDeclined = true;
            }
            else if (response.TransactionResult == 2)
            {
                if (_transactionDeclined == true)
                {
                    _transactionResult = TransactionResult.Declined;
                }
                else
                {
                    _transactionResult = TransactionResult.Cancelled;
                }
            }
            else
            {
                _transactionResult = TransactionResult.Unknown;
            }
            return response;
        }

        /// <summary>
        /// Disables cancel, clears the signature flags, maps the result, rescans for a required
        /// signature and then saves everything for the caller.
        /// </summary>
        private void HandleSaleAndRefundResponse(Response response)
        {
            DisableCancel();

            _customerSignatureRequired = false;
            _clinicSignatureRequired = false;

            Response responseWithResult = VerifyTransaction(response);
            ReceiptOutput(responseWithResult);
            SavePropertyValues(TransactionResultToText(_transactionResult), _receiptCustomer, _receiptMerchant, (short)_transactionResult, "");
        }

        /// <summary>
        /// Print dialogue content
        /// </summary>
        private string DialogOutput(Transaction transaction)
        {
            // Walks the response properties by reflection. DialogText is only appended while
            // _pinDisplayCount is below 2, and DialogId 120 or 124 changes that count.
            // GetProperties does not guarantee an order, so within one message the count may
            // change before or after the text is checked.
            StringBuilder output = new StringBuilder();
            foreach (PropertyInfo info in transaction.GetType().GetProperties())
            {
                object obj = info.GetValue(transaction, null);
                if (obj != null)
                {
                    if (info.Name == "DialogText" && (_pinDisplayCount < 2))
                    {
                        output.Append(obj);
                        output.AppendLine();
                    }

                    if (info.Name == "DialogId")
                    {
                        if (obj.Equals(120))
                        {
                            _pinDisplayCount++;
                        }

                        if (obj.Equals(124))
                        {
                            _pinDisplayCount = 0;
                        }
                    }

                    if (info.Name == "DialogOptions")
                    {
                        List<StringMap> dialogOptions = obj as List<StringMap>;
                        // The options are listed only when there are at least two of them.
                        if (dialogOptions.Count > 1)
                        {
                            foreach (StringMap map in dialogOptions)
                            {
                                output.Append("  ").Append(map.key).Append(": ").Append(map.value);
                                output.AppendLine();
                            }
                        }
                    }
                }
            }
            return output.ToString();
        }

        /// <summary>
        /// Check if either customer or clinic signature is required.
        /// </summary>
        private void ReceiptOutput(Transaction transaction)
        {
            // A signature counts only when VerificationMethod boxes the char '@'. TransactionType
            // 1 then flags the customer and 2 the clinic, and other types set neither.
            bool signatureUsed = false;
            int receiptType = 0;
            foreach (PropertyInfo info in transaction.GetType().GetProperties())
            {
                object obj = info.GetValue(transaction, null);
                if (obj != null)
                {
                    if (info.Name == "VerificationMethod" && obj.Equals('@'))
                    {
                        signatureUsed = true;
                    }

                    if (info.Name == "TransactionType")
                    {
                        receiptType = (int)obj;
                    }
                }
            }

            if (signatureUsed == true)
            {
                if (receiptType == 1)
                {
                    _customerSignatureRequired = true;
                }
                else if (receiptType == 2)
                {
                    _clinicSignatureRequired = true;
                }
            }
        }

        /// <summary>
        /// Converts to text format from transaction result type
        /// </summary>
        private string TransactionResultToText(TransactionResult transactionResult)
        {
            // Turns the result into the localized header text. Unknown and any unlisted value both
            // give the unknown-error text.
            switch (transactionResult)
            {
                case TransactionResult.Approved:
                    return Properties.Resources.frmWrapperBelrirex_PaymentSuccess;
                case TransactionResult.Cancelled:
                    return Properties.Resources.frmWrapperBelrirex_TransactionCanceled;
                case TransactionResult.Declined:
                    return Properties.Resources.frmWrapperBelrirex_TransactionDeclined;
                default:
                    return Properties.Resources.frmWrapperBelrirex_UnknownError;
            }
        }

        private void DisplayCallback(MessageReceivedArgs e)
        {
            // Used for error and network messages. Unlike VerifyResult, the response is logged
            // only when the error box is shown.
            Response response = e.GetData();
            if (response.Result.ToString() != "")
            {
                string text = "MessageInfo: " + e.GetMessageInfo() + "\n";
                text += "Result = " + response.Result + "\n";

                LogToTransaction(response);
                DisplayError(text);
            }
        }

        private void CloseTerminal()
        {
            // Wraps Close so that each public operation ends with the same cleanup.
            Close();
        }

        /// <summary>
        /// Log to file string represantation of transaction
        /// </summary>
        private void LogToTransaction(Transaction transaction)
        {
            // Writes the reflective dump from Inspect as one log entry.
            LogToFile(Inspect(transaction));
        }

        /// <summary>
        /// Log to file string of text
        /// </summary>
        private void LogToFile(string text)
        {
            // There is one file per month. For example, March 2024 writes to
            // Belrirex_Log_2024-03.txt.
            string monthString = DateTime.Now.ToString("yyyy-MM");
            // The path is rebuilt on each call, so entries move to a new file when the month
            // changes.
            string path = _logFolderPath + "\\Belrirex_Log_" + monthString + ".txt";
            FileInfo file = new FileInfo(path);
            try
            {
                // AppendText creates the file if it is missing and otherwise appends. Each entry
                // starts with a separator and a timestamp line.
                using (StreamWriter stream = file.AppendText())
                {
                    stream.WriteLine("----------------------------------------------");
                    stream.WriteLine("[" + DateTime.Now.ToString() + "]");
                    stream.WriteLine("");
                    stream.WriteLine(text);
                }
            }
            catch
            {
                // A failed write shows an error box instead of throwing, once per failed entry.
                DisplayError("Cannot create Belrirex log file: " + path);
            }
        }

        /// <summary>
        /// Create string representation of transaction.
        /// </summary>
        private static string Inspect(Transaction transaction)
        {
            // Lists every non-null property as "Name: value". The named list properties are cast
            // to List<string> or List<StringMap> and printed as bracketed blocks. An empty list is
            // left out entirely.
            StringBuilder output = new StringBuilder();
            foreach (PropertyInfo info in transaction.GetType().GetProperties())
            {
                object obj = info.GetValue(transaction, null);
                if (obj != null)
                {
                    if (info.Name == "InternalReferenceList" ||
                        info.Name == "EncryptedInformation" ||
                        info.Name == "SoftwareCompatibility" ||
                        info.Name == "CardDataRequest" ||
                        info.Name == "TargetSoftwareCompatibility" ||
                        info.Name == "CardTotals" ||
                        info.Name == "CashierTotals")
                    {
                        List<string> list = obj as List<string>;

                        if (list.Count > 0)
                        {
                            output.Append(info.Name).Append(": [").AppendLine();
                            foreach (string str in list)
                            {
                                output.Append("  ").Append(str);
                                output.AppendLine();
                            }
                            output.Append("]").AppendLine();
                        }
                    }
                    else if (info.Name == "EMVData" ||
                        info.Name == "MerchantInformation" ||
                        info.Name == "CustomData" ||
                        info.Name == "TerminalInfo" ||
                        info.Name == "DialogOptions" ||
                        info.Name == "CardData")
                    {
                        List<StringMap> list = obj as List<StringMap>;
                        if (list.Count > 0)
                        {
                            output.Append(info.Name).Append(": [").AppendLine();
                            foreach (StringMap map in list)
                            {
                                output.Append("  ").Append(map.key).Append(": ").Append(map.value);
                                output.AppendLine();
                            }
                            output.Append("]").AppendLine();
                        }
                    }
                    else
                    {
                        output.Append(info.Name).Append(": ").Append(obj);
                        output.AppendLine();
                    }
                }
            }
            return output.ToString();
        }

        /// <summary>
        /// Delete log files older than 3 months.
        /// </summary>
        private void DeleteOldLogFiles()
        {
            try
            {
                // If the folder cannot be created, an error is shown and pruning is skipped.
                if (!Directory.Exists(_logFolderPath))
                {
                    Directory.CreateDirectory(_logFolderPath);
                }
            }
            catch 
            {
                DisplayError("Cannot create Belrirex log folder: " + _logFolderPath);
                return;
            }

            try
            {
                // The pattern matches both the wrapper's monthly files and the terminal's own
                // prefixed logs.
                List<string> logFiles = new List<string>(Directory.GetFiles(_logFolderPath, "Belrirex_*.txt"));
                foreach (string file in logFiles)
                {
                    FileInfo logFile = new FileInfo(file);
                    // Age is judged by creation time: a file created more than three months before
                    // now is deleted.
                    if (logFile.CreationTime < DateTime.Now.AddMonths(-3))
                    {
                        logFile.Delete();
                    }
                }
            }
            catch { }
        }

        /// <summary>
        /// Reads ReceiptData and ReceiptType by reflection. Type 1 becomes the customer receipt and
        /// type 2 the merchant receipt; other types are dropped.
        /// </summary>
        private void HandleReceiptResponse(Response response)
        {
            int receiptType = 0;
            string receiptData = "";
            foreach (PropertyInfo info in response.GetType().GetProperties())
            {
                object obj = info.GetValue(response, null);
                if (obj != null)
                {
                    if (info.Name == "ReceiptData")
                    {
                        receiptData = (string)obj;
                        receiptData = FormatReceipt(receiptData);
                    }
                    else if (info.Name == "ReceiptType")
                    {
                        receiptType = (int)obj;
                    }
                }
            }

            if (receiptType == 1)
            {
                _receiptCustomer = receiptData;
            }
            else if (receiptType == 2)
            {
                _receiptMerchant = receiptData;
            }
        }

        private string FormatReceipt(string receipt)
        {
            // Escape plus 'q' becomes an underscore line and escape plus 'B' a space. Any other
            // escape is removed together with the next character, so "A", ESC, 'x', "B" yields
            // "AB".
            char c = (char)27;
            receipt = receipt.Replace(c + "q", "_____________________________");
            receipt = receipt.Replace(c + "B", " ");

            string strippedReceipt = "";
            int controlChars = 0;
            foreach (char ch in receipt)
            {
                // An escape sets the skip count to 2, covering the escape itself and the one
                // character after it.
                if (ch == (char)27)
                {
                    controlChars = 2;
                }
                if (controlChars == 0)
                {
                    strippedReceipt += ch;
                }
                else
                {
                    controlChars--;
                }
            }
            return strippedReceipt;
        }

        /// <summary>
        /// Both markers must appear in the same message: DialogId 139 and DialogType 8. Only then
        /// is the end logged and true returned.
        /// </summary>
        private bool EndOfTransactionReceived(Transaction transaction)
        {
            bool customerCopyPrinted = false;
            bool receiptTypeFound = false;
            foreach (PropertyInfo info in transaction.GetType().GetProperties())
            {
                object obj = info.GetValue(transaction, null);

                if (obj != null)
                {
                     if (info.Name == "DialogId" && obj.Equals(139))
                    {
                        customerCopyPrinted = true;
                    }

                    if (info.Name == "DialogType" && obj.Equals(8))
                    {
                        receiptTypeFound = true;
                    }
                }
            }
            if (customerCopyPrinted && receiptTypeFound)
            {
                LogToFile("*** End of transaction ***");
                return true;
            }
            return false;
        }

        /// <summary>
        /// Display either customer or clinic signature text.
        /// </summary>
        private void DisplaySignatureMessages()
        {
            // Each required signature shows its own modal warning, so both can appear one after
            // the other.
            if(_customerSignatureRequired)
            {
                MessageBox.Show(Properties.Resources.frmWrapperBelrirex_WarningCustomerSignatureRequired, "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            if(_clinicSignatureRequired)
            {
                MessageBox.Show(Properties.Resources.frmWrapperBelrirex_WarningClinicSignatureRequired, "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }

    }
}
