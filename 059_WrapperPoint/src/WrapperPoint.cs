/*
 * Drives a serial-port card payment terminal and exposes it through the IPayTerminal interface,
 * storing results in the PayTerminalBase state. The constructor finds the port settings in the
 * pay-terminal list from the web service and creates the progress window; Open then opens the
 * port, starts a background read loop and sends ENQ. Purchase, Reversal and ReturnOfGoods build a
 * TransactionRequestExMessage and write it as bytes. The read loop frames STX…ETX packets into
 * PointResponse objects in a shared static list, and its change handler answers the terminal (ACK,
 * resend, abort), updates the window and fills the Result fields.
 */
using System;
using System.IO.Ports;
using System.Runtime.InteropServices;
using System.Data;
using System.Text;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

using OPUS.Global;
using OPUS.PayTerminals;
using System.Globalization;
using OPUS.BusinessLogic.Entities;
using OPUS.Main;
using WrapperPoint.Entities;

namespace WrapperPoint
{
    public class WrapperPoint : PayTerminalBase, OPUS.BusinessLogic.Interfaces.IPayTerminal
    {
        #region OpusPayTerminal Members

        /// <summary>
        /// Each explicit interface member reads and writes the matching PayTerminalBase property,
        /// so code using the interface and code using the base class see the same values.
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

        PayTerminalBase.PayTerminalTypes OPUS.BusinessLogic.Interfaces.IPayTerminal.TerminalType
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

        PayTerminalBase.opusPayTerminalResult OPUS.BusinessLogic.Interfaces.IPayTerminal.Status
        {
            get { return base.Status; }
            set { base.Status = value; }
        }

        PayTerminalBase.PayTerminalState OPUS.BusinessLogic.Interfaces.IPayTerminal.State
        {
            get { return base.State; }
            set { base.State = value; }
        }

        PayTerminalBase.TIDMode OPUS.BusinessLogic.Interfaces.IPayTerminal.Mode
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

        Result OPUS.BusinessLogic.Interfaces.IPayTerminal.Result
        {
            get { return base.Result; }
            set { base.Result = value; }
        }

        LatestTransaction OPUS.BusinessLogic.Interfaces.IPayTerminal.LatestTransaction
        {
            get { return base.LatestTransaction; }
            set { base.LatestTransaction = value; }
        }

        #endregion

        public WrapperPoint()
        {
            // Initialize must run before anything touches progressWindow, because it creates the
            // window that the FormClosing subscription below attaches to.
            Initialize();
            InitializeSerialPort();
            // The UI culture captured here is copied to the read thread when it starts, and
            // CheckCulture updates it if the culture changes later.
            currentUICultureInfo = CultureInfo.CurrentUICulture;
            progressWindow.FormClosing += new FormClosingEventHandler(progressWindow_FormClosing);
        }

        void progressWindow_FormClosing(object sender, FormClosingEventArgs e)
        {
            // transMessage is set only once the terminal has sent a status message, and
            // ClearPropertyValues does not reset it, so after the first status message every
            // closing of the window sends an abort.
            if (transMessage != null)
            {
                SendData(Helpers.Converters.ConvertHexStringToByteArray(new TransactionAbortMessage().ToString()));
            }
        }

        private void InitializeSerialPort()
        {
            
            // The port settings come from the first pay-terminal row whose SupportedTermType is 5;
            // column 3 holds the COM port number and column 4 the baud rate, e.g. 3 and "9600"
            // give COM3 at 9600 baud.
            DataSet terminals = OpusGlobal.Instance().MainWebService.GetPayTerminals();

            List<int> rowIds = new List<int> {5};
            DataRow row =  terminals.Tables[0].Rows.Cast<DataRow>().Where(r => rowIds.Contains((int) r["SupportedTermType"])).FirstOrDefault();

            string portName = "COM" + row[3];
            int baudRate = int.Parse(row[4].ToString());

            // 8 data bits, no parity, one stop bit, RTS/CTS handshake; the 500 ms read timeout is
            // what ReadData uses to find the gap that ends a partial message.
            serialPort = new SerialPort(portName, baudRate, Parity.None, 8, StopBits.One);
            serialPort.Handshake = Handshake.RequestToSend;
            serialPort.ReadTimeout = 500;
            serialPort.WriteTimeout = 500;
        }

        private void Initialize()
        {
            progressWindow = new frmPayTerminal(false);
            responeMessages.PropertyChanged += responeMessages_PropertyChanged;
            EnableCompletion(true, false);
        }

