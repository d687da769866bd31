/*
 * Drives one card-terminal transaction in a dialog. When shown, it hooks the terminal's events and
 * opens the terminal, and each later ready event is routed by the last attempted operation. A
 * successful open leads to a purchase or return-of-goods amount transfer. The ready event after
 * the transfer records the approval, receipts and masked card number on the shared wrapper object
 * and switches the buttons to completion or close. Terminal events can arrive off the UI thread,
 * so every control update goes through an InvokeRequired check, and the window refuses to close
 * while a transfer is in progress.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using BBS.BAXI;
using WrapperBBS.Properties;

namespace WrapperBBS
{
    public class NetsPayTerminalForm : Form
    {
        /// <summary>
        /// Read by TransactionApproved(). It is set to true before a transfer is sent, then
        /// overwritten by the transfer response, the OK button or the Cancel button.
        /// </summary>
        private bool _transactionApproved;
        private int _controlNumber;
        private readonly BaxiCtrl _terminal;
        private readonly PayTerminalOperation _operation;
        /// <summary>
        /// Holds the same value passed to the constructor as _operation; HandleOpenResponse
        /// branches on this copy.
        /// </summary>
        private PayTerminalOperation _payTerminalOperation;
        private readonly WrapperBBS _wrapper;
        private int _lastErrorCode;
        private string _lastErrorMessage;
        /// <summary>
        /// True from DisableClose until EnableCompletion or EnableClose runs; while it is true,
        /// OnClosing cancels any attempt to close the form.
        /// </summary>
        private bool _awaitingCompletion;
        private DateTime _openStart;
        private DateTime _transferAmountStart;
        /// <summary>
        /// Last local-mode event from the terminal. TerminalReady reads it, so the local-mode event
        /// must arrive before the ready event of the same operation.
        /// </summary>
        private LocalModeEventArgs _localmodeEvent;
        /// <summary>
        /// Tells TerminalReady which response handler to use. It is set to Open after a successful
        /// Open call and to TransferAmount just before each transfer is sent.
        /// </summary>
        private AttemptedOperation _attemptedOperation;

        private System.ComponentModel.IContainer components;
        private Label lblInfo;
        private GroupBox grpStatus;
        internal OPUS.UI.General.OpusButton cmdOK;
        internal OPUS.UI.General.OpusButton cmdCancel;
        internal OPUS.UI.General.OpusTextBox txtCtrlNo;
        private Label lblContrNo;
        public RichTextBox txtDisplay;
        internal OPUS.UI.General.OpusButton cmdClose;

        /// <summary>
        /// Amount is shown negated in the header, and its magnitude in hundredths is sent to the
        /// terminal, so its sign does not change the transferred value.
        /// </summary>
        public double Amount { get; set; }
        public double Vat { get; set; }
        public string CardNumber { get; set; }
        public string ExpirationDate { get; set; }
        /// <summary>
        /// Starts as Failure in the full constructor and becomes Success only when a transfer
        /// response reports TransactionOk.
        /// </summary>
        public OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult PaymentResult { get; private set; }

        /// <summary>
        /// When false, terminal display events are ignored entirely, including the manual card
        /// trigger.
        /// </summary>
        private bool _printMessages = true;

        /// <summary>
        /// Builds and labels the controls only; terminal, operation and wrapper stay unset, so this
        /// instance cannot run a transaction.
        /// </summary>
        public NetsPayTerminalForm()
        {
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// InitiateControls runs after Translate, so its resource title replaces the fixed window
        /// text and the control-number fields start hidden.
        /// </summary>
        public NetsPayTerminalForm(BaxiCtrl terminal, PayTerminalOperation payTerminalOperation, WrapperBBS wrapper)
        {
            InitializeComponent();
            Translate();
            _terminal = terminal;
            _operation = payTerminalOperation;
            _wrapper = wrapper;
            _payTerminalOperation = payTerminalOperation;
            PaymentResult = OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.Failure;
            InitiateControls(Resources.ResText_BBS_Terminal);
        }

        /// <summary>
        /// Calls to this method are kept only in builds that define the DEBUG symbol.
        /// </summary>
        [Conditional("DEBUG")]
        private void WriteDebugMessage(string message, string methodName)
        {
        }

        /// <summary>
        /// Handlers are registered before Open is called, so display, local-mode and ready events
        /// raised by the open are not missed.
        /// </summary>
        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);

            // Example: Amount -125.5 gives -1.0 * -125.5 = 125.5, shown with two decimals as
            // 125.50 after the payment label.
            Information(Resources.ResText_Payment + " " + (-1.0 * Amount).ToString("F2"));
            RegisterTerminalEventHandlers();
            DisplayText("Initializing terminal");
            EnableCancel(true);
            _openStart = DateTime.Now;



            // A return value of 1 means the terminal accepted the open request; the outcome itself
            // arrives later through the local-mode and ready events.
            if (_terminal.Open() == 1)
            {
                _attemptedOperation = AttemptedOperation.Open;
                //sometimes the constructor exits before all diplay methods are triggered
                Refresh();
                // Refresh repaints the form first, then the UI thread is blocked for three
                // seconds.
                System.Threading.Thread.Sleep(3000);
            }
            else
            {
                //in some cases opening the terminal will fail.
                int terminalReason = _terminal.MethodRejectCode;
                // On rejection the terminal's reject code and info are shown, only Close is
                // offered, and no transfer is started.
                string reasonInfo = _terminal.MethodRejectInfo;
                string message =
                    string.Format("The pay terminal rejected the attempt to open the terminal (rejection code {0}.).\r\n\r\nThis means: {1}",
                                  terminalReason, reasonInfo);
                DisplayText(message);
                EnableClose();
                _transactionApproved = false;
            }
        }

        #region(translate)

        /// <summary>
        /// Sets fixed window and label texts; only the cancel caption comes from shared resources.
        /// </summary>
        private void Translate()
        {
            this.Text = "Betalingsterminal";
            lblInfo.Text = "";

            grpStatus.Text = "Status";
            txtDisplay.Text = "";

            lblContrNo.Text = "Kontrol nummer:";
            txtCtrlNo.Text = "";

            cmdOK.Text = "OK";
            cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;

        }

        #endregion(translate)

        /// <summary>
        /// Cancelling here keeps the dialog open; the flag is cleared only when a terminal response
        /// enables completion or close.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            if (_awaitingCompletion)
            {
                MessageBox.Show(this, "The terminal has not finished yet. You may close first when the customer has removed its card.", "Be patient", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1);
                e.Cancel = true;
            }
            base.OnClosing(e);
        }

        /// <summary>
        /// Each handler added here is removed in UnregisterTerminalEventHandlers when the form is
        /// closing.
        /// </summary>
        void RegisterTerminalEventHandlers()
        {
            _terminal.OnLocalMode += TerminalOnLocalMode;
            _terminal.OnDisplayText += TerminalOnDisplayText;
            _terminal.OnError += TerminalOnError;

            _terminal.OnPrintText += TerminalOnPrintText; 
            _terminal.OnTerminalReady += TerminalReady;
        }

        /// <summary>
        /// Runs after each terminal operation finishes. It records the masked card number and
        /// approval state on the wrapper result and formats the receipts. It then continues the
        /// flow by dispatching on _attemptedOperation, so an open response leads straight into the
        /// transfer.
        /// </summary>
        void TerminalReady(object sender, TerminalReadyEventArgs args)
        {
            _wrapper.Result.MaskedCardNumber = MaskCardNumber(_localmodeEvent.TruncatedPan);
            // Result values other than these two leave RejectedTransaction as it was.
            switch (_localmodeEvent.Result)
            {
                case LocalModeResult.TransactionOk:
                    _wrapper.Result.RejectedTransaction = (int)OPUS.BusinessLogic.Entities.PayTerminalBase.RejectedTransactionEnum.Godkjent;
                    break;
                case LocalModeResult.TransactionRejected:
                    _wrapper.Result.RejectedTransaction = (int)OPUS.BusinessLogic.Entities.PayTerminalBase.RejectedTransactionEnum.PaymentFailed;
                    break;
            }

            _wrapper.ControlNumberRequired();

            // SavePropertyValues reads Result.AuthorizationNeeded, so it is called after the
            // wrapper's ControlNumberRequired call.
            SavePropertyValues();

            switch (_attemptedOperation)
            {
                case AttemptedOperation.Open:
                    HandleOpenResponse(_localmodeEvent);
                    break;

                case AttemptedOperation.TransferAmount:
                    HandleTransferAmountResponse(_localmodeEvent);
                    break;
            }

        }

        void UnregisterTerminalEventHandlers()
        {
            _terminal.OnLocalMode -= TerminalOnLocalMode;
            _terminal.OnDisplayText -= TerminalOnDisplayText;
            _terminal.OnError -= TerminalOnError;
            _terminal.OnPrintText -= TerminalOnPrintText;
            _terminal.OnTerminalReady -= TerminalReady;
        }

        /// <summary>
        /// Each print line is appended to the wrapper with a trailing newline;
        /// ControlNumberRequired later searches this accumulated text.
        /// </summary>
        void TerminalOnPrintText(object sender, PrintTextEventArgs args)
        {
            _wrapper.LastPrinterLines += args.PrintText;
            _wrapper.LastPrinterLines += "\n";
        }

        /// <summary>
        /// Only stores the latest error code and text; nothing here changes the flow on error.
        /// </summary>
        void TerminalOnError(object sender, BaxiErrorEventArgs args)
        {
            _lastErrorCode = args.ErrorCode;
            _lastErrorMessage = args.ErrorString;
        }

        /// <summary>
        /// Each display line goes both to the wrapper's accumulated display text and to the
        /// on-screen log.
        /// </summary>
        void TerminalOnDisplayText(object sender, DisplayTextEventArgs e)
        {
            if (_printMessages == false) { return; }

            _wrapper.LastDisplayLines += e.DisplayText;
            _wrapper.LastDisplayLines += "\n";
            DisplayText(e.DisplayText);

            // When the terminal sends this display ID and the caller supplied a card number, the
            // card data is sent manually instead of waiting for a physical card.
            if (e.DisplaytextID == 1011 && !string.IsNullOrEmpty(CardNumber))
            {
                SetManualCard();
            }
        }

        /// <summary>
        /// Only stores the event; handling happens in TerminalReady. During a transfer it also
        /// locks the dialog so it cannot be closed before the ready event.
        /// </summary>
        void TerminalOnLocalMode(object sender, LocalModeEventArgs args)
        {
            _localmodeEvent = args;
            if (_attemptedOperation == AttemptedOperation.TransferAmount)
            {
                DisableClose();
                
            }
        }

        /// <summary>
        /// Shows OK disabled and hides Cancel. Together with _awaitingCompletion, this leaves no
        /// way to close the form until a response handler re-enables the buttons.
        /// </summary>
        private void DisableClose()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(DisableClose));
                return;
            }
            _awaitingCompletion = true;
            cmdOK.Visible = true;
            cmdOK.Enabled = false;
            cmdCancel.Visible = false;
            cmdCancel.Enabled = false;
        }

        /// <summary>
        /// Decides from the printed receipt text. If the accumulated printer lines contain the
        /// authorization-code marker, the result is flagged as needing a code, otherwise as needing
        /// none. Returns whether a code is needed.
        /// </summary>
        private bool ControlNumberRequired()
        {
            if (_wrapper.LastPrinterLines.IndexOf("Autorisasjonskode:") > 0)
            {
                _wrapper.Result.AuthorizationNeeded = (int)OPUS.BusinessLogic.Entities.PayTerminalBase.AuthNeedEnum.AuthCodeNeeded;
            }
            else
            {
                _wrapper.Result.AuthorizationNeeded = (int)OPUS.BusinessLogic.Entities.PayTerminalBase.AuthNeedEnum.NoCodeNeeded;
            }

            return _wrapper.Result.AuthorizationNeeded == (int)OPUS.BusinessLogic.Entities.PayTerminalBase.AuthNeedEnum.AuthCodeNeeded;
        }

        /// <summary>
        /// Maps the transfer result onto _transactionApproved, PaymentResult and
        /// RejectedTransaction, then chooses the final set of buttons. Results other than the two
        /// cases leave the earlier values untouched.
        /// </summary>
        private void HandleTransferAmountResponse(LocalModeEventArgs args)
        {
            switch (args.Result)
            {
                case LocalModeResult.TransactionOk:
                    _transactionApproved = true;
                    _wrapper.Result.RejectedTransaction = (int)OPUS.BusinessLogic.Entities.PayTerminalBase.RejectedTransactionEnum.Godkjent;
                    PaymentResult = OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.Success;
                    break;
                case LocalModeResult.TransactionRejected:
                    _transactionApproved = false;
                    PaymentResult = OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.Failure;
                    _wrapper.Result.RejectedTransaction = (int)OPUS.BusinessLogic.Entities.PayTerminalBase.RejectedTransactionEnum.PaymentFailed;
                    break;
            }

            // ctrFields ends up true exactly when the result is flagged AuthCodeNeeded.
            var ctrFields = ControlNumberRequired();
            if (_wrapper.Result.AuthorizationNeeded == (int)OPUS.BusinessLogic.Entities.PayTerminalBase.AuthNeedEnum.AuthCodeNeeded)
            {
                ctrFields = true;
            }

            // When approved, OK is enabled, and Cancel plus the control-number fields appear only
            // when an authorization code is needed. Otherwise only Close is offered.
            if (_transactionApproved)
            {
                EnableCompletion(ctrFields, ctrFields);
            }
            else
            {
                EnableClose();
            }
        }

        /// <summary>
        /// After a successful open, locks the dialog and starts the transfer chosen by the
        /// operation; other operation values start nothing.
        /// </summary>
        private void HandleOpenResponse(LocalModeEventArgs args)
        {
            if (args.Result != 1)
            {
                DisplayText("Open terminal failed");
                DisplayText("Rejection reason: " + args.RejectionReason);
            }
            else
            {
                DisableClose();
                switch (_payTerminalOperation)
                {
                    case PayTerminalOperation.Purchase:
                        PerformPurchase();
                        break;

                    case PayTerminalOperation.ReturnOfGoods:
                        PerformReturnOfGoods();
                        break;
                }
            }
        }

        /// <summary>
        /// Same transfer as PerformPurchase except for Type1; the amount and VAT are converted to
        /// cents the same way.
        /// </summary>
        private void PerformReturnOfGoods()
        {
            _transactionApproved = true;
            var amountCents = Math.Abs(System.Convert.ToInt32(Math.Round(Amount * -100)));
            var vatCents = Math.Abs(System.Convert.ToInt32(Math.Round(Vat * -100)));

            var operId = GetOperatorId();

            var args = new TransferAmountArgs()
            {
                OperID = operId,
                Type1 = '1',
                Type2 = '0',
                Type3 = '2',
                Amount1 = amountCents, // 100 ths of currency unit
                Amount2 = 0,
                Amount3 = vatCents
            };

            _attemptedOperation = AttemptedOperation.TransferAmount;
            // _attemptedOperation is set just before this call so the ready event for this
            // transfer is routed to HandleTransferAmountResponse. A return other than 1 means the
            // terminal refused the request, and its reject code and info are written to the log.
            if (_terminal.TransferAmount(args) != 1)
            {
                DisplayText("TransferAmount was rejected.");
                DisplayText("Rejection code was " + _terminal.MethodRejectCode);
                DisplayText("Rejection reason was " + _terminal.MethodRejectInfo);
            }
        }

        /// <summary>
        /// Starts a purchase transfer; _transactionApproved is set here and later overwritten by
        /// the transfer response.
        /// </summary>
        private void PerformPurchase()
        {
            _transactionApproved = true;

            // Converts to hundredths and drops the sign: Amount -125.5 gives 12550, and Amount
            // 125.5 gives -12550, which Math.Abs turns into 12550. Vat is converted the same way
            // into Amount3.
            var amountCents = Math.Abs(System.Convert.ToInt32(Math.Round(Amount * -100)));
            var vatCents = Math.Abs(System.Convert.ToInt32(Math.Round(Vat * -100)));

            var operId = GetOperatorId();

            var args = new TransferAmountArgs()
            {
                OperID = operId,
                Type1 = '0',
                Type2 = '0',
                Type3 = '2',
                Amount1 = amountCents, // 100 ths of currency unit
                Amount2 = 0,
                Amount3 = vatCents
            };

            _attemptedOperation = AttemptedOperation.TransferAmount;
            
            if (_terminal.TransferAmount(args) != 1)
            {
                DisplayText("TransferAmount was rejected.");
                DisplayText("Rejection code was " + _terminal.MethodRejectCode);
                DisplayText("Rejection reason was " + _terminal.MethodRejectInfo);
            }
        }

        /// <summary>
        /// Builds track data from the caller's card number and expiry. ExpirationDate must have at
        /// least four characters, and its two pairs are swapped, so "0726" with card number N gives
        /// "N=2607".
        /// </summary>
        private void SetManualCard()
        {
                TransferCardDataArgs args = new TransferCardDataArgs()
                {
                    TrackData = CardNumber + "=" + ExpirationDate.Substring(2, 2) + ExpirationDate.Substring(0, 2),
                    TrackType   = 50
                };

                if (_terminal.TransferCardData(args) != 1)
                {
                    DisplayText("Manual bank card rejected.");
                    DisplayText("Rejection code was " + _terminal.MethodRejectCode);
                    DisplayText("Rejection reason was " + _terminal.MethodRejectInfo);
                }

        }

        /// <summary>
        /// Returns "0000" unless the wrapper runs in Multi mode. In that mode the merchant number
        /// is left-padded with zeros to four characters, so "7" becomes "0007", and longer numbers
        /// are kept whole.
        /// </summary>
        private string GetOperatorId()
        {
            var rval = "0000";
            if (_wrapper.Mode == OPUS.BusinessLogic.Entities.PayTerminalBase.TIDMode.Multi)
            {
                rval = _wrapper.MerchantNo.PadLeft(4, '0');
            }

            return rval;
        }

        /// <summary>
        /// Asks the wrapper to format both receipts, copies ControlNumber() into the result when a
        /// code is needed, and shows the customer receipt in the log.
        /// </summary>
        private void SavePropertyValues()
        {
            _wrapper.FormatShopReceipt();
            _wrapper.FormatCustomerReceipt();

            if (_wrapper.Result.AuthorizationNeeded == (int)OPUS.BusinessLogic.Entities.PayTerminalBase.AuthNeedEnum.AuthCodeNeeded) 
            {
                _wrapper.Result.ControlNo = ControlNumber();
            }

            DisplayText(_wrapper.Result.CustomerReceipt);
      
        }

        /// <summary>
        /// Typed delegates for Invoke, so the public UI methods can re-enter themselves on the UI
        /// thread with their arguments.
        /// </summary>
        private delegate void StringValueDelegate(string value);
        private delegate void DoubleBoolDelegate(bool value1, bool value2);
        private delegate void SetBoolValueDelegate(bool value);

        /// <summary>
        /// Like the other UI methods below, it calls itself through Invoke when used from a non-UI
        /// thread, so controls are only touched on the UI thread.
        /// </summary>
        public void Information(string info)
        {
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(Information), info);
                return;
            }
            lblInfo.Text = info;
        }

        /// <summary>
        /// Appends the text plus a line break, so each call becomes its own line in the log.
        /// </summary>
        public void DisplayText(string text)
        {
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(DisplayText), text);
                return;
            }
            txtDisplay.AppendText(text);
            txtDisplay.AppendText(Environment.NewLine);
        }

        public bool TransactionApproved()
        {
            return _transactionApproved;
        }


        public int ControlNumber()
        {
            return _controlNumber;
        }

        public void ClearText()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(ClearText));
                return;
            }
            txtDisplay.Text = "";
        }


        /// <summary>
        /// Resets the dialog to its starting state: empty texts, control-number fields and Close
        /// hidden, and Cancel and OK visible but disabled.
        /// </summary>
        public void InitiateControls(string title)
        {
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(InitiateControls), title);
                return;
            }
            Text = title;
            lblInfo.Text = "";
            txtDisplay.Text = "";
            txtCtrlNo.Text = "";

            txtCtrlNo.Visible = false;
            lblContrNo.Visible = false;

            cmdCancel.Visible = true;
            cmdCancel.Enabled = false;

            cmdOK.Visible = true;
            cmdOK.Enabled = false;

            cmdClose.Visible = false;
        }


        /// <summary>
        /// Clears _awaitingCompletion so the form may close. The two flags decide separately
        /// whether Cancel and the control-number fields are shown, and OK is always enabled.
        /// </summary>
        public void EnableCompletion(bool cancelButton, bool ctrFields)
        {
            if (InvokeRequired)
            {
                Invoke(new DoubleBoolDelegate(EnableCompletion), cancelButton, ctrFields);
                return;
            }
            _awaitingCompletion = false;
            cmdClose.Visible = false;

            cmdCancel.Visible = cancelButton;
            cmdCancel.Enabled = cancelButton;

            if (ctrFields)
            {
                lblContrNo.Visible = true;
                txtCtrlNo.Visible = true;
            }
            else
            {
                lblContrNo.Visible = false;
                txtCtrlNo.Visible = false;
            }

            cmdOK.Visible = true;
            cmdOK.Enabled = true;
        }

        /// <summary>
        /// Final state after a failure: clears _awaitingCompletion and leaves Close as the only
        /// button.
        /// </summary>
        public void EnableClose()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(EnableClose));
                return;
            }
            _awaitingCompletion = false;
            txtCtrlNo.Visible = false;
            lblContrNo.Visible = false;

            cmdCancel.Visible = false;

            cmdOK.Visible = false;

            cmdClose.Visible = true;
            cmdClose.Enabled = true;
        }

        /// <summary>
        /// Used while the terminal is opening: OK and Close are hidden, and Cancel follows the
        /// given value.
        /// </summary>
        private void EnableCancel(bool value)
        {
            if (InvokeRequired)
            {
                Invoke(new SetBoolValueDelegate(EnableCancel), value);
                return;
            }
            cmdOK.Visible = false;
            cmdClose.Visible = false;

            cmdCancel.Visible = value;
            cmdCancel.Enabled = value;
        }

        /// <summary>
        /// Marks the transaction approved and closes; closing is still refused while
        /// _awaitingCompletion is true.
        /// </summary>
        private void cmdOK_Click(object sender, EventArgs e)
        {
            _transactionApproved = true;
            Close();
        }

        /// <summary>
        /// Marks the transaction not approved. Once a transfer has been attempted, it also sends a
        /// cancel administration request to the terminal with the same operator ID. Because the
        /// button has the Cancel dialog result, a modally shown form then closes after this handler
        /// unless OnClosing refuses.
        /// </summary>
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            _transactionApproved = false;
            if (_attemptedOperation == AttemptedOperation.TransferAmount)
            {
                // A result other than 1 means the terminal refused the cancel, which is reported
                // in the log.
                var result = _terminal.Administration(new AdministrationArgs(12603, GetOperatorId()));
                if (result != 1)
                {
                    DisplayText("Cancel transaction was rejected by the terminal. This can cause trouble the next time the terminal is opened.");
                    DisplayText("If any trouble occurs, try to invoice the patient again.");
                }
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Removes the terminal handlers added in OnShown.
        /// </summary>
        private void BBSPayTerminalForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            UnregisterTerminalEventHandlers();
        }

        /// <summary>
        /// Replaces the first 11 characters with '*', so "1234567890123456" becomes
        /// "***********3456". Inputs shorter than 11 characters give an empty string, as does a
        /// COMException.
        /// </summary>
        private string MaskCardNumber(string cardNumber)
        {
            try
            {
                if (cardNumber.Length >= 11)
                {
                    char[] maskedStringArray = cardNumber.ToCharArray();
                    for (int i = 0; i < 11; i++)
                    {
                        maskedStringArray[i] = '*';
                    }

                    return new string(maskedStringArray);
                }

                return "";
            }
            catch (COMException)
            {
                return "";
            }
        }

        /// <summary>
        /// Disposes designer-held components only when called from Dispose(), not from a finalizer.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates and lays out the controls; texts set here are replaced by Translate and
        /// InitiateControls. The log box is disabled so it cannot be edited, Enter triggers OK,
        /// Escape triggers Cancel, and the title bar shows no close button.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblInfo = new Label();
            this.grpStatus = new GroupBox();
            this.txtDisplay = new RichTextBox();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.txtCtrlNo = new OPUS.UI.General.OpusTextBox();
            this.lblContrNo = new Label();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.grpStatus.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblInfo
            // 
            this.lblInfo.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            this.lblInfo.BackColor = Color.Navy;
            this.lblInfo.Font = new Font("Verdana", 14.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.lblInfo.ForeColor = Color.White;
            this.lblInfo.Location = new Point(7, 10);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new Size(283, 30);
            this.lblInfo.TabIndex = 0;
            this.lblInfo.Text = "Information";
            this.lblInfo.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // grpStatus
            // 
            this.grpStatus.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.grpStatus.BackColor = Color.Transparent;
            this.grpStatus.Controls.Add(this.txtDisplay);
            this.grpStatus.Location = new Point(7, 48);
            this.grpStatus.Name = "grpStatus";
            this.grpStatus.Size = new Size(282, 371);
            this.grpStatus.TabIndex = 1;
            this.grpStatus.TabStop = false;
            this.grpStatus.Text = "Status";
            // 
            // txtDisplay
            // 
            this.txtDisplay.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.txtDisplay.BackColor = Color.AliceBlue;
            this.txtDisplay.Enabled = false;
            this.txtDisplay.Font = new Font("Courier New", 8.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.txtDisplay.ForeColor = Color.Black;
            this.txtDisplay.Location = new Point(5, 17);
            this.txtDisplay.Name = "txtDisplay";
            this.txtDisplay.Size = new Size(272, 348);
            this.txtDisplay.TabIndex = 0;
            this.txtDisplay.Text = "Test tekst for å se fargen på teksten mot bakgrunnen";
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdOK.BackColor = Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = ImeMode.NoControl;
            this.cmdOK.Location = new Point(207, 431);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new Size(76, 24);
            this.cmdOK.TabIndex = 156;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdCancel.BackColor = Color.Transparent;
            this.cmdCancel.DialogResult = DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = ImeMode.NoControl;
            this.cmdCancel.Location = new Point(206, 462);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new Size(76, 24);
            this.cmdCancel.TabIndex = 157;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new EventHandler(this.cmdCancel_Click);
            // 
            // txtCtrlNo
            // 
            this.txtCtrlNo.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            this.txtCtrlNo.Font = new Font("Courier New", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.txtCtrlNo.Location = new Point(129, 431);
            this.txtCtrlNo.Name = "txtCtrlNo";
            this.txtCtrlNo.Size = new Size(75, 26);
            this.txtCtrlNo.TabIndex = 158;
            this.txtCtrlNo.Text = "12345";
            // 
            // lblContrNo
            // 
            this.lblContrNo.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            this.lblContrNo.BackColor = Color.Transparent;
            this.lblContrNo.Font = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.lblContrNo.Location = new Point(7, 434);
            this.lblContrNo.Name = "lblContrNo";
            this.lblContrNo.Size = new Size(116, 18);
            this.lblContrNo.TabIndex = 159;
            this.lblContrNo.Text = "Control number:";
            this.lblContrNo.TextAlign = ContentAlignment.MiddleRight;
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.cmdClose.Location = new Point(207, 463);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new Size(75, 22);
            this.cmdClose.TabIndex = 160;
            this.cmdClose.Text = "Close";
            this.cmdClose.Click += new EventHandler(this.cmdClose_Click);
            // 
            // NetsPayTerminalForm
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new Size(297, 495);
            this.ControlBox = false;
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.lblContrNo);
            this.Controls.Add(this.txtCtrlNo);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.grpStatus);
            this.Controls.Add(this.lblInfo);
            this.Controls.Add(this.cmdOK);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "NetsPayTerminalForm";
            this.Text = "Pay Terminal";
            this.FormClosing += new FormClosingEventHandler(this.BBSPayTerminalForm_FormClosing);
            this.grpStatus.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
