/*
 * Drives a card-payment terminal for purchases and refunds through a modal progress window.
 * Purchase and ReturnOfGoods build the terminal settings and the window, hook a Shown handler and
 * then block in ShowDialog. The handler logs in to the terminal at most once per calendar day; for
 * a purchase it then asks the terminal for its last transaction and either reports a recovered
 * earlier payment or starts a new one. Terminal replies reach HandlePaymentResult, which fills the
 * inherited Result fields, writes messages to the window through Invoke and enables its close
 * button. Closing the window hands _terminalResult back to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq.Expressions;
using System.Threading.Tasks;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using QuaroLin;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.PayTerminals;
using OpusPayTerminalBridge.Properties;
using WrapperSwedbankPay.Properties;
using Application = System.Windows.Forms.Application;
using MessageBox = System.Windows.Forms.MessageBox;
using MethodInvoker = System.Windows.Forms.MethodInvoker;

namespace WrapperSwedbankPay
{
    /// <summary>
    /// Passes itself as the callback object when the terminal object is created, so the terminal
    /// library calls ConfirmationHandler and the other callback members on this instance.
    /// </summary>
    public class WrapperSwedbankPay : PayTerminalBase, IPayTerminal, ILorbevelTrmCallbackInterface
    {
        /// <summary>
        /// Used both as the terminal library's log path and as the folder the constructor creates
        /// if it is missing.
        /// </summary>
        private readonly string _logFolder = @"C:\OpusLogFiles\Payterminal";
        private ILorbeVelTrmIf_1 Pax;
        /// <summary>
        /// Static, so it is shared by every instance; InitializeTerminal compares it with today's
        /// date to decide whether to log in again.
        /// </summary>
        public static DateTime? InitializationDate;
        private int _actorId;
        /// <summary>
        /// Holds the amount sent to the terminal: the negated request amount for a purchase and the
        /// request amount as given for a refund.
        /// </summary>
        private decimal _amount;
        private int _journalId;
        private string _cardNumber;
        private string _expirationDate;
        private TerminalConfig _config;
        private frmPayTerminal _progressWindow;
        /// <summary>
        /// Set to true only when the user answers Yes in ConfirmationHandler; SavePropertyValues
        /// then records a signature verification method.
        /// </summary>
        private bool _signature;
        /// <summary>
        /// Starts as Failure in Initialize and becomes Success only on an approved reply or a
        /// recovered transaction; Purchase and ReturnOfGoods return it after the window closes.
        /// </summary>
        private opusPayTerminalResult _terminalResult;
        /// <summary>
        /// Reported by TransactionApproved; the only assignment sets it to true, in
        /// HandlePaymentResult.
        /// </summary>
        private bool _transactionApproved;
        private const string Delimiter = "-------------------------";

        public WrapperSwedbankPay()
        {
            Resources.Culture = CultureInfo.CurrentUICulture;
            // Clearing the shared date means each new instance logs in to the terminal again on
            // its first transaction.
            InitializationDate = null;
            CheckLogFolder();
        }

        private void CheckLogFolder()
        {
            if (!System.IO.Directory.Exists(_logFolder))
            {
                System.IO.Directory.CreateDirectory(_logFolder);
            }
        }

        private void Initialize()
        {
            // A new window is made for each transaction, because the one from an earlier call was
            // shown modally and closed.
            _progressWindow = new frmPayTerminal(true);
            _progressWindow.Width += 30;

            _progressWindow.EnableCancel(true);
            // Resets the per-transaction flags before each call, so one transaction's signature or
            // success does not carry into the next.
            _signature = false;
            _terminalResult = opusPayTerminalResult.Failure;
            ClearPropertyValues();
        }

        /// <summary>
        /// Needs _config to be set first, because it reads POIID from it; OpenTerminal does that
        /// before Initialize runs.
        /// </summary>
        private void LoginToPaxTerminal()
        {
            DisplayText(Resources.WrapperSwedbankPay_TerminalLogin); 
            var config = new LorbevelIfConfig()
                         {
                             LogPath = _logFolder,
                             TerminalRxPort = 11000,
                             UICulture = GetOpusCulture()
                         };

            // Passing this as the second argument registers the callback interface implemented
            // further down.
            Pax = PAXTrmImp.Create(config, this);

            Pax.Start(new SaleApplInfo()
                      {
                          ProviderIdentification = "Opus Dental",
                          SoftwareVersion = Application.ProductVersion,
                          ApplicationName = "Opus Dental",
                          POIID = _config.POIID,
                          SaleCapabilities = (SaleCapabilitiesEnum.SE_Retur | SaleCapabilitiesEnum.SE).ToString(),
                          SaleTerminalEnvironment = SaleTerminalEnvironment.Attended
                      });
        }

        /// <summary>
        /// Builds the terminal settings from the inherited TerminalIP and ExtraID and then the
        /// progress window. Any exception turns into Failure, so callers stop before showing a
        /// dialog.
        /// </summary>
        private opusPayTerminalResult OpenTerminal()
        {
            try
            {
                _config = new TerminalConfig
                          {
                              TerminalIp = TerminalIP,
                              POIID = ExtraID
                          };

                Initialize();
            }
            catch (Exception)
            {
                return opusPayTerminalResult.Failure;
            }

            return opusPayTerminalResult.Success;
        }

        /// <summary>
        /// Only delegates to Open, so it reports Success without contacting the terminal.
        /// </summary>
        public opusPayTerminalResult CheckPayTerminal()
        {
            return Open();
        }

        /// <summary>
        /// Only marks the state as opened; the terminal itself is reached later, inside the Shown
        /// handlers.
        /// </summary>
        public opusPayTerminalResult Open()
        {
            State = PayTerminalState.Opened;
            return opusPayTerminalResult.Success;
        }

        /// <summary>
        /// Sets up the terminal, stores the request values and runs the payment from the window's
        /// Shown event, so the terminal work starts once the dialog is visible. ShowDialog blocks
        /// until the user closes the window. Unhooking afterwards keeps a later call on the same
        /// window from running the payment twice.
        /// </summary>
        public opusPayTerminalResult Purchase(PayTerminalPurchaseRequest request)
        {

            if (OpenTerminal() == opusPayTerminalResult.Failure)
            {
                return opusPayTerminalResult.Failure;
            }

            _actorId = request.ActorId;
            // The sign is flipped, so a request amount of -300 is sent to the terminal as 300.
            _amount = (decimal)(-request.Amount);
            _journalId = request.JournalId;
            _cardNumber = request.CardNumber;
            _expirationDate = request.ExpirationDate;

            _progressWindow.Shown += ProgressWindow_Payment;
            _progressWindow.Information(GetPaymentResourceText(TransactionType.Purchase));
            _progressWindow.HideControls(true);
            _progressWindow.ShowDialog();
            _progressWindow.Shown -= ProgressWindow_Payment;

            return _terminalResult;
        }

        /// <summary>
        /// Runs when the dialog appears. If the terminal's last approved payment has no matching
        /// completed payment journal row and belongs to the same actor, that payment is shown as
        /// recovered and counted as Success instead of charging the card again. Exceptions are
        /// swallowed, so the window stays open for the user to close.
        /// </summary>
        private async void ProgressWindow_Payment(object sender, EventArgs e)
        {
            try
            {
                InitializeTerminal();

                if (await HasLastPaymentTransaction() && _actorId == LatestTransaction.PaymentActorId)
                {
                    DisplayText(Environment.NewLine + Resource.frmPayterminal_WarningRecoveredTransaction);
                    ShowWarning(Resource.frmPayterminal_WarningRecoveredTransaction);
                    ShowCloseButton();

                    _terminalResult = opusPayTerminalResult.Success;
                    return;
                }

                // Not awaited: PaymentTransaction returns at its first incomplete await, and its
                // reply is handled later in HandlePaymentResult.
                PaymentTransaction();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Refund counterpart of ProgressWindow_Payment; it does not check the terminal's last
        /// transaction.
        /// </summary>
        private void ProgressWindow_Refund(object sender, EventArgs e)
        {
            try
            {
                InitializeTerminal();
                RefundTransaction();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Marshals text onto the window's UI thread with Invoke, because terminal replies can
        /// arrive off that thread. Returns without writing only when the handle does not exist yet
        /// and the window is not disposed.
        /// </summary>
        private void DisplayText(string text)
        {
            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker)delegate
            {
                _progressWindow.DisplayText(text + "\n");
            });
        }

        /// <summary>
        /// Same guard and Invoke pattern as DisplayText, used to repaint the window after the login
        /// messages.
        /// </summary>
        private void RefreshWindow()
        {
            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker)delegate
            {
                _progressWindow.Refresh();
            });
        }

        private void ShowWarning(string text)
        {
            if (!_progressWindow.IsHandleCreated && !_progressWindow.IsDisposed)
            {
                return;
            }

            _progressWindow.Invoke((MethodInvoker)delegate
            {
                _progressWindow.ShowWarning(text);
            });
        }

        /// <summary>
        /// Prints the error inside the localized error text, then a delimiter line and the
        /// try-again hint.
        /// </summary>
        private void DisplayErrorMessage(string text)
        {
            DisplayText(string.Format(Resources.WrapperSwedbankPay_Error, text));
            DisplayText(Delimiter);
            DisplayText(Resources.WrapperSwedbankPay_TryAgain);
        }

        /// <summary>
        /// Enabling close is what lets the user end ShowDialog, so every path that finishes a
        /// transaction calls this.
        /// </summary>
        private void ShowCloseButton()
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
        /// Reports Failure without contacting the terminal; the amount is not used.
        /// </summary>
        public opusPayTerminalResult Reversal(double dAmount)
        {
            return opusPayTerminalResult.Failure;
        }

        /// <summary>
        /// Same flow as Purchase but with the refund handler. It keeps the request amount's sign
        /// and does not set the actor, journal or card fields.
        /// </summary>
        public opusPayTerminalResult ReturnOfGoods(PayTerminalRefundRequest request)
        {
            if (OpenTerminal() == opusPayTerminalResult.Failure)
            {
                return opusPayTerminalResult.Failure;
            }

            _amount = (decimal)request.Amount;

            _progressWindow.Shown += ProgressWindow_Refund;
            _progressWindow.Information(GetPaymentResourceText(TransactionType.ReturnOfGoods));
            _progressWindow.HideControls(true);
            _progressWindow.ShowDialog();
            _progressWindow.Shown -= ProgressWindow_Refund;

            return _terminalResult;
        }

        /// <summary>
        /// Reports Success without any terminal call.
        /// </summary>
        public opusPayTerminalResult Close()
        {
            return opusPayTerminalResult.Success;
        }

        public bool TransactionApproved()
        {
            return _transactionApproved;
        }

        /// <summary>
        /// Reports Failure without any terminal call.
        /// </summary>
        public opusPayTerminalResult ResetState()
        {
            return opusPayTerminalResult.Failure;
        }

        /// <summary>
        /// Logs in and opens the terminal only if no login is recorded or the recorded one was on
        /// an earlier calendar day. Example: a login at 23:50 is repeated by a transaction at
        /// 00:05. The date is stored before the login runs, so a failed login still counts for
        /// today until HandlePaymentResult clears it on notallowed or busy.
        /// </summary>
        private void InitializeTerminal()
        {
            if (!InitializationDate.HasValue || InitializationDate.Value.Date != DateTime.Now.Date)
            {
                // The terminal has never been initalized today and the we must initialize it today.
                InitializationDate = System.DateTime.Now;

                LoginToPaxTerminal();
                // OpenPaxTerminal is async void, so this returns at its first incomplete await;
                // the three-second pause that follows does not wait for the open result.
                OpenPaxTerminal();
                RefreshWindow();
                System.Threading.Thread.Sleep(3000);
            }
        }

        /// <summary>
        /// Gives NOK for Norway, SEK for Sweden and an empty string for any other country;
        /// TerminalConfig reads it once per config.
        /// </summary>
        private static string GetCurrencySymbol()
        {
            switch (OpusGlobal.Instance().App.Country)
            {
                case OpusCountry.Norway:
                    return "NOK";

                case OpusCountry.Sweden:
                    return "SEK";
            }

            return "";
        }

        /// <summary>
        /// Culture name handed to the terminal library: nb-NO for Norway, sv-SE for Sweden,
        /// otherwise empty.
        /// </summary>
        private string GetOpusCulture()
        {
            switch (OpusGlobal.Instance().App.Country)
            {
                case OpusCountry.Norway:
                    return "nb-NO";

                case OpusCountry.Sweden:
                    return "sv-SE";
            }

            return "";
        }

        /// <summary>
        /// Resets every inherited result field and LatestTransaction before each transaction, so
        /// values from an earlier call cannot be read as this call's outcome.
        /// </summary>
        private void ClearPropertyValues()
        {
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
        /// Copies the reply into the inherited fields: result code 0 on success and 1 otherwise,
        /// the receipt number, and the customer and shop receipts. The customer receipt also
        /// becomes the last display message.
        /// </summary>
        private void SavePropertyValues(PaymentRequestResult content)
        {
            var resultCode = 1;

            if (content.ResponseResult == NexoResponseResult.Success)
            {
                resultCode = 0;
            }

            if (_signature)
            {
                Result.VerificationMethod = (int)PayTerminalVerificationMethods.Signature;
            }

            var customerReceipt = content.ReceiptBlob;
            var merchantReceipt = content.MerchantReceiptBlob;

            TransactionResultCode = resultCode;
            Result.TransactionID = GetReceiptNumber(content);
            Result.LastDisplayMessage = customerReceipt;
            Result.CustomerReceipt = customerReceipt;
            Result.ShopReceipt = merchantReceipt;
        }

        /// <summary>
        /// Builds the dialog's heading from the current _amount and currency, so it must run after
        /// _amount is assigned.
        /// </summary>
        private string GetPaymentResourceText(TransactionType transactionType)
        {
            if (transactionType == TransactionType.ReturnOfGoods)
            {
                return string.Format(Resources.WrapperSwedbankPay_Refund, _amount, _config.CurrencySymbol);
            }

            return string.Format(Resources.WrapperSwedbankPay_Payment, _amount, _config.CurrencySymbol);
        }

        /// <summary>
        /// Returns true only for a normal, approved payment with a reference that does not map to a
        /// completed payment journal row; in that case it stores the payment in LatestTransaction.
        /// Any exception, for example from parsing the reference, gives false.
        /// </summary>
        private bool HandleLatestTransaction(TransactionStatusResult content)
        {
            try
            {
                if (content.PaymentType == PaymentRequestResultTypes.Normal && content.TransactionResult == TransactionStatusResult.TransactionResults.PaymentApproved)
                {
                    var paymentActorId = 0;

                    if (content.Reference == null || IsLatestTransactionCompleted(content.Reference, ref paymentActorId))
                    {
                        return false;
                    }

                    SaveLastestTransaction(content, paymentActorId);
                    return true;
                }
            }
            catch
            {
            }

            return false;
        }

        /// <summary>
        /// Reads the journal id from the text after the last comma of the reference. Example:
        /// "25000,42" gives journal 42. Returns true only when exactly one row with that ID exists
        /// and its Kode equals the payment journal code. The row's PID is returned through
        /// paymentActorId whenever one row is found.
        /// </summary>
        private bool IsLatestTransactionCompleted(string reference, ref int paymentActorId)
        {
            // A reference with no comma cannot carry a journal id, so it is reported as not
            // completed.
            if (!reference.Contains(","))
            {
                return false;
            }

            var referenceParts = reference.Split(',');
            var journalId = Convert.ToInt32(referenceParts[referenceParts.Length - 1]);

            var sql = "SELECT PID, Kode FROM Journal WHERE ID = @ID";
            var sqlParameters = new List<SqlParameter>
                                {
                                    new SqlParameter("@ID", journalId)
                                };
            var ds = DatabaseFactory.ExecuteDataSet(sql, null, sqlParameters);

            if (ds.Tables[0].Rows.Count == 1)
            {
                paymentActorId = OpusConvertDBNull.NullToInt(ds.Tables[0].Rows[0]["PID"]);
            }

            return ds.Tables[0].Rows.Count == 1 && OpusConvertDBNull.NullToInt(ds.Tables[0].Rows[0]["Kode"]) == (int)JournalCodes.Payment;
        }

        /// <summary>
        /// Splits the reference built by PaymentTransaction: the first part is the amount in
        /// hundredths and the last is the journal id. Example: "25000,42" gives JournalID 42 and
        /// Amount -(25000 / 100) = -250, negative like the request amounts Purchase receives.
        /// </summary>
        private void SaveLastestTransaction(PaymentRequestResult content, int paymentActorId)
        {
            var referenceParts = content.Reference.Split(',');
            
            LatestTransaction = new LatestTransaction
                                {
                                    TerminalType = (int)PayTerminalTypes.ptSwedbankPay,
                                    JournalID = Convert.ToInt32(referenceParts[referenceParts.Length - 1]),
                                    Amount = -(Convert.ToDouble(referenceParts[0]) / 100),
                                    PaymentActorId = paymentActorId,
                                    Result = new Result
                                            {
                                                CustomerReceipt = content.ReceiptBlob,
                                                ShopReceipt = content.MerchantReceiptBlob,
                                                TransactionID = GetReceiptNumber(content)
                                            }
                                };
        }

        /// <summary>
        /// Handles replies for both payments and refunds. A cancel without a receipt, notallowed
        /// and busy each show a message, enable close and stop. A cancel with a receipt, or any
        /// other error condition, continues to the normal path, which records the reply, shows
        /// error text and the receipt, and enables close.
        /// </summary>
        private void HandlePaymentResult(PaymentRequestResult result)
        {
            if (!string.IsNullOrEmpty(result.ErrorCondition))
            {


                // The conditions are matched in lower case, so the terminal's casing does not
                // matter.
                switch (result.ErrorCondition.ToLower())
                {
                    case "cancel":
                        if (string.IsNullOrEmpty(result.ReceiptBlob))
                        {
                            DisplayText(Resources.WrapperSwedbankPay_Cancel);
                            ShowCloseButton();

                            return;
                        }
                        break;

                    case "notallowed":
                        // Clearing the shared date forces a fresh login on the next transaction.
                        InitializationDate = null;                        
                        DisplayText(Resources.WrapperSwedbankPay_LoginRequired);
                        DisplayText(Resources.WrapperSwedbankPay_TryAgain);
                        ShowCloseButton();

                        return;

                    case "busy":
                        InitializationDate = null;           
                        DisplayText(Resources.WrapperSwedbankPay_TryAgain);
                        ShowCloseButton();

                        return;
                }
            }

            if (result.ResponseResult == NexoResponseResult.Success)
            {
                _terminalResult = opusPayTerminalResult.Success;
                _transactionApproved = true;
            }

            // Runs for approved and failed replies alike, so the result fields always describe the
            // last reply that reached this point.
            SavePropertyValues(result);

            // Any error condition or response text is shown between delimiter lines, followed by
            // the try-again hint.
            if (!string.IsNullOrEmpty(result.ErrorCondition) || !string.IsNullOrEmpty(result.ResponseText))
            {
                DisplayText(Delimiter);
                

                if (!string.IsNullOrEmpty(result.ErrorCondition))
                {
                    DisplayText(result.ErrorCondition);
                }

                if (!string.IsNullOrEmpty(result.ResponseText))
                {
                    DisplayText(result.ResponseText);
                }

                DisplayText(Delimiter);
                DisplayText(Resources.WrapperSwedbankPay_TryAgain);
            }

            if (result.CustomerReceiptData != null)
            {
                DisplayText(result.ReceiptBlob.ToString());
            }

            ShowCloseButton();
        }

        /// <summary>
        /// Reads the TransactionID attribute of the POITransactionID child of the original
        /// transaction, or returns an empty string when there is none.
        /// </summary>
        private string GetReceiptNumber(PaymentRequestResult content)
        {
            if (content.OriginalTransaction == null)
            {
                return "";
            }

            return content.OriginalTransaction.Element("POITransactionID").Attribute("TransactionID").Value;
        }

        /// <summary>
        /// Sets the host and port before opening the terminal with the configured POIID. A failure
        /// is shown as an error message and the close button is enabled.
        /// </summary>
        private async void OpenPaxTerminal()
        {
            DisplayText(Resources.WrapperSwedbankPay_TerminalOpen);
            Pax.TerminalAddress = _config.TerminalAddress;
            var openResult = await Pax.OpenAsync(_config.POIID);

            if (openResult.ResponseResult == NexoResponseResult.Failure)
            {
                DisplayErrorMessage(openResult.ErrorCondition);
                ShowCloseButton(); 
            }
        }

        /// <summary>
        /// Asks the terminal for its last transaction and turns the reply into a yes or no through
        /// HandleLatestTransaction.
        /// </summary>
        private async Task<bool> HasLastPaymentTransaction()
        {
            DisplayText(Resources.WrapperSwedbankPay_WaitingForTerminal);
            var result = await Pax.GetLastTransactionResultAsync();
            return HandleLatestTransaction(result);
        }

        /// <summary>
        /// For manual payments with both card number and expiry date present, passes them to the
        /// terminal joined by an equals sign. The transaction id joins the amount in hundredths and
        /// the journal id with a comma, for example 250 and journal 42 give "25000,42";
        /// IsLatestTransactionCompleted and SaveLastestTransaction later parse this format.
        /// </summary>
        private async void PaymentTransaction()
        {
            try
            {
                DisplayText(Resources.WrapperSwedbankPay_WaitingForTerminal);

                if (ManualPayment && !string.IsNullOrWhiteSpace(_cardNumber) && !string.IsNullOrWhiteSpace(_expirationDate))
                {
                    Pax.SetPaymentInstrument($"{_cardNumber}={_expirationDate}");
                }

                var transactionSetup = new TransactionSetup
                {
                    Amount = _amount,
                    Currency = _config.CurrencySymbol,
                    TransactionID = string.Format("{0},{1}", _amount * 100, _journalId)
                };
                var result = await Pax.PaymentAsync(transactionSetup);
                HandlePaymentResult(result);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Sends the refund with an empty second argument and the configured currency; the reply
        /// goes through the same handler as payments.
        /// </summary>
        private async void RefundTransaction()
        {
            try
            {
                DisplayText(Resources.WrapperSwedbankPay_WaitingForTerminal);

                var result = await Pax.RefundAsync(_amount, "", _config.CurrencySymbol);
                HandlePaymentResult(result);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Shows the terminal's question in a yes or no box and passes the answer back through the
        /// callback. A Yes also marks the transaction as signature verified.
        /// </summary>
        public void ConfirmationHandler(string text, IConfirmationResult callback)
        {
            if (MessageBox.Show(text, "", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                _signature = true;
                callback.Confirmation(true);
            }
            else
            {
                callback.Confirmation(false);
            }    
        }

        /// <summary>
        /// This callback and the two below it are accepted without any action.
        /// </summary>
        public void EventCallback(EventCallbackObject eventObject)
        {
        }

        public void SyncRequestResult(object result)
        {
        }

        public void EventNotificationHandler(QuaroLin.NexoTypes.EventToNotifyEnumeration type, string text)
        {
        }

        /// <summary>
        /// Holds the per-transaction terminal settings; CurrencySymbol is filled from the country
        /// when the object is created.
        /// </summary>
        private class TerminalConfig
        {       
            public string POIID;
            public string TerminalIp;

            public string TerminalAddress
            {
                get
                {
                    if (!TerminalIp.Contains(":"))
                    {
                        return TerminalIp + ":11000";                        
                    }

                    return TerminalIp;
                }
            }
            public string CurrencySymbol = GetCurrencySymbol();
        }

        private enum TransactionType
        {
            Purchase,
            ReturnOfGoods
        }

        /// <summary>
        /// These explicit interface properties pass each IPayTerminal member straight through to
        /// the matching member of the base class.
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