        /// <summary>
        /// Checking the terminal just reopens the port, so the result is the same as calling Open.
        /// </summary>
        public opusPayTerminalResult CheckPayTerminal()
        {
            return Open();
        }

        public opusPayTerminalResult Open()
        {
            try
            {
                // On success the state becomes Opened. On failure only Status changes, and State
                // keeps its old value.
                if (OpenSerialPort() == 1)
                {
                    base.Status = opusPayTerminalResult.Success;
                    base.State = PayTerminalState.Opened;
                }
                else
                {
                    base.Status = opusPayTerminalResult.Failure;
                }
            }
            catch (COMException ex)
            {
                // A COMException leaves Status as it was before the call, so the caller gets the
                // previous status back.
                int errCode = ex.ErrorCode;
            }

            return base.Status;
        }

        private int OpenSerialPort()
        {
            int returnvalue = 0;

            try
            {
                // The port is closed first, so that calling this while already open reopens the
                // port instead of throwing.
                if (serialPort.IsOpen) serialPort.Close();
                serialPort.Open();
                
                // The read loop must be running before ENQ goes out so that the terminal's reply
                // is picked up; any exception here, including one from Start, makes the method
                // return 0.
                readThread.Start();
                readThread.CurrentUICulture = currentUICultureInfo;
                
                if (serialPort.IsOpen)
                {

                    // ENQ is the first byte sent after the port opens. Its answer arrives through
                    // ReadData like any other byte.
                    SendData(new byte[] {(byte)ASCIIAbbrDecEnum.ENQ});
                    returnvalue = 1;
                }

            } catch
            {
                returnvalue = 0;
            }

            return returnvalue;
        
        }



        /// <summary>
        /// These fields are static, so every WrapperPoint instance shares one port, one receive
        /// buffer and one message list; ReadData is static and works only through them.
        /// </summary>
        private static PointResponseList responeMessages = new PointResponseList();
        private static bool _continue = true;
        private static bool _inMessage = false;
        private static bool waitingForTerminalResponse = false;
        /// <summary>
        /// Receive buffer for the packet being assembled, grown one byte at a time by ReadData and
        /// replaced by an empty array whenever a packet ends or is dropped.
        /// </summary>
        private static byte[] iBufBytes = new byte[0];
        private static SerialPort serialPort = null;

        /// <summary>
        /// Created once for each instance. The static ReadData loop runs on it, and the thread's UI
        /// culture is kept in step with the caller's by CheckCulture.
        /// </summary>
        readonly Thread readThread = new Thread(ReadData);
        /// <summary>
        /// Holds the amount of the last request. OpenProgressWindow negates it to show the amount
        /// to pay.
        /// </summary>
        private double reversalAmount;

        private frmPayTerminal progressWindow;
        private List<string> receipts = new List<string>();
        /// <summary>
        /// Filled in by the manual-authorization form; the 2003 handler pads it to seven digits and
        /// puts it into the pending purchase request.
        /// </summary>
        private string authorizationCode = "0000000";

        static TransactionStatusMessage transMessage;

        private CultureInfo currentUICultureInfo;
        private static int iByte;
        private static int iLastCtrl;
        private bool transactionApproved = true;
        /// <summary>
        /// Only Purchase stores its request here. Reversal and ReturnOfGoods use local variables of
        /// the same name, so the 2003/2004/2006 handling always resends the most recent purchase.
        /// </summary>
        private static TransactionRequestExMessage transactionRequest;

