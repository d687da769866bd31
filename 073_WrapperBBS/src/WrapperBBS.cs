/*
 * Drives a BAXI payment terminal control. Purchase and ReturnOfGoods each create a new BaxiCtrl
 * and a NetsPayTerminalForm, show the form modally and return its PaymentResult, while
 * CheckPayTerminal, Reversal and Close work on the long-lived _terminal control. Terminal event
 * handlers feed state inherited from PayTerminalBase: print and display text builds up in
 * LastPrinterLines and LastDisplayLines, errors set Status to Failure, and the local-mode handler
 * calls SavePropertyValues, which parses that text into Result and refreshes _progressDisplayer.
 * ClearPropertyValues must run before an operation so that old values do not carry over and the
 * parsing steps see non-null strings.
 */
using System;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using BBS.BAXI;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;

namespace WrapperBBS
{
    /// <summary>
    /// Status, State, Result, the Last* text buffers and the error properties all come from
    /// PayTerminalBase, so the handlers, the parsing helpers and the interface region below share
    /// one set of values.
    /// </summary>
    public class WrapperBBS : PayTerminalBase, IPayTerminal
    {
        /// <summary>
        /// Long-lived control used by CheckPayTerminal, Reversal, Close and SavePropertyValues (for
        /// TerminalID); it is separate from the BaxiCtrl that Purchase and ReturnOfGoods create for
        /// each call, and Close treats a null value as already closed.
        /// </summary>
        BaxiCtrl _terminal;
        /// <summary>
        /// Starts true and is only replaced by OpenProgressWindow, after its dialog closes; it
        /// chooses the completion or close buttons in PerformLocalModeGuiUpdate and the payment or
        /// reverse caption in OpenProgressWindow.
        /// </summary>
        private bool _transactionApproved = true;
        /// <summary>
        /// Read by OpenProgressWindow and negated there, so a stored value of -12.5 is shown as
        /// 12.5.
        /// </summary>
        double _reversalAmount;
        /// <summary>
        /// Sent as Type1 in the TransferAmountArgs that Reversal passes to the terminal.
        /// </summary>
        private const int ReversalTypeCode = 50;
        /// <summary>
        /// Written to TransactionResultCode when the reversal transfer is accepted;
        /// SavePropertyValues looks for this value, together with LastErrorCode 0, before it shows
        /// the reversed-transaction text.
        /// </summary>
        private const int ReversalApprovedCode = 3;
        /// <summary>
        /// Progress form shared by Reversal, the display handler, the local-mode GUI update,
        /// SavePropertyValues and MaskCardNumber; each of these dereferences it, so it must be set
        /// before they run.
        /// </summary>
        private NetsPayTerminalForm _progressDisplayer;

        /// <summary>
        /// Calls to this method, together with their argument expressions, are left out of any
        /// build that does not define the DEBUG symbol.
        /// </summary>
        [Conditional("DEBUG")]
        void WriteDebugMessage(String message, String methodName)
        {
        }

        public WrapperBBS(string name) : base(name)
        {
        }
        public WrapperBBS(): base()
        {
        }

