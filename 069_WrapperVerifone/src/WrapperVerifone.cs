/*
 * Runs card purchases, reversals and returns of goods on a payment terminal through the
 * PAYPOINTAPILib paypoint COM object, behind the OPUS IPayTerminal interface. Each transaction
 * method calls OpenTerminal first, which builds a fresh progress window and reopens the driver
 * only when the terminal IP or multi mode has changed. It then clears the previous result,
 * converts the amount to signed minor units and calls startTransaction. The driver reports
 * progress and completion through OnStatus and OnReturn, which are run on the progress window's
 * thread; TreatOnReturn reads the accumulator, result and receipt texts into Result and enables
 * the Close button. Purchase and ReturnOfGoods wait on the modal progress window before reading
 * approval, while Reversal reads it as soon as startTransaction returns.
 */
using System;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Global;
using OPUS.Main;
using PAYPOINTAPILib;
using WrapperVerifone.Properties;

namespace WrapperVerifone
{
    public sealed partial class WrapperVerifone : PayTerminalBase, IPayTerminal
    {
        #region Variables
        /// <summary>
        /// Driver instance: null until OpenTerminal opens a connection, and null again after
        /// CloseTerminal. Status reports availability from this reference alone.
        /// </summary>
        private PAYPOINTAPILib.paypoint _terminal;
        /// <summary>
        /// UI culture captured at construction and refreshed by CheckCulture at the start of each
        /// transaction.
        /// </summary>
        private CultureInfo _currentUICultureInfo;
        /// <summary>
        /// Set only by a transaction method that sees an approving accumulator. ClearPropertyValues
        /// and an accepted cancel clear it, and TransactionApproved returns it.
        /// </summary>
        private bool _transactionApproved = false;
        /// <summary>
        /// Signed amount of the last started transaction: the amount as given for a purchase, and
        /// the negated amount for a reversal or return of goods.
        /// </summary>
        private double _reversalAmount;
        /// <summary>
        /// Replaced with a new window by Initialize on every OpenTerminal call, so handlers
        /// attached in OpenTerminal belong to the current transaction's window only.
        /// </summary>
        private OPUS.PayTerminals.frmPayTerminal _progressWindow;
        /// <summary>
        /// Configuration the open driver was opened with. It starts as the struct default (null IP,
        /// MultiMode false) and changes only after open returns zero, so a failed open is retried
        /// on the next transaction.
        /// </summary>
        private TerminalConfig previousConfig;
        /// <summary>
        /// Lowered when the driver accepts a cancel. TreatOnReturn then closes the progress window
        /// itself if no receipt text comes back, and it raises the flag again on both of its
        /// completion paths.
        /// </summary>
        private bool _canCloseForm = true;
        /// <summary>
        /// Symbol passed with the amount into the Payment and Refund resource formats; chosen once
        /// per instance from the configured country.
        /// </summary>
        private readonly string CurrencySymbol = OpusGlobal.Instance().App.Country == OpusCountry.Denmark ? "€" : "kr";
        #endregion

        #region Constructors
        public WrapperVerifone()
        {
            // Points the generated resource accessors at the current UI culture, so progress and
            // error texts load in that culture.
            _currentUICultureInfo = CultureInfo.CurrentUICulture;
            Resources.Culture = System.Globalization.CultureInfo.CurrentUICulture;
        }
        #endregion

        #region Private methods

        /// <summary>
        /// Snapshot of the base class TerminalIP and Mode. OpenTerminal compares it with
        /// previousConfig to decide whether the driver must be reopened.
        /// </summary>
        private TerminalConfig GetTerminalConfig()
        {
            return new TerminalConfig()
            {
                TerminalIP = TerminalIP,
                MultiMode = Mode == TIDMode.Multi,
            };
        }

        /// <summary>
        /// Handles the progress window's cancel request. A zero return from cancelRequest means the
        /// driver accepted the cancel, so approval is cleared and _canCloseForm is lowered for
        /// TreatOnReturn. Any other return leaves the state unchanged and the transaction runs on.
        /// </summary>
        private void ProgressWindow_CancelRequested(object sender, EventArgs e)
        {
            if (_terminal.cancelRequest() == 0)
            {
                _transactionApproved = false;
                _canCloseForm = false;
                return;
            }
        }