        public opusPayTerminalResult Purchase(PayTerminalPurchaseRequest request)
        {
            // WrapperPoint uses negative amounts for purchases
            var amountToPay = request.Amount;

            // Keeps the read thread's UI culture the same as the caller's before any terminal text
            // is produced.
            CheckCulture();

            // Clear all previous poperty values
            ClearPropertyValues();
            
            string euroCurrency = "978";
            // Save this transaction amount (to show later on terminal dialog)
            reversalAmount = amountToPay;

            // The amount is turned into negative cents, e.g. 12.50 becomes -1250 and is sent as
            // "-1250".
            amountToPay = amountToPay * (-100);

            transactionRequest = new TransactionRequestExMessage();
            transactionRequest.AmountCashback   = "0";
            transactionRequest.AmountTransaction = amountToPay.ToString();
            // "0000000" also marks that no manual code has been entered yet; the 2003 handler
            // opens the authorization form only while the code still has this value.
            transactionRequest.AuthorizationCode = "0000000";  // must be 7 numbers
            transactionRequest.BonusHandled = "0";
            transactionRequest.CommissionHandled = "0";
            transactionRequest.ECRNumber = "0";
            transactionRequest.ForceAuthorization = "0";
            transactionRequest.LimitedAmount = "0";
            transactionRequest.LookForDOB = "0";   
            transactionRequest.ManualCardnumber = "0";
            transactionRequest.RFU = "0";
            transactionRequest.SerialNo = "0";
            transactionRequest.Timestamp = "0";
            transactionRequest.TransactionID = "0";
            // Type "0" is used for purchases, "2" for reversals and "3" for returns of goods.
            transactionRequest.TransactionType = "0";
            // 978 is the ISO 4217 numeric code for the euro.
            transactionRequest.Currency = euroCurrency;

            try
            {
                // Success is set before sending, so it is returned unless the write or the dialog
                // throws; the terminal's own outcome arrives later through the message handler and
                // TransactionApproved.
                base.Status = opusPayTerminalResult.Success;
                
                // Initiate the purchase
                SendData(Helpers.Converters.ConvertHexStringToByteArray(transactionRequest.ToString()));
                
                // This windows prevents the system exiting before the terminal is ready and thus enabling the user to watch the progress and prevent the system from going into an "unknown" state
                OpenProgressWindow(true);
            }
            catch
            {
                // Failure here means only that the request could not be written or the window
                // could not be shown. The terminal may never have seen the request.
                base.Status = OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.Failure;
            }

            return base.Status;
        }

        public opusPayTerminalResult Reversal(double dAmount)
        {
            CheckCulture();
 
            // Clear all previous poperty values
            ClearPropertyValues();

            string euroCurrency = "978";
            // The amount is negated but not scaled, e.g. 5 becomes -5 and is sent as "-5".
            reversalAmount = dAmount * -1;

            TransactionRequestExMessage transactionRequest = new TransactionRequestExMessage();
            transactionRequest.AmountCashback = "0";
            transactionRequest.AmountTransaction = reversalAmount.ToString();
            transactionRequest.AuthorizationCode = "0";
            transactionRequest.BonusHandled = "0";
            transactionRequest.CommissionHandled = "0";
            transactionRequest.ECRNumber = "0";
            transactionRequest.ForceAuthorization = "0";
            transactionRequest.LimitedAmount = "0";
            transactionRequest.LookForDOB = "0";
            transactionRequest.ManualCardnumber = "0";
            transactionRequest.RFU = "0";
            transactionRequest.SerialNo = "0";
            transactionRequest.Timestamp = "0";
            transactionRequest.TransactionID = "0";
            transactionRequest.TransactionType = "2";
            transactionRequest.Currency = euroCurrency;

            try
            {
                // No progress window is opened here, so the method returns as soon as the bytes
                // are written.
                SendData(Helpers.Converters.ConvertHexStringToByteArray(transactionRequest.ToString()));
                
                base.Status = opusPayTerminalResult.Success;
            }
            catch
            {
                base.Status = OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.Failure;
            }

            return base.Status;
        }

        public opusPayTerminalResult ReturnOfGoods(PayTerminalRefundRequest request)
        {
            CheckCulture();

            ClearPropertyValues();

            string euroCurrency = "978";
            // As in Reversal, the refund amount is only negated, e.g. 20 is sent as "-20".
            reversalAmount = request.Amount * -1;

            TransactionRequestExMessage transactionRequest = new TransactionRequestExMessage();
            transactionRequest.AmountCashback = "0";
            transactionRequest.AmountTransaction = reversalAmount.ToString();
            transactionRequest.AuthorizationCode = "0";
            transactionRequest.BonusHandled = "0";
            transactionRequest.CommissionHandled = "0";
            transactionRequest.ECRNumber = "0";
            transactionRequest.ForceAuthorization = "0";
            transactionRequest.LimitedAmount = "0";
            transactionRequest.LookForDOB = "0";
            transactionRequest.ManualCardnumber = "0";
            transactionRequest.RFU = "0";
            transactionRequest.SerialNo = "0";
            transactionRequest.Timestamp = "0";
            transactionRequest.TransactionID = "0";
            transactionRequest.TransactionType = "3";
            transactionRequest.Currency = euroCurrency;

            try
            {
                SendData(Helpers.Converters.ConvertHexStringToByteArray(transactionRequest.ToString()));
                base.Status = opusPayTerminalResult.Success;
            }
            catch
            {
                base.Status = OPUS.BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.Failure;
            }

            return base.Status;
        }