        ~WrapperBBS()
        {
        }


/// <summary>
/// Help method for checking terminal connected to port
        /// </summary>
        public opusPayTerminalResult CheckPayTerminal()
        {
            // A COMException is reported as Failure.
            try
            {
                // A return value of 1 from Open means the port opened; it is closed again at once,
                // so the check does not leave the terminal held open.
                if (_terminal.Open() == 1)
                {
                    _terminal.Close();
                    Status = opusPayTerminalResult.Success;
                    return Status;
                }
                else
                {
                    // Any other return value from Open counts as a failed check, and the port is
                    // not closed.
                    Status = opusPayTerminalResult.Failure;
                }
            }
            catch (COMException e)
            {
                int id = e.ErrorCode;
                Status = opusPayTerminalResult.Failure;
            }
            // Both the failure path and the exception path report their outcome through the shared
            // Status property, so callers can read the same value afterwards.
            return Status;
        }

/// <summary>
/// Marks the terminal as opened
        /// </summary>
        public opusPayTerminalResult Open()
        {
            // Only the recorded state changes; the device is not contacted, Status is left as it
            // was, and the result is always Success.
            State = PayTerminalState.Opened;
            return opusPayTerminalResult.Success;
        }

/// <summary>
/// Purchase operation
        /// </summary>
        public opusPayTerminalResult Purchase(PayTerminalPurchaseRequest request)
        {
            // Each purchase gets its own control, disposed at the end of this block, so it shares
            // no connection state with _terminal.
            using (var baxiCtrl = new BaxiCtrl())
            {
                opusPayTerminalResult ret;
                // The form receives the control, the operation kind that selects purchase
                // behaviour, and this wrapper.
                using (var npForm = new NetsPayTerminalForm(baxiCtrl, PayTerminalOperation.Purchase, this))
                {
                    // Resets Result and the text buffers before the form runs, so that values from
                    // the previous transaction cannot show up in this one.
                    ClearPropertyValues();
                    npForm.Amount = request.Amount;
                    // VAT is always sent as 0; only the amount, card number and expiry date come
                    // from the request.
                    npForm.Vat = 0;
                    npForm.CardNumber = request.CardNumber;
                    npForm.ExpirationDate = request.ExpirationDate;

                    // ShowDialog blocks until the form closes, so PaymentResult is read only after
                    // the whole terminal exchange has finished.
                    npForm.ShowDialog();
                    ret = npForm.PaymentResult;
                }
                // The control is closed explicitly before the using block disposes it.
                baxiCtrl.Close();

                return ret;
            }
        }

/// <summary>
/// Timeout sending message to newApp
        /// </summary>
        public opusPayTerminalResult Reversal(double dAmount)
        {
            try
            {
                ClearPropertyValues();
                // Pumps pending window messages before the blocking COM call, so the UI catches up
                // with any queued work first.
                Application.DoEvents();
                // Converts to minor units and inverts the sign, for example 12.50 becomes -1250.0
                // and then -1250; Convert.ToInt32 rounds to the nearest integer and throws
                // OverflowException for values outside the int range, which the COMException
                // handler does not catch.
                dAmount = dAmount * 100 * -1;
                var reversalAmount = Convert.ToInt32(dAmount);
                var args = new TransferAmountArgs { Type1 = ReversalTypeCode, Amount1 = reversalAmount };
                // A return value of 1 from TransferAmount means the terminal accepted the
                // transfer; any other value leaves TransactionResultCode and ReversedTransaction
                // at their cleared values.
                if (_terminal.TransferAmount(args) == 1)
                {
                    Status = opusPayTerminalResult.Success;
                    //The BBS reversal is always approved if it is reached to the terminal.
                    TransactionResultCode = ReversalApprovedCode;
                    Result.ReversedTransaction = 1;
                }
                else
                {
                    Status = opusPayTerminalResult.Failure;
                }

                // The progress dialog is opened whether the transfer was accepted or not, and it
                // blocks until the user closes it; afterwards _transactionApproved holds the
                // dialog's verdict.
                OpenProgressWindow(true);
            }
            catch (COMException e)
            {
                int id = e.ErrorCode;
                Status = opusPayTerminalResult.Failure;
            }
            // Returns Status as set by the transfer result above, or as later changed by the error
            // handler while the dialog was open.
            return Status;

        }

/// <summary>
/// Return of goods operation
        /// </summary>
        public opusPayTerminalResult ReturnOfGoods(PayTerminalRefundRequest request)
        {
            // Uses the same per-call control and modal form as Purchase, but the form is told the
            // operation is a return, and only the amount is passed on from the request.
            using (var baxiCtrl = new BaxiCtrl())
            {
                opusPayTerminalResult ret;
                using (var npForm = new NetsPayTerminalForm(baxiCtrl, PayTerminalOperation.ReturnOfGoods, this))
                {
                    ClearPropertyValues();
                    npForm.Amount = request.Amount;
                    npForm.Vat = 0;

                    npForm.ShowDialog();
                    ret = npForm.PaymentResult;
                }
                baxiCtrl.Close();

                return ret;
            }

        }

/// <summary>
///  Restarts terminal
        /// </summary>
        public opusPayTerminalResult ResetState()
        {
            // Open only sets State, so the Status returned here is the one left by Close.
            Close();
            Open();

            return Status;
        }

/// <summary>
/// Close communication port
        /// </summary>
        public opusPayTerminalResult Close()
        {
            try
            {
                // With no control there is nothing to shut down, so this counts as a successful
                // close.
                if (_terminal == null)
                {
                    Status = opusPayTerminalResult.Success;
                    State = PayTerminalState.Closed;
                    return opusPayTerminalResult.Success;
                }
                else if (_terminal.Close() == 1)
                {
                    Status = opusPayTerminalResult.Success;
                    State = PayTerminalState.Closed;
                }
                else
                {
                    Status = opusPayTerminalResult.Failure;
                }
            }
            catch (COMException e)
            {
                int id = e.ErrorCode;
                Status = opusPayTerminalResult.Failure;
            }
            return Status;
        }

/// <summary>
/// Returns the approval status of the last transaction
        /// </summary>
        public bool TransactionApproved()
        {
            // Reflects the most recent reversal dialog, or true if no dialog has been shown yet.
            return _transactionApproved;
        }


/// <summary>
/// Handle the PrintText event.
///  TerminalOnPrintText concatenates the printed text from the baxiCtrl.
        /// </summary>
        private void TerminalOnPrintText(object sender, PrintTextEventArgs args)
        {

            // Only the first chunk, written while the buffer is null or empty, gets a leading
            // newline; later chunks are appended with no separator. For example, "A" then "B"
            // gives "\nAB", so any line breaks inside a receipt must come from the printed text
            // itself. SavePropertyValues later trims the leading newline.
            if (!string.IsNullOrEmpty(LastPrinterLines))
            {
                LastPrinterLines = LastPrinterLines + args.PrintText;
            }
            else
            {
                LastPrinterLines = LastPrinterLines + "\n" + args.PrintText;
            }

        }

/// <summary>
/// Handle the Error event.
///  TerminalOnError stores error code and text and marks the status as failed
        /// </summary>
        private void TerminalOnError(object sender, BaxiErrorEventArgs args)
        {

            // ErrorString is stored as both the text and the description, and setting Status to
            // Failure overrides any success recorded earlier in the same operation.
            LastErrorCode = args.ErrorCode;
            LastErrorText = args.ErrorString;
            LastErrorDescription = args.ErrorString;
            Status = opusPayTerminalResult.Failure;

        }

/// <summary>
/// Handle the DisplayText event.
///  Concatenates the displayed text from the baxiCtrl.
        /// </summary>
        private void TerminalOnDisplayText(object sender, DisplayTextEventArgs displayTextEventArgs)
        {
            // Builds up text in the same way as the print handler: a leading newline only on the
            // first chunk.
            if (!string.IsNullOrEmpty(LastDisplayLines))
            {
                LastDisplayLines = LastDisplayLines + displayTextEventArgs.DisplayText;
                
            }
            else
            {
                LastDisplayLines = LastDisplayLines + "\n" + displayTextEventArgs.DisplayText;
            }
            // Each chunk is also shown live on the progress form, while the text that has built up
            // is used later for result detection.
            _progressDisplayer.DisplayText(displayTextEventArgs.DisplayText);
        }

/// <summary>
/// Handle the LocalMode event. Local events like transaction completed
        /// </summary>
        private void TerminalOnLocalMode(object sender, LocalModeEventArgs args)
        {
            // Masking is done before the result switch, so Result carries the masked number even
            // for rejected transactions.
            Result.MaskedCardNumber = MaskCardNumber(args.TruncatedPan);
            // The completion button is enabled by default; only a rejected result turns it off.
            var cButton = true; 
            // Only the OK and rejected codes are handled; admin, loyalty and unknown results leave
            // RejectedTransaction at the value set by ClearPropertyValues.
            switch (args.Result)
            {
                case LocalModeResult.TransactionOk:
                    Result.RejectedTransaction = 0;
                    break;
                case LocalModeResult.TransactionRejected:
                    cButton = false;
                    Result.RejectedTransaction = 1;
                    break;
                default:
                    break;
            }
            var cControlNo = false; // the most common situation; so do it first so that other cases can override
			
            // Sets AuthorizationNeeded from the printer text that has built up so far, which the
            // check below then reads to decide whether the control-number entry is enabled.
            ControlNumberRequired();
            if (Result.AuthorizationNeeded == 1)
            {
                cControlNo = true;
            }
            // Parses the buffered text into Result and refreshes the form; this must happen before
            // the GUI update so the form already shows the receipt when the buttons change.
            SavePropertyValues();
            PerformLocalModeGuiUpdate(cButton, cControlNo);
        }
        internal void PerformLocalModeGuiUpdate(bool cButton, bool cControlNo)
        {
            // An approved state enables the completion controls with the chosen button flags;
            // otherwise only closing the window is offered.
            if (_transactionApproved)
            {
                _progressDisplayer.EnableCompletion(cButton, cControlNo);
            }
            else
            {
                _progressDisplayer.EnableClose();
            }
        }

/// <summary>
/// Handle the SendDataReceived event (not used!).
        /// </summary>
        private void Baxi_OnSendDataReceived()
        {
        }


/// <summary>
/// Update the global properties after a payment. (Store the values received from the event handlers)
        /// </summary>
        internal void SavePropertyValues()
        {
            // Keeps the result code that was in place when parsing started, for the reversal check
            // below.
            int ret = TransactionResultCode;

            // Trimming removes the leading newline added by the print handler, so text at the very
            // start of the receipt then sits at index 0; a null buffer would throw here, which is
            // why ClearPropertyValues sets it to an empty string.
            LastPrinterLines = LastPrinterLines.Trim();

            Result.ControlNo = _progressDisplayer.ControlNumber();
            Result.TerminalID = _terminal.TerminalID;
            // No expiry date is taken from the terminal, so a fixed placeholder is stored.
            Result.CardExpiryDate = "N/A";
            // Display text is parsed first into LastDisplayMessage, then printer text into
            // LastPrintedMessage.
            ResultDetection(true);
            ResultDetection(false);

            // Both receipts are cut from the trimmed printer text, each at its own resource
            // delimiter.
            FormatShopReceipt();
            FormatCustomerReceipt();
            ControlNumberRequired();

            // The reversal text replaces the message from display-text detection only when the
            // stored code is the approved-reversal code and no error was recorded.
            if (ret == ReversalApprovedCode && LastErrorCode == 0)
            {
                Result.LastDisplayMessage = Properties.Resources.ResText_TransactionReversed;
                TransactionResultCode = ret;
            }

            // Reads the control number again after ControlNumberRequired has refreshed the
            // authorization flag from the trimmed text.
            if (Result.AuthorizationNeeded == 1)
            {
                Result.ControlNo = _progressDisplayer.ControlNumber();
            }
            // The form is cleared, then shows the customer receipt and the final display message.
            _progressDisplayer.ClearText();
            DisplayText(Result.CustomerReceipt);
            _progressDisplayer.Information(Result.LastDisplayMessage);
        }

/// <summary>
/// Clear properties
        /// </summary>
        private void ClearPropertyValues()
        {
            // Resets every Result field and buffer to empty or zero defaults (TransactionID to the
            // string "0"); the text buffers must stay non-null for the Trim and IndexOf calls
            // during parsing.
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
            // The latest transaction is cleared to null as well, so it is reset along with the
            // other per-operation values.
            LatestTransaction = null;
        }		

/// <summary>
/// Mask card number obtained from the baxiCtrl.
        /// </summary>
        private string MaskCardNumber(string cardNumber)
        {
            string maskedCardNumber = "";
            try
            {
                // Inputs shorter than 11 characters give an empty string, and a null input throws
                // NullReferenceException, which the COMException handler does not catch.
                if (cardNumber.Length < 11)
                {
                    maskedCardNumber = "";
                }
                else
                {
                    char[] castedCardNumber = cardNumber.ToCharArray();

                    // The first 11 characters become '*' and the rest are kept, for example
                    // "1234567890123456" becomes "***********23456".
                    for (int i = 0; i < 11; i++) castedCardNumber[i] = '*';
                    maskedCardNumber = new string(castedCardNumber);
                }
            }
            catch (COMException e)
            {
                _progressDisplayer.EnableCompletion(false, false);
                maskedCardNumber = "";
            }
            return maskedCardNumber;
        }

/// <summary>
/// Opens pay terminal window
        /// </summary>
        private void OpenProgressWindow(bool open)
        {
            if (open)
            {
                // The window is set up and shown only when it is not already visible; otherwise
                // this call does nothing.
                if (!_progressDisplayer.Visible)

                {
                    _progressDisplayer.InitiateControls(Properties.Resources.ResText_BBS_Terminal);
                    // The stored amount is negated for display, as described for _reversalAmount.
                    double amount = _reversalAmount * -1;
                    // When the current state is approved the caption reads as a payment; otherwise
                    // it reads as a reversal and only closing is offered.
                    if (_transactionApproved)
                    {
                        _progressDisplayer.Information(Properties.Resources.ResText_Payment + " " + amount);
                    }
                    else
                    {
                        _progressDisplayer.Information(Properties.Resources.ResText_Reverse + " " + amount);
                        _progressDisplayer.EnableClose();
                    }

                    // Blocks until the dialog closes, and only then reads the approval verdict the
                    // user left on it.
                    _progressDisplayer.ShowDialog();
                    _transactionApproved = _progressDisplayer.TransactionApproved();
                }
            }
            else
            {
                // Passing false just hides the window, without touching the approval state.
                _progressDisplayer.Hide();
            }
        }

/// <summary>
/// Display text in the terminal display
        /// </summary>
        private void DisplayText(string message)
        {
            _progressDisplayer.DisplayText(message);
        }

/// <summary>
/// Transaction result detection. 
        /// This function decides what type of transaction was done. And then it broadcasts the corresponding message. 
        /// There are 2 parameters passed to the function to decide if the transaction result is for the display or for the receipt. 
        /// </summary>
        private void ResultDetection(bool Display)
        {
            // Chooses the display or printer buffer, searches it for fixed phrase sets in order,
            // and stores the first match in the field that belongs to that source; if nothing
            // matches, an empty message is stored.
            string original = "";
            string ThisMessage = "";
            if (Display)
            {
                original = LastDisplayLines;
            }
            else   //Printed 
            {
                original = LastPrinterLines;
            }
            //Report if the transaction was Duplicate and Rejected or not 
            string toBeFound = "DUPLIKAT";
            // Each IndexOf is ordinal-free and case-sensitive, and every check below tests
            // position > 0, so a word found at index 0 counts as missing. Printer text is trimmed
            // first, so a word at its very start is ignored, while display text keeps its leading
            // newline and puts such a word at index 1.
            int position1 = original.IndexOf(toBeFound);
            toBeFound = "AVVIST";
            int position2 = original.IndexOf(toBeFound);
            toBeFound = "TRANSAKSJON";
            int position3 = original.IndexOf(toBeFound);

            // The words only need to appear somewhere in the text, in any order and not next to
            // each other.
            if (position1 > 0 && position2 > 0 && position3 > 0)
            {
                ThisMessage = "DUPLIKAT, AVVIST TRANSAKSJON";
            }
            else
            {
                //Report if the Sale was Approved and needs a Signature 
                toBeFound = "GODKJENT";
                position1 = original.IndexOf(toBeFound);
                toBeFound = "MED";
                position2 = original.IndexOf(toBeFound);
                toBeFound = "SIGNATUR";
                position3 = original.IndexOf(toBeFound);

                // This is checked before the plain approval case further down, so a text
                // containing all three words is reported with the signature message.
                if (position1 > 0 && position2 > 0 && position3 > 0)
                {
                    ThisMessage = "GODKJENT MED SIGNATUR"; ;
                }
                else
                {
                    //Report if the Reversal was Approved and will be automatic complete 
                    toBeFound = "Godkjent,";
                    position1 = original.IndexOf(toBeFound);
                    toBeFound = "utføres";
                    position2 = original.IndexOf(toBeFound);
                    toBeFound = "automatisk senere";
                    position3 = original.IndexOf(toBeFound);

                    // These phrases are matched with their exact mixed case and punctuation,
                    // unlike the upper-case checks above.
                    if (position1 > 0 && position2 > 0 && position3 > 0)
                    {
                        ThisMessage = "REVERSERING GODKJENT";
                    }
                    else
                    {
                        //Report if the Transaction Voided by the user
                        toBeFound = "Annullering";
                        position1 = original.IndexOf(toBeFound);
                        toBeFound = "Annullert=";
                        position2 = original.IndexOf(toBeFound);
                        if (position1 > 0 && position2 > 0)
                        {
                            ThisMessage = "ANNULERING GODKJENT";
                        }
                        else
                        {
                            //Report if the Transaction wad Rejected 
                            toBeFound = "IKKE GODKJENT";
                            position1 = original.IndexOf(toBeFound);
                            // Checked before the plain approval case because this phrase contains
                            // that word; in the other order every rejection would be reported as
                            // approved.
                            if (position1 > 0)
                            {
                                ThisMessage = "IKKE GODKJENT";
                            }
                            else
                            {
                                //Report if the Transaction wad Approved 
                                toBeFound = "GODKJENT";
                                position1 = original.IndexOf(toBeFound);
                                if (position1 > 0)
                                {
                                    ThisMessage = "GODKJENT";
                                }
                            }
                        }
                    }
                }
            }

            // The same detection runs for both sources; the flag only decides which Result field
            // receives the message.
            if (Display)
            {
                Result.LastDisplayMessage = ThisMessage;
            }
            else //printed 
            {
                Result.LastPrintedMessage = ThisMessage;
            }
        }

/// <summary>
/// Extracts and formats the shop receipt
        /// </summary>
        internal void FormatShopReceipt()
        {
            string original = LastPrinterLines;
            //Find the break between the 2 receipts 
            string toBeFound = Properties.Resources.ShopReceipt_delimiter;
            // The delimiter comes from resources; a match at index 0, or no match at all, falls
            // through to using the whole text.
            int position1 = original.IndexOf(toBeFound);
            if (position1 > 0)
            {
                // Skips a fixed 21 characters counted from the start of the delimiter, then keeps
                // the text from the first start marker found in what remains.
                original = original.Substring(position1 + 21);
                toBeFound = Properties.Resources.ShopReceipt_StartChar;  //" "
                // If the start marker is not found, IndexOf returns -1, and the Substring call
                // that follows throws ArgumentOutOfRangeException.
                position1 = original.IndexOf(toBeFound);
                //Remove the first lines of the receipt including the blanks 
                Result.ShopReceipt = original.Substring(position1);
            }
            else
            {
                Result.ShopReceipt = original;
            }
        }

/// <summary>
///   Extracts and formats the customer receipt.
///   Remove the blanks and unwanted part from the printer string 
        /// </summary>
        internal void FormatCustomerReceipt()
        {
            string original = LastPrinterLines;
            //Find the break between the 2 receipts
            string toBeFound = Properties.Resources.CustomerReceipt_delimiter;
            // With no delimiter, or one at index 0, the whole printer text becomes the customer
            // receipt.
            int position1 = original.IndexOf(toBeFound);
            if (position1 > 0)
            {
                // The cut point is moved back 4 characters, so a delimiter at index 120 keeps the
                // first 116 characters; a delimiter at index 1 to 3 gives a negative length, which
                // Substring rejects with an exception.
                position1 -= 4; //remove the last blanks
                Result.CustomerReceipt = original.Substring(0, position1);
            }
            else
            {
                Result.CustomerReceipt = original;
            }
        }

/// <summary>
/// To determine if an authorization code is needed
        /// </summary>
        public void ControlNumberRequired()
        {
            string original = LastPrinterLines;
            string toBeFound = "Autorisasjonskode:";

            // The flag is set to 1 or 0 on every call; as with the other checks, a match at index
            // 0 is not counted.
            if (original.IndexOf(toBeFound) > 0)  //PIN needed 
            {
                Result.AuthorizationNeeded = 1;
            }
            else
            {
                Result.AuthorizationNeeded = 0;
            }
        }

/// <summary>
///   BBS error code and error description
        /// </summary>
        private string GetErrorText(int eCode)
        {
            // Maps a numeric terminal error code to English or terminal-supplied text, grouped by
            // thousands (internal, serial, inter-app, user, COM, common); codes not listed return
            // "Unknown error code".
            switch (eCode)
            {
                // Internal errors
                case 1000: return "Internal errors";
                case 1001: return "invalid comm. handle";
                case 1002: return "getcommask failed";
                case 1003: return "setcommstate failed";
                case 1004: return "getcommdcb failed";
                case 1005: return "getcommstate failed";
                case 1006: return "getcommtimeout failed";
                case 1007: return "setcommtimeout failed";
                case 1008: return "thread creation failed";
                case 1009: return "setevvent failed";
                case 1010: return "seteventmask failed";
                case 1011: return "settimeout failed";
                case 1012: return "comm. handle not valid";
                case 1013: return "parity error";
                case 1014: return "rx overrun";
                case 1015: return "waitobject in comm. handler failed";
                case 1016: return "No STX";
                case 1017: return "No ETX";
                case 1018: return "waitobject() failed";
                case 1019: return "unable to reset timer";
                case 1020: return "case not handled in WaitFor()";
                case 1021: return "case not handled in WaitLRC()";
                case 1022: return "message received is invalid no stx";
                case 1023: return "call to ClearCommError() failed";
                case 1024: return "error in waitcommevent()";
                case 1025: return "getoverlapped() result failed";
                case 1026: return "received data > buffer";
                case 1027: return "wait for single object failed in WaitFor();";
                case 1028: return "wait for single object failed in WaitLRC();";
                case 1029: return "read delayed";
                case 1030: return "data size is bad";
                case 1031: return "No character received in WaitLRC();";
                case 1032: return "case not handled in WaitFor()";
                case 1033: return "wait for single object failed in WaitFor();";

                case 1034: return "comm signal event thread creation failed";
                case 1035: return "no more space for error log text";
                case 1036: return "sock signal event thread creation failed";
                case 1037: return "Out of memory";
                case 1038: return "Creation of an event handle failed";
                case 1039: return "ERR_WAIT_ABANDON";
                case 1040: return "Setting/signalling an event failed";

                // Serial communication error
                case 2000: return "Serial communication error";
                case 2001: return "Port already opened";
                case 2002: return "Can't install timer";
                case 2003: return "invalid COM port";
                case 2004: return "invalid value of protocol type";
                case 2005: return "invalid printer status";
                case 2006: return "invalid administration code";
                case 2007: return "currently in bank mode";
                case 2008: return "application timeout";
                case 2009: return "terminal not responding after exhausted retries.";
                case 2010: return "terminal not connected or not polling";
                case 2011: return "error in sending MSG";
                case 2012: return "wait event error";
                case 2013: return "no EOT after acking msg";
                case 2014: return "received LRC is bad";
                case 2015: return "ACK not received";
                case 2016: return "Control not active (unsuccessful Open())";
                case 2017: return "sending message with retries but the response is NAK";
                case 2018: return "no response from BOPOS server on host message";
                case 2019: return "error connecting to host";
                case 2020: return "du kjører mot SDI";
                case 2021: return "feil i mottatte data, ikke dle+stx ...dle+etx";
                case 2022: return "feil ved sending til HOST";
                case 2023: return "feilmelding fra BOPOS";
                case 2024: return "Invalid ECR message";
                case 2025: return "BAXI is waiting for application ack from terminal";
                case 2026: return "Closing of the communications thread failed";


                //inter-app communication error
                case 2101: return "General msgrouter error ";
                case 2102: return "Msgrouter timeout ";
                case 2103: return "Socket error ";
                case 2104: return "Message length error ";
                case 2105: return "Sending of message failed";
                case 2106: return "Connection error";


                // User errors
                case 3000: return "Syntax error";
                case 3001: return "parameter errors";
                case 3002: return "invalid pointer";

                // COM errors
                case 4001: return "Com marshal/unmarshal error";

                // Internal COM errors
                case 5001: return "method not implemented";

                case 5002: return "internal method not implemented";

                // common errors
                case 6001: return "Baxi allready open";
                case 6003: return "Baxi is busy";
                case 6004: return "Cancel received when not in Bank Mode";

                default: return "Unknown error code";
            }
        }