        /// <summary>
        /// Creates a new progress window for each transaction and passes its completion options
        /// through EnableCompletion, which forwards them only when its handle check passes.
        /// </summary>
        private void Initialize()
        {
            _progressWindow = new OPUS.PayTerminals.frmPayTerminal(true);
            EnableCompletion(true, false);
        }

        /// <summary>
        /// Returns Failure only when creating or opening the driver throws or open returns nonzero,
        /// and shows the reason in a message box first. In every other case it returns Success with
        /// the window's handlers attached.
        /// </summary>
        private opusPayTerminalResult OpenTerminal()
        {
            Initialize();

            var newTerminalConfig = GetTerminalConfig();

            // Reopen only on a change. Example: if the IP is the same and Mode is still Multi,
            // this block is skipped and the open connection is reused.
            if (newTerminalConfig.TerminalIP != previousConfig.TerminalIP ||
                newTerminalConfig.MultiMode != previousConfig.MultiMode)
            {
                try
                {
                    // Releases any previous connection before a new driver object is created, so
                    // the old connection is closed rather than left open.
                    CloseTerminal();

                    _terminal = new PAYPOINTAPILib.paypoint();
                    // Driver callbacks reach TreatOnStatus and TreatOnReturn through the progress
                    // window's Invoke.
                    _terminal.OnStatus += PointIntegrationModule_OnStatus;
                    _terminal.OnReturn += PointIntegrationModule_OnReturn;

                    if (newTerminalConfig.MultiMode)
                    {
                        // The multi mode option is applied before open and only in multi mode.
                        _terminal.setOptConfig(16);
                    }

                    int rc = 0;
                    // A nonzero rc is the driver's error code. It is shown as a raw number, not
                    // translated through GetErrorText.
                    rc = _terminal.open(newTerminalConfig.TerminalIP, 0, "point_", 3, 1);

                    if (rc != 0)
                    {
                        ResultText($"paypoint.dll open failed. Error: {rc}{Environment.NewLine}");
                        return opusPayTerminalResult.Failure;
                    }
                    else
                    {
                        // The configuration is recorded only after a successful open. After a
                        // failure previousConfig keeps its old value, so the next call sees a
                        // difference and tries again.
                        previousConfig = newTerminalConfig;
                    }

                }
                catch (Exception e)
                {
                    // Any exception, including a failure to create the COM object, is shown in a
                    // message box and turned into Failure.
                    ResultText($"Failed to initialize PIM:{Environment.NewLine}{e.Message}");
                    return opusPayTerminalResult.Failure;
                }
            }

            // Subscribed on the window Initialize just created, so each window gets one
            // subscription of each handler, even when the driver connection is reused.
            _progressWindow.FormClosing += ProgressWindow_FormClosing;
            _progressWindow.CancelRequested += ProgressWindow_CancelRequested;
            return opusPayTerminalResult.Success;
        }

        /// <summary>
        /// Cancels a transaction still in bank mode before closing, since the error table lists
        /// closing in bank mode as code 110. The reference is then cleared, so Status reports
        /// Failure until a new driver is opened.
        /// </summary>
        private void CloseTerminal()
        {
            if (_terminal != null)
            {
                if (_terminal.isInBankMode != 0)
                {
                    _terminal.cancelRequest();
                }

                _terminal.close();
                _terminal = null;
            }
        }

        /// <summary>
        /// Asks the driver for a communication test: zero is Success and any other value is
        /// Failure. It needs _terminal to be set, which happens only inside OpenTerminal.
        /// </summary>
        public opusPayTerminalResult CheckPayTerminal()
        {
            if (_terminal.startTestCom() == 0)
            {
                return opusPayTerminalResult.Success;
            }
            else
            {
                return opusPayTerminalResult.Failure;
            }
        }