        public opusPayTerminalResult Close()
        {
             // Clearing _continue makes ReadData leave its loop at the next check; closing the
             // port also makes a blocked ReadByte fail.
             _continue = false;
            if (serialPort.IsOpen) serialPort.Close();
            // Abort stops the read thread even if it is blocked in a read or sleeping while the
            // port is closed.
            readThread.Abort();

            base.Status = opusPayTerminalResult.Success;
            base.State = PayTerminalState.Closed;

            return base.Status;
        }

        public opusPayTerminalResult ResetState()
        {
            // Reset is a full close followed by a reopen; the returned status is the one Open set.
            Close();
            Open();
            
            return base.Status;
        }

        public bool TransactionApproved()
        {
            // Holds the value the progress window reported when its dialog last closed, and true
            // if no purchase dialog has closed yet.
            return transactionApproved;
        }

        private static void SendData(byte[] bytes)
        {
            // Static so the static read loop and the UI handlers can both write to the one shared
            // port; the write blocks for at most the 500 ms write timeout.
            serialPort.Write(bytes, 0, bytes.Length);
        }

        private static void ReadData()
        {
            while (_continue)
            {
                // While the port is closed the loop polls once a second rather than spinning.
                if (serialPort.IsOpen)
                {
                    try
                    {
                        iByte = serialPort.ReadByte();
                    }
                    catch (TimeoutException)
                    {
                        // A timeout in the middle of a packet throws away the partial bytes, so
                        // the next STX starts with an empty buffer.
                        if (_inMessage)
                        {
                            _inMessage = false;
                            iBufBytes = new byte[0];
                        }
                        continue;
                    }
                    catch (UnauthorizedAccessException)
                    {
                        // An access error or any other read failure stops the loop and closes the
                        // port; the terminal has to be opened again to resume reading.
                        _continue = false;
                        if (serialPort.IsOpen) serialPort.Close();
                    }
                    catch
                    {
                        _continue = false;
                        if (serialPort.IsOpen) serialPort.Close();
                    }

                    

                    byte[] bytes = new byte[] { (byte)iByte };

                    // Each byte read is appended to the buffer before it is looked at, so the
                    // checks below see the new buffer length.
                    Array.Resize(ref iBufBytes, iBufBytes.Length + 1);
                    Buffer.BlockCopy(bytes, 0, iBufBytes, iBufBytes.Length - 1, bytes.Length);

                    // An ACK counts only when it is the first byte outside a packet. It clears
                    // waitingForTerminalResponse.
                    if (!_inMessage && iBufBytes.Length == 1 && iByte == (int)ASCIIAbbrDecEnum.ACK)
                    {
                        waitingForTerminalResponse = false;
                    }

                    else if (!_inMessage && iBufBytes.Length == 1 && iByte == (int)ASCIIAbbrDecEnum.STX)
                    {
                        _inMessage = true;
                    }

                    else if (_inMessage)
                    {
                        // ETX ends a packet only after at least one byte has come after STX.
                        if (iBufBytes.Length > 1 && iByte == (int)ASCIIAbbrDecEnum.ETX)
                        {
                            // The byte that follows ETX is read and not stored; a failed read of
                            // it is only written to the console.
                            try { iByte = serialPort.ReadByte(); } catch (Exception e) { Console.WriteLine(e.Message); }

                            int previousLenght = iBufBytes.Length;

                            // Any bytes already waiting on the port are added after ETX, so the
                            // packet handed on can be longer than STX…ETX.
                            Array.Resize(ref iBufBytes, serialPort.BytesToRead + iBufBytes.Length);
                            serialPort.Read(iBufBytes, previousLenght, serialPort.BytesToRead);

                            // Both branches hand the packet to OpenResponseMessage, which decides
                            // the message type itself.
                            if (IsResponseMessage(iBufBytes))
                            {
                                responeMessages.AddMessage(OpenResponseMessage(iBufBytes));
                            }
                            else
                            {
                                // Not a response , its a receipt (or a transaction result?)
                                responeMessages.AddMessage(OpenResponseMessage(iBufBytes));
                            }

                            // Leaving packet mode and emptying the buffer get the loop ready for
                            // the next ACK or STX.
                            _inMessage = false;
                            iBufBytes = new byte[0];
                        }
                    }
                    else
                    {
                        // Outside a packet, any byte other than a leading ACK or STX causes the
                        // buffer to be dropped.
                        iBufBytes = new byte[0];
                    }

                }
                else
                {
                    Thread.Sleep(1000);
                }

            }
        }

        /// <summary>
        /// Runs whenever the shared message list reports a change to Messages. Only the first
        /// message is handled, and it is removed at the end so the next one moves to the front.
        /// </summary>
        void responeMessages_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
           