        #region IPayTerminal

        /// <summary>
        /// The members in this region are explicit interface implementations that read and write
        /// the inherited members directly, so values set through IPayTerminal and those set by the
        /// handlers are the same.
        /// </summary>
        string IPayTerminal.AssemblyFile
        {
            get
            {
                return AssemblyFile;
            }
            set
            {
                AssemblyFile = value;
            }
        }

        string IPayTerminal.AssemblyTypeName
        {
            get
            {
                return AssemblyTypeName;
            }
            set
            {
                AssemblyTypeName = value;
            }
        }

        string IPayTerminal.TerminalName
        {
            get
            {
                return TerminalName;
            }
            set
            {
                TerminalName = value;
            }
        }

        PayTerminalTypes IPayTerminal.TerminalType
        {
            get
            {
                return TerminalType;
            }
            set
            {
                TerminalType = value;
            }
        }

        string IPayTerminal.MerchantNo
        {
            get
            {
                return MerchantNo;
            }
            set
            {
                MerchantNo = value;
            }
        }

        string IPayTerminal.TerminalIP
        {
            get
            {
                return TerminalIP;
            }
            set
            {
                TerminalIP = value;
            }
        }

        string IPayTerminal.ExtraID
        {
            get
            {
                return ExtraID;
            }
            set
            {
                ExtraID = value;
            }
        }