        /// <summary>
        /// Only marks the state as Opened. The driver connection is opened by the first transaction
        /// through OpenTerminal.
        /// </summary>
        public opusPayTerminalResult Open()
        {
            try
            {
                State = PayTerminalState.Opened;
                return opusPayTerminalResult.Success;
            }
            catch
            {
                return opusPayTerminalResult.Failure;
            }
        }

        /// <summary>
        /// Reports Success as soon as a driver object exists, without contacting the terminal.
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
        /// Converts to whole minor units with the sign flipped, so 12.50 becomes -1250.
        /// Convert.ToInt32 rounds to the nearest integer with ties to even, and throws
        /// OverflowException when the result falls outside the int range.
        /// </summary>
        private int VerifonePrice(double dAmount)
        {
            return Convert.ToInt32(-dAmount * 100D);
        }

        /// <summary>
        /// Starts a purchase and blocks on the progress dialog until the driver finishes. It
        /// returns Success only when the start call returned zero and the accumulator shows
        /// approval.
        /// </summary>
        public opusPayTerminalResult Purchase(PayTerminalPurchaseRequest request)
        {
            double dAmount = request.Amount;

            var returnValue = opusPayTerminalResult.Failure;
            if (OpenTerminal().Equals(opusPayTerminalResult.Success))
            {
                CheckCulture();

                ClearPropertyValues();
                // A purchase keeps the amount's sign; refunds and reversals store it negated.
                _reversalAmount = dAmount;
                int nRet = 0;
                int nBaseAmount = 0;
                int nTipAmount = 0;
                int nPurchAmount = 0;
                int nCashBack = 0;

                // Example: 12.50 becomes a base amount of -1250. Tip, purchase amount and cashback
                // stay zero.
                nBaseAmount = VerifonePrice(dAmount);

                try
                {
                    OpenProgressWindow(TransactionType.Purchase);

                    // In multi mode the merchant number is set again right before each start.
                    SetTerminalMode();

                    nRet = _terminal.startTransaction((short)TransactionType.Purchase, nBaseAmount, nTipAmount, (short)TransactionMode.Normal, nPurchAmount, nCashBack);
                }
                finally
                {
                    // The finally block also runs if the try throws. nRet is then still 0, so the
                    // dialog is shown before the exception propagates.
                    if (nRet == 0)
                    {
                        // ShowDialog blocks until the window closes. Meanwhile driver events
                        // update the window and TreatOnReturn stores the receipts, so approval is
                        // read only afterwards.
                        _progressWindow.ShowDialog();
                        if (this.Approved())
                        {
                            _transactionApproved = true;
                            returnValue = opusPayTerminalResult.Success;
                        }

                    }
                    else
                    {
                        // A nonzero start code is translated into text; for example 113 gives
                        // "113: Illegal amount".
                        ResultText(Resources.frmWrapperVerifone_ErrorCallingTransaction + GetErrorText(nRet));
                    }
                }

            }

            return returnValue;
        }

        /// <summary>
        /// Starts a reversal with no progress dialog, so nothing here waits for OnReturn before the
        /// approval check.
        /// </summary>
        public opusPayTerminalResult Reversal(double dAmount)
        {
            var returnValue = opusPayTerminalResult.Failure;

            if (OpenTerminal().Equals(opusPayTerminalResult.Success))
            {
                CheckCulture();

                ClearPropertyValues();
                _reversalAmount = dAmount * -1;
                int nRet = 0;
                int nBaseAmount = 0;
                int nTipAmount = 0;
                int nPurchAmount = 0;
                int nCashBack = 0;

                // Example: 12.50 becomes -1250, the same value a purchase sends. Only the
                // transaction type tells the two apart.
                nBaseAmount = VerifonePrice(dAmount);

                try
                {

                    SetTerminalMode();

                    nRet = _terminal.startTransaction((short)TransactionType.Reversal, nBaseAmount, nTipAmount, (short)TransactionMode.Normal, nPurchAmount, nCashBack);
                }
                finally
                {
                    // Approval is read from the accumulator as it stands when startTransaction
                    // returns. If nRet is 0 but the accumulator does not approve, the message uses
                    // GetErrorText(0), which falls to the default text "Error 0 occured."
                    if ((nRet == 0) && this.Approved())
                    {
                        _transactionApproved = true;
                        returnValue = opusPayTerminalResult.Success;
                    }
                    else
                    {
                        ResultText(Resources.frmWrapperVerifone_ErrorCallingTransaction + GetErrorText(nRet));
                    }
                }
            }

            return returnValue;
        }