            if (e.PropertyName == "Messages")
            {
                // AddMessage is called from the read thread, so the window updates below go
                // through the Invoke helpers.
                PointResponse message = responeMessages.Messages[0];

                if (message is TransactionStatusMessage)
                {
                    transMessage = message as TransactionStatusMessage;

                    string phase = transMessage.TransactionPhase;
                    string phaseMessage = transMessage.GetTransactionPhaseMessage(phase);

                    //Display message on payment form
                    if (base.LastDisplayLines != phaseMessage && phaseMessage != "")
                    {
                        // Debug phase texts are shown in the window but not kept in
                        // LastDisplayLines.
                        if (!phaseMessage.StartsWith("(DEBUG)")) // Don't add debug messages t last displayLines, they are shown in the info panel instead
                        {
                            base.LastDisplayLines = phaseMessage;
                        }
                        DisplayText(phaseMessage);
                    }

                    // The numeric result code chooses the reply. The range limits are exclusive,
                    // so 1000, 1999, 2000, 2999, 9000 and 9999 fall outside every range, and codes
                    // from 20 to 1000 get no reply.
                    int resultCode = int.Parse(transMessage.ResultCode);
                    // 1-19 : Action required, no errors nor problems
                    if (resultCode < 20)
                    {
                        // Codes under 20, including 0, are progress reports, and the terminal is
                        // answered with ACK.
                        SendData(new byte[] {(byte)ASCIIAbbrDecEnum.ACK});
                    }
                    // 1000-1999 : Transaction ended with an error
                    else if (resultCode > 1000 && resultCode < 1999)
                    {
                        // Code 1022 is skipped entirely: no error is recorded, shown or saved.
                        if (resultCode != 1022) // 1022 seems to be a fake code or something completely meaningless...
                        {

                            base.LastErrorCode = resultCode;
                            string errorText = GetErrorText(resultCode);
                            // An error text is shown only when it differs from the last one, so
                            // repeated status messages with the same code don't print it again; an
                            // unknown code gives "".
                            if (base.LastErrorText != errorText)
                            {
                                base.LastErrorText = errorText;
                                DisplayText(errorText);
                            }
                            // "-----" is the header shown in place of the payment-success header.
                            SavePropertyValues("-----", errorText, resultCode, "");

                            // Enable the completion button on the payment form
                            EnableCompletion(false, false);
                        }
                    }
                    // 2000-2999 : Example ok-info or action required. Result code meant to to be treated by terminal software.
                    else if (resultCode > 2000 && resultCode < 2999)
                    {
                        switch (resultCode)
                        {
                            // Perform manual authorization
                            case 2003 :
                                {
                                    if (transactionRequest != null)
                                    {
                                        // The form is opened only while the pending request still
                                        // has the placeholder code; OpenManualAuthorizationForm
                                        // blocks until the form closes.
                                        if (transactionRequest.AuthorizationCode == "0000000")
                                        {
                                            OpenManualAuthorizationForm(transMessage.ExtraInfo);
                                        }
                                        
                                        if (authorizationCode != null)
                                        {
                                            // A short code is padded with zeros on the right, e.g.
                                            // "1234" becomes "1234000", and the stored request
                                            // keeps that value, so later 2003 messages resend it
                                            // without opening the form again.
                                            transactionRequest.AuthorizationCode = authorizationCode.PadRight(7, '0'); // this sets the AuthorizationCode in this object, which gets sent as a TransactionRequest
                                            SendData(Helpers.Converters.ConvertHexStringToByteArray(transactionRequest.ToString()));
                                        }
                                    }
                                    break;
                                }

                            // Pin Bypass or fallback to mag.stripe
                            case 2004:
                            // For PIN bypass and fallback to the magnetic stripe, sending the
                            // unchanged request again accepts the terminal's proposal.
                            case 2006:
                                {
                                    if (transactionRequest != null)
                                    {
                                        SendData(Helpers.Converters.ConvertHexStringToByteArray(transactionRequest.ToString()));
                                    }
                                    
                                  break;    
                                }

                        }
                    }
                    // 9000-9999 : OK-text for terminal customer 
                    else if (resultCode > 9000 && resultCode < 9999)
                    {
                            
                    }
                }

                else if (message is TransactionResultMessage)
                {
                    // A transaction result only gets an ACK; the outcome is recorded later when
                    // the receipt comes in.
                    SendData(new byte[] { (byte)ASCIIAbbrDecEnum.ACK });

                }
                else if (message is PointReceipt)
                {
                    SendData(new byte[] { (byte)ASCIIAbbrDecEnum.ACK });
                    
                    PointReceipt terminalReceipt = (message as PointReceipt);
                    
                    // Receipts build up for each transaction until ClearPropertyValues replaces
                    // the list, and the result stores only the first one.
                    receipts.Add(terminalReceipt.Message);

                    SavePropertyValues(Properties.Resources.ResText_PaymentSuccess, receipts.FirstOrDefault(), 0, "");

                    // Enable the completion button on the payment form
                    EnableCompletion(false, false);
                }

                // Remove the processed message
                if (message != null) responeMessages.RemoveMessage(message);
            }
        }