        string IPayTerminal.Brand
        {
            get
            {
                return Brand;
            }
            set
            {
                Brand = value;
            }
        }

        string IPayTerminal.Model
        {
            get
            {
                return Model;
            }
            set
            {
                Model = value;
            }
        }

        int IPayTerminal.ComputerID
        {
            get
            {
                return ComputerID;
            }
            set
            {
                ComputerID = value;
            }
        }

        bool IPayTerminal.ManualPayment
        {
            get
            {
                return ManualPayment;
            }
            set
            {
                ManualPayment = value;
            }
        }

        opusPayTerminalResult IPayTerminal.Status
        {
            get
            {
                return Status;
            }
            set
            {
                Status = value;
            }
        }

        PayTerminalState IPayTerminal.State
        {
            get
            {
                return State;
            }
            set
            {
                State = value;
            }
        }

        TIDMode IPayTerminal.Mode
        {
            get
            {
                return Mode;
            }
            set
            {
                Mode = value;
            }
        }

        int IPayTerminal.LastErrorCode
        {
            get
            {
                return LastErrorCode;
            }
            set
            {
                LastErrorCode = value;
            }
        }

        string IPayTerminal.LastErrorText
        {
            get
            {
                return LastErrorText;
            }
            set
            {
                LastErrorText = value;
            }
        }