        /// <summary>
        /// Same flow as Purchase, but with the refund window text, the ReturnOfGoods type and a
        /// positive amount.
        /// </summary>
        public opusPayTerminalResult ReturnOfGoods(PayTerminalRefundRequest request)
        {
            var returnValue = opusPayTerminalResult.Failure;

            if (OpenTerminal().Equals(opusPayTerminalResult.Success))
            {
                CheckCulture();
                ClearPropertyValues();
                _reversalAmount = request.Amount * -1;
                int nRet = 0;
                int nBaseAmount = 0;
                int nTipAmount = 0;
                int nPurchAmount = 0;
                int nCashBack = 0;

                nBaseAmount = VerifonePrice(request.Amount);

                try
                {
                    OpenProgressWindow(TransactionType.ReturnOfGoods);

                    SetTerminalMode();

                    // Double negation: 12.50 becomes -1250 in VerifonePrice and is sent as 1250,
                    // the opposite sign to a purchase.
                    nRet = _terminal.startTransaction((short)TransactionType.ReturnOfGoods, (-1 * nBaseAmount), nTipAmount, (short)TransactionMode.Normal, nPurchAmount, nCashBack);
                }
                finally
                {
                    if (nRet == 0)
                    {
                        _progressWindow.ShowDialog();
                        if (this.Approved())
                        {
                            _transactionApproved = true;
                            returnValue = opusPayTerminalResult.Success;
                        }
                    }
                    else
                    {
                        ResultText(Resources.frmWrapperVerifone_ErrorCallingTransaction + GetErrorText(nRet));
                    }
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Leaves the driver open. The connection is closed or replaced only when OpenTerminal sees
        /// a changed configuration.
        /// </summary>
        public opusPayTerminalResult Close()
        {
            return opusPayTerminalResult.Success;
        }

        /// <summary>
        /// Reports Failure unconditionally; no reset is performed.
        /// </summary>
        public opusPayTerminalResult ResetState()
        {
            return opusPayTerminalResult.Failure;
        }
        #endregion

        #region IPayTerminal extended methods

        public bool TransactionApproved()
        {
            return _transactionApproved;
        }

        // Whether the last performed transaction was approved
        private bool Approved()
        {
            // An accumulator of 32 or 34 counts as approval. Purchase, Reversal, ReturnOfGoods and
            // TreatOnReturn all decide through this check.
            return _terminal.accumulator == 32 || _terminal.accumulator == 34;
        }

        // Whether the last performed transaction was rejected
        private bool Rejected()
        {
            return _terminal.accumulator == 48;
        }

        /// <summary>
        /// Uses the refund format for ReturnOfGoods and the payment format for every other type,
        /// with the amount as argument 0 and CurrencySymbol as argument 1.
        /// </summary>
        private string GetPaymentResourceText(double amount, TransactionType transactionType)
        {
            if (transactionType == TransactionType.ReturnOfGoods)
            {
                return string.Format(Resources.frmWrapperVerifone_Refund, amount, CurrencySymbol);
            }
            else
            {
                return string.Format(Resources.frmWrapperVerifone_Payment, amount, CurrencySymbol);
            }
        }

        // Text that are displayed in progress window
        private void DisplayText(string text)
        {

            // Invoke runs the update on the thread that owns the window and waits for it. The
            // appended newline puts each driver message on its own line.
            if (_progressWindow.IsHandleCreated || _progressWindow.IsDisposed)
            {
                _progressWindow.Invoke(new MethodInvoker(delegate {
                    _progressWindow.DisplayText(text + "\n");
                }));
            }
        }

        // Enable the Cancel button in progress window
        void EnableCancel(bool value)
        {
            if (_progressWindow.IsHandleCreated || _progressWindow.IsDisposed)
            {
                _progressWindow.Invoke(new MethodInvoker(delegate {
                    _progressWindow.EnableCancel(value);
                }));
            }
        }

        // Enable the Close button in progress window
        private void EnableClose()
        {
            if (_progressWindow.IsHandleCreated || _progressWindow.IsDisposed)
            {
                _progressWindow.Invoke(new MethodInvoker(delegate {
                    _progressWindow.EnableClose();
                }));
            }
        }

        // Set up how to end the progress window
        private void EnableCompletion(bool cancelButton, bool ctrFields)
        {
            if (_progressWindow.IsHandleCreated || _progressWindow.IsDisposed)
            {
                _progressWindow.Invoke(new MethodInvoker(delegate {
                    _progressWindow.EnableCompletion(cancelButton, ctrFields);
                }));
            }
        }

        // Save results in IPayTerminal properties
        private void SavePropertyValues(string header, string customerReceipt, string shopReceipt, int resultCode)
        {
            TransactionResultCode = resultCode;

            // The last display message and the customer receipt both take the customer receipt
            // text.
            Result.LastDisplayMessage = customerReceipt;
            Result.CustomerReceipt = customerReceipt;
            Result.ShopReceipt = shopReceipt;

            if (!string.IsNullOrEmpty(shopReceipt))
            {
                // Attempt at saying that signature was required and what was written was Printed. This is 
                // ambigues but works if the shop uses custom cardlogic and not the ones in this dll and in
                // that case the field is not needed
                Result.VerificationMethod = (int)OPUS.PayTerminals.PayTerminalVerificationMethods.Signature;
            }
        }

        /// <summary>
        /// Writes the customer receipt, a blank line and the result code, which is shown only when
        /// positive. A rejection therefore shows "1", while approval (0) and error (-1) show no
        /// code. Exceptions from Invoke are swallowed, so a window that cannot be updated does not
        /// stop result handling.
        /// </summary>
        private void DisplayResult(string header, string customerReceipt, int resultCode)
        {

            if (_progressWindow.IsHandleCreated || _progressWindow.IsDisposed)
            {
                try
                {
                    _progressWindow.Invoke(new MethodInvoker(delegate {
                        _progressWindow.ClearText();
                        string sResult = string.Format("{0} \n  {1} \n {2} \n", customerReceipt, "", resultCode > 0 ? resultCode.ToString() : "");
                        _progressWindow.DisplayText(sResult);
                        _progressWindow.Information(header);
                    }));
                }
                catch
                {
                    //Do nothing
                }
            }
        }

        // Initialize all variables every time we need to do a new transaction
        private void ClearPropertyValues()
        {
            // Called by each transaction method only after OpenTerminal succeeds, so a failed open
            // leaves the previous result in place.
            Result.LastDisplayMessage = "";
            Result.LastPrintedMessage = "";
            Result.CardExpiryDate = "";
            Result.CardIssuerID = 0;
            // The transaction ID resets to "0", not to an empty string.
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
            _transactionApproved = false;

            // The previous transaction object is dropped, so stale data cannot be read as the new
            // result.
            LatestTransaction = null;
        }
        #endregion


        #region Result translator
        // Get a textual description of errors
        private string GetErrorText(int code)
        {
            // Codes 100 to 160 are mapped, with gaps. Any other code falls to the default, for
            // example 131 gives "Error 131 occured."
            switch (code)
            {

                case 100: return "100: Com port not found";
                case 101: return "101: Error during open of com port";
                case 102: return "102: Error during setup of com port";
                case 103: return "103: Error during setting up config parameters";
                case 104: return "104: Error during setting config parameters";
                case 105: return "105: Error during setting event mask to be monitored by communication device";
                case 106: return "106: Startup of communication thread failed";
                case 107: return "107: Com port not initialised";
                case 108: return "108: Illegal application version (must be 6 characters)";
                case 109: return "109: Com port initialised before";
                case 110: return "110: Close called when in bank mode";
                case 111: return "111: Illegal transaction type";
                case 112: return "112: Illegal mode value";
                case 113: return "113: Illegal amount";
                case 114: return "114: Trying to start new transaction in bank mode";
                case 115: return "115: Illegal administration code";
                case 116: return "116: Cancel called before for this transaction";
                case 117: return "117: No response received on previous request";
                case 118: return "118: Illegal com port";
                case 119: return "119: Protocol is not running";
                case 120: return "120: Error during sending of data";
                case 121: return "121: Error during receiving of data";
                case 122: return "122: Error during reading of data";
                case 123: return "123: Communication with payment terminal is lost";
                case 124: return "124: Timeout waiting for ACK from payment terminal";
                case 125: return "125: NACK received from terminal, maximum number of retries reached";
                case 126: return "126: General error";
                case 127: return "127: Communication error (f.ex. parity error, framing error etc.)";
                case 128: return "128: Cancel called when not in bank mode";
                case 129: return "129: Error starting Ethernet protocol thread";
                case 130: return "130: Ethernet protocol not running";
                case 144: return "144: For communication via ECR: an IP connection is open in the component (i.e. the terminal is communicating with host), so the terminal is not ready for a new transaction.";
                case 147: return "147: Illegal IP address (wrong format) provided";
                case 150: return "150: The characters in the additional transaction data are not in the legal range";
                case 151: return "151: Data for delete authorisation is not set";
                case 152: return "152: Error in manual card data";
                case 153: return "153: Input parameter has illegal format";
                case 155: return "155: Search for USB connected terminal failed";
                case 156: return "156: Function fails because component is open (i.e.  function has been called) open";
                case 157: return "157: Protocol not supported";
                case 158: return "158: No tokens in LocalModeData";
                case 159: return "159: Token not found";
                case 160: return "160: Error setting communication timeouts";

                default: return "Error " + code.ToString() + " occured.";
            }
        }

        private void CheckCulture()
        {
            // Only the stored field is refreshed; Resources.Culture keeps the culture set in the
            // constructor.
            if (_currentUICultureInfo != System.Globalization.CultureInfo.CurrentUICulture)
            {
                _currentUICultureInfo = CultureInfo.CurrentUICulture;
            }
        }
        #endregion

        #region Events
        // This is called from the verifone driver...
        private void PointIntegrationModule_OnStatus(short statusType)
        {
            // Invoke runs TreatOnStatus on the progress window's thread and waits until it
            // finishes before the driver callback returns.
            onStatusDelegate d = new onStatusDelegate(TreatOnStatus);
            _progressWindow.Invoke(d, new object[] { statusType });
        }

        private void PointIntegrationModule_OnReturn()
        {
            onReturnDelegate d = new onReturnDelegate(TreatOnReturn);
            // The completion treatment runs on the window's thread too, so it can close the window
            // or enable its buttons directly.
            _progressWindow.Invoke(d);
        }
        #endregion

        #region OnStatus and OnReturn delegates and treatments
        private delegate void onStatusDelegate(short statusType);
        private delegate void onReturnDelegate();

        private void TreatOnStatus(short statusType)
        {
            // Only status type 1 is handled, by showing the driver's current display text; other
            // status types are ignored.
            if (statusType == 1)
            {
                DisplayText(_terminal.display);
            }
        }


        private void TreatOnReturn()
        {
            // If the transaction is success the result info cannot be 
            // extracted before this function is called

            int resultCode = 0;
            string resultHeader;

            // Approval gives the success header with code 0. Result 33 gives the rejected header
            // with code 1. Anything else gives the error header with code -1.
            if (Approved())
            {
                resultHeader = Resources.frmWrapperVerifone_PaymentSuccess;
            }
            else if (_terminal.result == 33)
            {
                resultHeader = Resources.frmWrapperVerifone_TransactionRejected;
                resultCode = 1;
            }
            else
            {
                resultHeader = Resources.frmWrapperVerifone_ErrorCallingTransaction;
                resultCode = -1;
            }

            string customerReceipt = _terminal.printNormal;

            // After an accepted cancel, an empty receipt means there is nothing to show: the
            // window is closed here and nothing is saved, so Result keeps the values
            // ClearPropertyValues set.
            if (customerReceipt == "" && !_canCloseForm)
            {
                _canCloseForm = true;
                _progressWindow.Close();
                return;
            }

            // The signature print text becomes the shop receipt. SavePropertyValues marks
            // signature verification whenever that text is not empty.
            SavePropertyValues(resultHeader, customerReceipt, _terminal.printSignature, resultCode);

            DisplayResult(resultHeader, customerReceipt, resultCode);

            // The user closes the window, which ends ShowDialog in Purchase and ReturnOfGoods so
            // they can read approval.
            EnableClose();

            _canCloseForm = true;
        }

        #endregion

        #region Error handling
        // Some dialogs should use this in order to get the same looking dialog every time
        private void ResultText(string text)
        {
            // Shows an error icon with an empty caption, so every error dialog looks the same.
            System.Windows.Forms.MessageBox.Show(text, "", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        // Resets to BaxNo from EFT if this has been chanced by BaxOwner
        private void SetTerminalMode()
        {
            // Applies only in multi mode; in single mode the driver's merchant setting is left as
            // it is.
            if (Mode == TIDMode.Multi)
            {
                _terminal.setMultiBaxNumber(MerchantNo);
            }
        }
        #endregion

        /// <summary>
        /// Explicit IPayTerminal properties forward to PayTerminalBase, so interface callers and
        /// this class read and write the same stored values.
        /// </summary>
        string IPayTerminal.AssemblyFile { get => base.AssemblyFile; set => base.AssemblyFile = value; }
        string IPayTerminal.AssemblyTypeName { get => base.AssemblyTypeName; set => base.AssemblyTypeName = value; }
        string IPayTerminal.TerminalName { get => base.TerminalName; set => base.TerminalName = value; }
        PayTerminalTypes IPayTerminal.TerminalType { get => base.TerminalType; set => base.TerminalType = value; }
        string IPayTerminal.MerchantNo { get => base.MerchantNo; set => base.MerchantNo = value; }
        string IPayTerminal.TerminalIP { get => base.TerminalIP; set => base.TerminalIP = value; }
        string IPayTerminal.ExtraID { get => base.ExtraID; set => base.ExtraID = value; }
        string IPayTerminal.Brand { get => base.Brand; set => base.Brand = value; }
        string IPayTerminal.Model { get => base.Model; set => base.Model = value; }
        int IPayTerminal.ComputerID { get => base.ComputerID; set => base.ComputerID = value; }
        bool IPayTerminal.ManualPayment { get => base.ManualPayment; set => base.ManualPayment = value; }
        opusPayTerminalResult IPayTerminal.Status { get => base.Status; set => base.Status = value; }
        PayTerminalState IPayTerminal.State { get => base.State; set => base.State = value; }
        TIDMode IPayTerminal.Mode { get => base.Mode; set => base.Mode = value; }
        int IPayTerminal.LastErrorCode { get => base.LastErrorCode; set => base.LastErrorCode = value; }
        string IPayTerminal.LastErrorText { get => base.LastErrorText; set => base.LastErrorText = value; }
        string IPayTerminal.LastErrorDescription { get => base.LastErrorDescription; set => base.LastErrorDescription = value; }
        int IPayTerminal.TransactionResultCode { get => base.TransactionResultCode; set => base.TransactionResultCode = value; }
        string IPayTerminal.TransactionResultText { get => base.TransactionResultText; set => base.TransactionResultText = value; }
        string IPayTerminal.LastPrinterLines { get => base.LastPrinterLines; set => base.LastPrinterLines = value; }
        string IPayTerminal.LastDisplayLines { get => base.LastDisplayLines; set => base.LastDisplayLines = value; }

        int IPayTerminal.LogicalID { get => base.LogicalID; set => base.LogicalID = value; }
        Result IPayTerminal.Result { get => base.Result; set => base.Result = value; }
        LatestTransaction IPayTerminal.LatestTransaction { get => base.LatestTransaction; set => base.LatestTransaction = value; }
    }
}