        private static bool IsResponseMessage(byte[] iBufBytes)
        {
            // The first and last characters are removed (STX at the front), and the first
            // remaining character is the message type.
            StringBuilder message = new StringBuilder(Helpers.Converters.ConvertBytesToString(iBufBytes));
            message.Remove(0,1);
            message.Remove(message.Length-1,1);

            string messageType = message.ToString()[0].ToString();
            // Types 2, 4, 5, S and W count as responses; any other type is read as a receipt.
            return messageType == "2" || messageType == "4" || messageType == "5" || messageType == "S" || messageType == "W";
        }

        /// <summary>
        /// Works like IsResponseMessage: after the first and last characters are removed, the type
        /// character selects the class, and that class receives the whole remaining content, type
        /// character included.
        /// </summary>
        private static PointResponse OpenResponseMessage(byte[] iBufBytes)
        {
            StringBuilder message = new StringBuilder(Helpers.Converters.ConvertBytesToString(iBufBytes));
            message.Remove(0, 1); // Remove STX
            message.Remove(message.Length - 1, 1); // Remove ETC
            string messageContent = message.ToString();
            string messageType = messageContent[0].ToString();

            switch (messageType)
            {
                case "2":
                    return new TransactionStatusMessage(messageContent);
                case "4":
                    return new TransactionResultMessage(messageContent);
                case "5":
                    return new TransactionResultMessage(messageContent);
                case "S" :
                    // S and W packets become null, which the change handler accepts without taking
                    // any action.
                    return null;
                case "W" :
                    return null;
                default:
                    // Any unrecognized type character is treated as receipt text.
                    return new PointReceipt(messageContent);
            }
        }

        private void OpenProgressWindow(bool open)
        {
            if (open)
            {
                // The dialog is shown only when it is not already open, so a second call during a
                // running purchase has no effect.
                if (!progressWindow.Visible)
                {
                    progressWindow.InitiateControls(global::WrapperPoint.Properties.Resources.ResText_Point_Terminal);
                    // reversalAmount holds the positive purchase amount, so the window shows it
                    // negated, e.g. 12.50 appears as -12.5.
                    double amountToPay = reversalAmount * -1;
                    progressWindow.Information(GetPaymentResourceText() + " " + amountToPay);
                    progressWindow.EnableCancel(true);

                    // ShowDialog blocks Purchase until the user closes the window, and
                    // transactionApproved is read only after that.
                    progressWindow.ShowDialog();

                    transactionApproved = progressWindow.TransactionApproved();
                }
            }
            else
            {
                progressWindow.Hide();
            }
        }

        private string GetPaymentResourceText()
        {
            // Finland gets the euro version of the payment label; all other countries get the
            // plain version.
            if (OpusGlobal.Instance().App.Country == OpusCountry.Finland)
            {
                return global::WrapperPoint.Properties.Resources.ResText_PaymentEuro;
            }
            else
            {
                return global::WrapperPoint.Properties.Resources.ResText_Payment;
            }
        }

        private void DisplayText(string text)
        {
            // Before the window's handle is created, the text is dropped instead of being
            // marshalled.
            if (progressWindow.IsHandleCreated || progressWindow.IsDisposed)
            {
                progressWindow.Invoke((MethodInvoker)delegate
                                                         {
                                                             progressWindow.DisplayText(text + "\n");
                                                         });
            }
        }

        private void EnableCancel(bool value)
        {

            // Follows the same handle check as DisplayText, so calls made before the window exists
            // have no effect.
            if (progressWindow.IsHandleCreated || progressWindow.IsDisposed)
            {
                progressWindow.Invoke((MethodInvoker)delegate
                {
                    progressWindow.EnableCancel(value);
                });
            }
        }
        