        string IPayTerminal.LastErrorDescription
        {
            get
            {
                return LastErrorDescription;
            }
            set
            {
                LastErrorDescription = value;
            }
        }

        int IPayTerminal.TransactionResultCode
        {
            get
            {
                return TransactionResultCode;
            }
            set
            {
                TransactionResultCode = value;
            }
        }

        string IPayTerminal.TransactionResultText
        {
            get
            {
                return TransactionResultText;
            }
            set
            {
                TransactionResultText = value;
            }
        }

        string IPayTerminal.LastPrinterLines
        {
            get
            {
                return LastPrinterLines;
            }
            set
            {
                LastPrinterLines = value;
            }
        }

        string IPayTerminal.LastDisplayLines
        {
            get
            {
                return LastDisplayLines;
            }
            set
            {
                LastDisplayLines = value;
            }
        }

        int IPayTerminal.LogicalID
        {
            get
            {
                return LogicalID;
            }
            set
            {
                LogicalID = value;
            }
        }

        /// <summary>
        /// Replacing Result through the interface changes the object that ClearPropertyValues, the
        /// handlers and the parsing helpers write into.
        /// </summary>
        Result IPayTerminal.Result
        {
            get
            {
                return Result;
            }
            set
            {
                Result = value;
            }
        }

        /// <summary>
        /// ClearPropertyValues resets this value to null before each operation.
        /// </summary>
        LatestTransaction IPayTerminal.LatestTransaction
        {
            get
            {
                return LatestTransaction;
            }
            set
            {
                LatestTransaction = value;
            }
        }
        #endregion
    }
}