        private void EnableClose()
        {
            if (progressWindow.IsHandleCreated || progressWindow.IsDisposed)
            {
                progressWindow.Invoke((MethodInvoker)delegate
                {
                    progressWindow.EnableClose();
                });
            }
        }

        private void EnableCompletion(bool cancelButton, bool ctrFields)
        {
            // Called in the constructor before the window is shown; with no handle yet, that first
            // call does nothing.
            if (progressWindow.IsHandleCreated || progressWindow.IsDisposed)
            {
                progressWindow.Invoke((MethodInvoker)delegate
                {
                    progressWindow.EnableCompletion(cancelButton, ctrFields);
                });
            }
        }

        private void SavePropertyValues(string header, string resultText, int resultCode, string resultMessage)
        {
            // LastDisplayMessage is written twice and keeps resultMessage, while resultText goes
            // to CustomerReceipt.
            base.TransactionResultCode = resultCode;
            base.Result.LastDisplayMessage = resultText;
            
            base.Result.LastDisplayMessage = resultMessage;
            base.Result.CustomerReceipt = resultText;
            try
            {
                progressWindow.Invoke((MethodInvoker)delegate
                {
                    progressWindow.ClearText();
                    // For code 1005 with an empty message the window shows the error text, an
                    // empty line and "1005"; a code of 0 leaves the last line blank.
                    progressWindow.DisplayText(String.Format("{0} \n  {1} \n {2} \n", resultText, resultMessage, resultCode > 0 ? resultCode.ToString() : ""));
                    progressWindow.Information(header);
                }); 
            }
            catch
            {
			}  
        }

        frmManualAuthorization frm;

        /// <summary>
        /// The parameter receives the status message's ExtraInfo. The cancel button on the progress
        /// window is off while the form is open and is turned back on by ReadAuthorizationCode.
        /// </summary>
        private void OpenManualAuthorizationForm(string authoizerNumber)
        {
            EnableCancel(false);
            frm = new frmManualAuthorization(authoizerNumber);
            frm.btnSetAuthorizationCode.Click += btnSetAuthorizationCode_Click;
            frm.btnCancel.Click += btnCancel_Click;
            // While the user types, this thread sends ACK every 5 seconds until the form has an
            // authorization code.
            Thread readAuthorizationThread = new Thread(ReadAuthorizationCode);
            readAuthorizationThread.Start();
 
            // ShowDialog blocks the thread running the message handler until the form closes.
            frm.ShowDialog();
        }
        
        void btnCancel_Click(object sender, EventArgs e)
        {
            // Cancelling the form sends TransactionAbort to the terminal; the authorization code
            // then stays as it was.
            SendData(Helpers.Converters.ConvertHexStringToByteArray(new TransactionAbortMessage().ToString()));
        }

        void btnSetAuthorizationCode_Click(object sender, EventArgs e)
        {
            authorizationCode = frm.AuthorizationCode;
        }

        private void ReadAuthorizationCode()
        {
            // The loop ends only once the form's AuthorizationCode is non-null, so it keeps going
            // until a code is set.
            while (frm.AuthorizationCode == null)
            {
                SendData(new byte[] { (byte)ASCIIAbbrDecEnum.ACK });
                Thread.Sleep(5000);
            }

            authorizationCode = frm.AuthorizationCode;
            EnableCancel(true);
        }

        /// <summary>
        /// Called at the start of every transaction so that values from the previous one can't leak
        /// into the new result.
        /// </summary>
        private void ClearPropertyValues()
        {
            base.Result.LastDisplayMessage = "";
            base.Result.LastPrintedMessage = "";
            base.Result.CardExpiryDate  = "";
            base.Result.CardIssuerID = 0;                  
            base.Result.TransactionID = "0";
            base.Result.RejectedTransaction = 0;
            base.Result.ReversedTransaction = 0;
            base.Result.ShopReceipt = "";
            base.Result.CustomerReceipt = "";
            base.Result.AuthorizationNeeded = 0;
            base.Result.AuthorizationCode = "";     
            base.Result.MaskedCardNumber = "";
            base.Result.TerminalID = "";        
            base.Result.ControlNo = 0;
            base.Result.CardIssuerName = "";         
            base.Result.VerificationMethod =0;

            base.LastPrinterLines = "";
            base.LastDisplayLines = "";
            base.TransactionResultCode = 0;
            base.TransactionResultText = "";
            base.LastErrorCode = 0;
            
            base.LastErrorDescription = "";
            base.LastErrorText = "";
            base.LatestTransaction = null;

            // A new list makes the first receipt of the next transaction the one that
            // SavePropertyValues stores.
            receipts = new List<string>();

        }

        /// <summary>
        /// Maps terminal error codes 1001–1022 to text; codes not listed, such as 1011, give an
        /// empty string, so nothing is shown.
        /// </summary>
        private string GetErrorText(int code)
        {
            switch (code)
            {
                case 1001:
                    return "1001: Unknown card or invalid card data.";
                case 1002:
                    return "1002: Unable to read the card, transaction stopped.";
                case 1003:
                    return "1003: Transaction interruped, Card removed from the reader.";
                case 1004:
                    return "1004: Transaction interruped, Stop key pressed by the payer.";
                case 1005:
                    return "1005: Card is not valid.";
                case 1006:
                    return "1006: Card expired.";
                case 1007:
                    return "1007: Card in blacklist.";
                case 1008:
                    return "1008: Original transaction not found";
                case 1009:
                    return "1009: Reversal/Refund not allowed";
                case 1010:
                    return "1010: Syntax error.";
                case 1012:
                    return "1012: Terminal error.";
                case 1013:
                    return "1013: Operation Timed out.";
                case 1014:
                    return "1014: Using mag.stripe of a chip card prior trying chip.";
                case 1015:
                    return "1015: Incorrect PIN given for last time.";
                case 1016:
                    return "1016: Application not allowed";
                case 1017:
                    return "1017: PIN bypass not allowed.";
                case 1018:
                    return "1018: Authorization code checkdigit error, transaction aborted.";
                case 1019:
                    return "1019: Amount less than min. Limit of application used.";
                case 1020:
                    return "1020: Amount exceeds max. Limit of application used.";
                case 1021:
                    return "1021: Service not allowed with application used.";
                case 1022:
                    return "1022: Transaction automatically cancelled after sending the TransactionResult.";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Maps progress codes 0–19 and action codes 2001–2008 to text; any other code gives an
        /// empty string.
        /// </summary>
        private string GetResultCodeMessage(int code)
        {
            switch (code)
            {
                //1 - 19 progress reports
                
                //s_Is
                case 0:
                    return "Status is ok, no errors nor problems";
                
                //s_bc
                case 1:
                    return "Bonus card detected. Status ok.";
                
                //s_fb
                case 2:
                    return "Unable to read the card, transaction continues by fallback operation. Status ok.";

                //s_bu
                case 3:
                    return "Blacklist missing or incorrect, suggesting reload";

                //s_CakU
                case 4:
                    return "CAPK missing or incorrect, suggesting reload";

                //s_ExtraDOB
                case 5:
                    return "Cardholder's date of birth nin extra field, six digits, YYMMDD.";
                    
                //s_fBFC
                case 14:
                    return "Using mag.strip of a chip card prior trying chip. Chip card will be asked again.";

                //s_iPin
                case 15:
                    return "Incorrect PIN given, retry still possible";

                //s_ChAuthCode
                case 16:
                    return "Authorization code checkdigit error, please retry.";

                //s_PinBypass
                case 17:
                    return "PIN Bypass.";

                //s_PinBlocked
                case 18:
                    return "PIN Blocked.";

                //s_CnaclFailed
                case 19:
                    return "Authorization cancel failed, transaction will be cancelled but authorization should be cancelled by phone.";

                //2000+ action required, no errors nor problems
                
                //s_ActBoncus
                case 2001:
                    return "Card is a BonusCard.";
                
                //s_ActBNP
                case 2002:
                    return "Card is a BonusCard without payment methods.";

                //s_ActAutc
                case 2003:
                    return "Perform manual authorization.";

                //s_ActPin
                case 2004:
                    return "PIN Bypass, accept by sending TransactionRequest again.";

                //s_ActChPin
                case 2005:
                    return "Personal identification will be checkd, Accept by sending TransactionRequest again. Deny by sending TransactionAbort.";

                //s_ActBfcFb
                case 2006:
                    return "Chip read faild. Accept fallback to mag.strip by sending TransactionRequest again. Deny by sending TransactionAbort.";

                //s_ActComm
                case 2007:
                    return "Commission.";

                //s_ActBfcComm
                case 2008:
                    return "BonusCard and commission.";

                default:
                    return "";
            }
        }

    private void CheckCulture()
        {
            // CultureInfo does not overload !=, so this compares references, and any new culture
            // object, even an equal one, is copied to the read thread.
            if (currentUICultureInfo != CultureInfo.CurrentUICulture)
            {
                currentUICultureInfo = CultureInfo.CurrentUICulture;
                readThread.CurrentUICulture = currentUICultureInfo;
            }
        }
    }
}
