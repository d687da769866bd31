/*
 * Runs an end-of-day reconciliation on the terminal type chosen in settings, then shows the
 * result, saves it to the database and prints it. The start button picks a new numbered output
 * file in the temp folder and branches on Settings.Default.TerminalType. Belrirex, Verifone and
 * Worldline hand the form to helper classes, while Nets drives a BaxiCtrl directly. The Baxi path
 * is event-driven: _operation records the last command sent, and each OnTerminalReady moves it on
 * from open, to print-buffer clear, to reconciliation, to finish. Print is the shared output, and
 * its console flag decides whether text reaches the text box, the output file and _testText, which
 * PrintPage later pages out.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using System.Threading;
using System.Globalization;
using System.Drawing.Printing;
using OPUS.BusinessLogic.DA;
using BBS.BAXI;
using OPUS.Global;
using DagsAvslut.Properties;

namespace DagsAvslut
{
    public partial class ReconciliationForm : Form
    {
        /// <summary>
        /// Four-character id sent with every Baxi administration command. It stays "0000" until the
        /// merchant number control changes.
        /// </summary>
        public string OperatorId
        {
            get { return _operatorId; }
        }

        /// <summary>
        /// Backing field for InProgress. Change it through the property so the start button and
        /// merchant number control are toggled with it.
        /// </summary>
        private bool _inProgress = false;
        /// <summary>
        /// Path of this run's output file, set by buttonStart_Click. WriteToFile appends to it, so
        /// it must be set before any console print.
        /// </summary>
        private string _printoutFileName;
        private string _operatorId = "0000";

        /// <summary>
        /// Holds the latest local-mode event from the terminal. Within this class it is only
        /// written.
        /// </summary>
        private LocalModeEventArgs _lastResult;
        private BaxiCtrl _terminal = null;
        /// <summary>
        /// Last command issued to the Baxi terminal. terminal_OnTerminalReady reads it to pick the
        /// next step.
        /// </summary>
        private AttemptedOperation _operation;
        private delegate void StringDelegate(string message);
        /// <summary>
        /// Text sent to the printer. buttonStart_Click empties it, AddToPrintout appends to it, and
        /// PrintPage consumes it page by page.
        /// </summary>
        private string _testText = "Some text to print.";
        /// <summary>
        /// Start time of the current run. It is stamped into the first message and saved as the
        /// reconciliation date.
        /// </summary>
        private DateTime _reconciliationTime;

        OpusGlobal _opusGlobal = OpusGlobal.Instance();

        public ReconciliationForm()
        {
            // InitializeComponent must run first, because Translate writes to the controls it
            // creates.
            InitializeComponent();

            UpdateSettings();
            Translate();
        }

        /// <summary>
        /// Replaces the designer texts with resource strings. The form title and the top group box
        /// share one resource.
        /// </summary>
        private void Translate()
        {
            this.Text = Properties.Resources.frmMain_Text;
            this.mnuSettings.Text = Properties.Resources.frmMain_mnuSettings;
            this.groupBox1.Text = Properties.Resources.frmMain_Text;
            this.buttonStart.Text = Properties.Resources.frmMain_buttonStart;
            this.groupBoxResults.Text = Properties.Resources.frmMain_groupBoxResults;
        }

        private void UpdateSettings()
        {
            // Upgrade carries stored user settings forward. Clearing and saving the flag makes
            // this happen on one start only.
            if (Settings.Default.UpgradeRequired)
            {
                Settings.Default.Upgrade();
                Settings.Default.UpgradeRequired = false;
                Settings.Default.Save();
            }
        }

        public bool InProgress
        {
            get { return _inProgress; }
            // Writes and control toggling happen only on a real change, so setting the same value
            // twice has no effect.
            private set
            {
                if (_inProgress != value)
                {
                    _inProgress = value;
                    buttonStart.Enabled = !_inProgress;
                    nudMerchantNo.Enabled = !_inProgress;
                }
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // While a run is active, closing goes ahead only on an explicit Yes. Any other answer
            // cancels the close and leaves the terminal open.
            if (InProgress && DialogService.ShowQuestion(Resources.ReconciliationForm_ClosingMessage) != DialogResult.Yes)
            {
                e.Cancel = true;
                return;
            }

            // Unhooks and closes any Baxi terminal before the form closes, so no events reach a
            // closing form.
            CloseTerminal();

            base.OnClosing(e);
        }

        #region Perform reconciliation

        private void buttonStart_Click(object sender, EventArgs e)
        {
            // The wait cursor covers only the synchronous part of the run. The Baxi path returns
            // after Open and finishes later through events.
            Cursor old = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            // Clear the test variable.
            _testText = string.Empty;
            richTextBox1.Clear();
            _reconciliationTime = DateTime.Now;

            // Get the directory where reconcilations will be returned.
            string reconciliationPath = Path.Combine(Path.GetTempPath(), "Opus Dagsavslut");
            if (!Directory.Exists(reconciliationPath))
            {
                Directory.CreateDirectory(reconciliationPath);
            }

            // Prevent accidental file overwrite by ensuring the file name is not duplicated.
            int i = 0;
            // Probes indexes upward until a name is free. If _0 and _1 already exist for today, i
            // ends at 2 and the run writes to _2.
            while (File.Exists(GetOutputFilePath(reconciliationPath, DateTime.Now, i)))
            {
                i++;
            }
            _printoutFileName = GetOutputFilePath(reconciliationPath, DateTime.Now, i);

            // For the new terminals, the procedures are found in own helper classes.
            TerminalType selectedTerminalType = (TerminalType)Settings.Default.TerminalType;

            // Print without the console flag discards the text, so this start line is neither
            // shown nor stored.
            Print(string.Format("Startar dagsavslut för " + selectedTerminalType.ToString() + ". Startat den {0}", _reconciliationTime.ToString("yyyy-MM-dd HH:mm")));

            if (selectedTerminalType == TerminalType.Belrirex)
            {
                PerformBelrirexReconciliation();
            }
            else if (selectedTerminalType == TerminalType.Worldline)
            {
                PerformWorldlineReconciliation();
            } 
            else if (selectedTerminalType == TerminalType.Nets)
            {
                PerformBaxiReconciliation();
            }
            else
            {
                PerformVerifoneReconciliation();
            }

            Cursor.Current = old;
        }

        /// <summary>
        /// Builds "Opus dagsavslut &lt;yyyy-MM-dd&gt;_&lt;index&gt;.txt" inside the given
        /// directory, with one index sequence per calendar day.
        /// </summary>
        private string GetOutputFilePath(string directory, DateTime printoutDate, int fileIndex)
        {
            string dateText = printoutDate.ToString("yyyy-MM-dd");
            string normalizedFileName = string.Format("Opus dagsavslut {0}_{1}.txt", dateText, fileIndex);
            return Path.Combine(directory, normalizedFileName);
        }

        private void PerformBaxiReconciliation()
        {
            // InProgress is set before Open, so the controls stay locked while the event chain
            // runs.
            InProgress = true;

            // If we are still hooked up to a terminal, close that one.
            if (null != _terminal)
            {
                // Any earlier terminal is unhooked and closed first, so two terminals never feed
                // the same handlers.
                CloseTerminal();
            }

            _terminal = new BaxiCtrl();
            RegisterEventHandlers(_terminal);

            int result = _terminal.Open();
            Print("Return code from Open(): " + result.ToString());
            // A nonzero return from Open ends this method after a three-second pause, and the
            // terminal events drive the rest. Zero falls through to the failure messages and
            // unlocks the controls.
            if (0 != result)
            {
                Thread.Sleep(3000);
                return;
            }

            Print("Det gick inte att öppna betalterminalen. Kontrollera att inget annat program använder terminalen, samt att rätt Baxi.ini finns tillgänglig i programmets startmapp", true);
            Print("Method reject code: " + _terminal.MethodRejectCode.ToString(), true);
            Print("Method reject info: " + _terminal.MethodRejectInfo, true);
            InProgress = false;
        }

        /// <summary>
        /// These are the same seven handlers that UnRegisterEventHandlers removes. Keep both lists
        /// in step when adding an event.
        /// </summary>
        private void RegisterEventHandlers(BaxiCtrl terminal)
        {
            terminal.OnDisplayText += terminal_OnDisplayText;
            terminal.OnError += terminal_OnError;
            terminal.OnLocalMode += terminal_OnLocalMode;
            terminal.OnTerminalReady += terminal_OnTerminalReady;
            terminal.OnPrintText += terminal_OnPrintText;
            terminal.OnStdRsp += terminal_OnStdRsp;
            terminal.OnTLDReceived += terminal_OnTLDReceived;
        }

        private void terminal_OnTLDReceived(object sender, TLDReceivedArgs args)
        {
            Print("TLD received: " + (args.TldData == null ? string.Empty : args.TldData.ToString()));
        }

        private void terminal_OnStdRsp(object sender, StdRspReceivedArgs args)
        {
            Print("StdResponse received: " + args.Response);
        }

        private void UnRegisterEventHandlers(BaxiCtrl terminal)
        {
            terminal.OnDisplayText -= terminal_OnDisplayText;
            terminal.OnError -= terminal_OnError;
            terminal.OnLocalMode -= terminal_OnLocalMode;
            terminal.OnTerminalReady -= terminal_OnTerminalReady;
            terminal.OnPrintText -= terminal_OnPrintText;
            terminal.OnStdRsp -= terminal_OnStdRsp;
            terminal.OnTLDReceived -= terminal_OnTLDReceived;
        }

        void terminal_OnPrintText(object sender, PrintTextEventArgs args)
        {
            Print(args.PrintText, true);
        }

        void terminal_OnTerminalReady(object sender, TerminalReadyEventArgs args)
        {
            Print("Terminal ready");
            // The three-step chain is open, then ClearPrintBuffer, then PerformReconciliation,
            // then FinishReconciliation. Each step sets _operation before sending its command, so
            // the next ready event knows what just finished. Other values of _operation are
            // ignored.
            switch (_operation)
            {
                case AttemptedOperation.Open:
                    // Open has finished - ready to start the reconciliation
                    Print("Betalterminalen har öppnats" + Environment.NewLine,true);

                    // Start reconc
                    ClearPrintBuffer();
                    break;

                case AttemptedOperation.ClearPrintBuffer:
                    Print("SkrivarBufferten har rensats.");
                    PerformReconciliation();
                    break;

                case AttemptedOperation.Reconciliation:
                    Print("Dagsavslut har slutförts"+ Environment.NewLine, true);
                    Print("Avslutat datum: " + DateTime.Now.ToString("yyyy-MM-dd HH:mm"), true);
                    FinishReconciliation();
                    break;
            }
        }

        /// <summary>
        /// Runs on the UI thread, marshalled there if needed, because it shows the print dialog and
        /// touches controls.
        /// </summary>
        private void FinishReconciliation()
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new MethodInvoker(FinishReconciliation));
                return;
            }

            // Resets _operation so that the next ready event, for example after a later Open,
            // restarts the chain at the buffer clear.
            _operation = AttemptedOperation.Open;
            // The save happens before printing. It stores the text box contents, which PrintPage
            // does not consume.
            SaveReconciliation(TerminalType.Nets);         
            
            PrintReceipt();
            InProgress = false;
        }

        /// <summary>
        /// Printing happens only if the user confirms the dialog. Cancelling skips it, and
        /// _testText is left as it was.
        /// </summary>
        public void PrintReceipt()
        {
            if (printDialog1.ShowDialog(this) == DialogResult.OK)
            {
                printDocument1.DocumentName = "Receipt";
                printDocument1.PrinterSettings = printDialog1.PrinterSettings;
                printDocument1.Print();
            }
        }

        /// <summary>
        /// Unhooks events before Close, then nulls the field, so a second call does nothing.
        /// </summary>
        private void CloseTerminal()
        {
            if (null != _terminal)
            {
                Print("Cleaning up");
                UnRegisterEventHandlers(_terminal);
                _terminal.Close();
                _terminal = null;
                Print("Betalterminalen har stängts.", true);
            }
        }

        /// <summary>
        /// Re-runs itself on the UI thread when a terminal event calls it from another thread.
        /// </summary>
        private void PerformReconciliation()
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new MethodInvoker(PerformReconciliation));
                return;
            }

            _operation = AttemptedOperation.Reconciliation;

            // A nonzero return from Administration counts as sent. Its note is not shown, because
            // the console flag is off.
            if (0 != _terminal.Administration(new AdministrationArgs(0x3130, OperatorId)))
            {
                Print("Reconciliation command sent");
            }
        }

        /// <summary>
        /// Every message gets a trailing newline. Only when printToConsole is true does it reach
        /// the text box, the output file and _testText; otherwise nothing is kept.
        /// </summary>
        public void Print(string message, bool printToConsole = false)
        {
            message += Environment.NewLine;

            if (printToConsole)
            {
                PrintToConsole(message);
                AddToPrintout(message);
            }
        }

        private void AddToPrintout(string message)
        {
            // Both targets add one more line break after the message, so each message ends with
            // two newlines in the file and in the printout text.
            WriteToFile(message);
            _testText += message;
            _testText += Environment.NewLine;
        }

        private void WriteToFile(string text)
        {
            // Opens and closes the file on each message, so the file is complete on disk after
            // every call.
            using (StreamWriter sw = File.AppendText(_printoutFileName))
            {
                sw.WriteLine(text);
            }
        }

        /// <summary>
        /// Marshals itself onto the UI thread through Invoke, because the Baxi callbacks may arrive
        /// on another thread.
        /// </summary>
        public void PrintToConsole(string message)
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new StringDelegate(PrintToConsole), new object[] { message });
                return;
            }
            this.richTextBox1.AppendText(message);
        }
        #endregion

        #region BaxiCtrl wrappers and event handlers

        /// <summary>
        /// Same thread pattern as PerformReconciliation. Setting _operation before the command lets
        /// the following ready event start the reconciliation.
        /// </summary>
        private void ClearPrintBuffer()
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new MethodInvoker(ClearPrintBuffer));
                return;
            }

            _operation = AttemptedOperation.ClearPrintBuffer;

            if (0 != _terminal.Administration(new AdministrationArgs(0x3131, OperatorId)))
            {
                Print("ClearPrintBuffer command sent");
            }
        }

        void terminal_OnLocalMode(object sender, LocalModeEventArgs args)
        {
            _lastResult = args;

            Print("onlocalmode");
            PrintLocalModeResult(args);
        }

        void terminal_OnError(object sender, BaxiErrorEventArgs args)
        {
            Print("Ett fel uppstod: " + args.ErrorString, true);
        }

        void terminal_OnDisplayText(object sender, DisplayTextEventArgs e)
        {
            Print(e.DisplayText + Environment.NewLine, true);
        }

        private void nudMerchantNo_ValueChanged(object sender, EventArgs e)
        {
            // Pads the number to four digits with zeros. A value of 7 gives "0007", and the
            // maximum of 10 gives "0010".
            _operatorId = nudMerchantNo.Value.ToString(CultureInfo.InvariantCulture).PadLeft(4, '0');
        }
        #endregion

        private void PrintLocalModeResult(LocalModeEventArgs args)
        {
        }

        #region Printing

        private void printDocument1_PrintPage(object sender, PrintPageEventArgs e)
        {
            int chars;
            int lines;
            // Measures how many characters of _testText fit inside the margin rectangle with the
            // same font and format that DrawString uses below.
            e.Graphics.MeasureString(this._testText, this.Font, e.MarginBounds.Size, StringFormat.GenericTypographic, out chars, out lines);

            e.Graphics.DrawString(_testText, this.Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic);

            // Drops the characters already drawn. Text left over requests another page, which
            // comes back here with the rest; the last page leaves _testText empty.
            _testText = _testText.Substring(chars);
            e.HasMorePages = _testText.Length > 0;
        }

        private void ReconciliationForm_Load(object sender, EventArgs e)
        {
            // If this is the first time, open the settings window, because we need to select a terminal type.
            if (Settings.Default.TerminalType == (int) TerminalType.None)
            {
                // A stored type of None means no terminal has been chosen yet. If the settings
                // dialog leaves it None, the form closes.
                using (frmSettings frmSettings = new frmSettings())
                {
                    frmSettings.ShowDialog();

                    // Since a terminal type is required, close this form.
                    if (Settings.Default.TerminalType == (int) TerminalType.None)
                    {
                        DialogService.ShowInformation("Terminaltyp måste väljas. Dagsavslut stängs.");
                        Close();
                    }
                }
            }

            // Also runs when the stored type is already set, so the controls match the saved
            // settings on every load.
            UpdateViewForSimpleOrMulti();
        }

        private void mnuConfigureSettings_Click(object sender, EventArgs e)
        {
            using (frmSettings frmSettings = new frmSettings())
            {
                frmSettings.ShowDialog();
            }

            //re-init the eventual changes
            UpdateViewForSimpleOrMulti();
        }

        /// <summary>
        /// Shows either the merchant number controls or the combo box, depending on the terminal
        /// type. The merchant number controls are visible only for types that match none of the
        /// three named branches.
        /// </summary>
        private void UpdateViewForSimpleOrMulti()
        {
            bool belrirex = (Settings.Default.TerminalType == (int) TerminalType.Belrirex);
            bool verifone = (Settings.Default.TerminalType == (int) TerminalType.Verifone);
            bool worldline = (Settings.Default.TerminalType == (int) TerminalType.Worldline);
            // Starts enabled. Only the Worldline branch can turn it off again, when no linked
            // terminal is found.
            buttonStart.Enabled = true;

            cboMultiIDs.Items.Clear();
            bool LabelMerchantIDVisible = false;
            if (belrirex)
            {
                bool isSimple = Settings.Default.IsSimple;
                cboMultiIDs.Visible = !isSimple;
                cboMultiIDs.DropDownStyle = ComboBoxStyle.DropDownList;
                FillComboItems();
            }
            else if (verifone)
            {
                bool isSimple = Settings.Default.VerifoneIsSimple;
                cboMultiIDs.Visible = !isSimple;
                // Verifone uses the editable Simple style, so the typed text is what gets passed
                // on as cboMultiIDs.Text.
                cboMultiIDs.DropDownStyle = ComboBoxStyle.Simple;

                if (isSimple)
                {
                    cboMultiIDs.Text = string.Empty;
                }
                LabelMerchantIDVisible = false;
            }
            else if (worldline)
            {
                cboMultiIDs.Items.Clear();
                cboMultiIDs.Visible = true;
                cboMultiIDs.DropDownStyle = ComboBoxStyle.DropDownList;

                
                // Get info for available "Pay terminal physical", where Supported Termtype = 8.
                // - Computer must be same as we are logged in on.
                DataSet dsTmpTerms = _opusGlobal.MainWebService.GetPayTerminals();
                // Physical terminals are kept only if they support type 8, the same number
                // GetOpusTerminalType returns for Worldline, and belong to the active computer.
                DataTable dtTmpTerms = dsTmpTerms.Tables["PayTerminalPhysical"];
                string filterExpression = "SupportedTermType = 8 AND ComputerID = " + _opusGlobal.ActiveComputer.ComputerID.ToString();

                DataRow[] drFiltered = dtTmpTerms.Select(filterExpression);

                for (int i = 0; i < drFiltered.Length; i++)
                {
                    DataRow drTerm = drFiltered[i];
                    int physicalID = (int)drTerm["PTPhysicalID"];

                    DataRow[] drLogicals = dsTmpTerms.Tables["PayTerminalLogical"].Select("PTPhysicalID = " + physicalID.ToString());
                    foreach (DataRow drLog in drLogicals)
                    {
                        int logicalID = (int)drLog["PTLogicalID"];
                        int aiBusinessID = 0;

                        // For each logical, we need to check if there is a link x Business.
                        if (HasLinkToBusiness(logicalID, ref aiBusinessID))
                        {
                            string merchantId = null;
                            // A PTType of 0 marks a fixed terminal. Such entries have no merchant
                            // id and are listed by company name alone.
                            bool fasteTerminal = ((short)drTerm["PTType"] == 0);
                            if (!fasteTerminal)
                            {
                                merchantId = drLog["MerchantID"].ToString();
                            }

                            // Add to combo-var
                            string bDesc = _opusGlobal.DSControlFiller.Business.Select("ActorID = " + aiBusinessID.ToString())[0]["CompanyName"].ToString();
                            AvailableTerminal newTerm = new AvailableTerminal()
                            {
                                CompanyName = bDesc,
                                MerchantID = merchantId,
                                PayTerminalPhysicalID = physicalID,
                                Single = fasteTerminal
                            };

                            // Each logical terminal linked to a business adds one entry, so one
                            // physical terminal can appear several times.
                            cboMultiIDs.Items.Add(newTerm);
                        }
                    }
                }

                if (cboMultiIDs.Items.Count > 0)
                {
                    // The items are plain AvailableTerminal objects, so DisplayMember makes the
                    // combo box show each item's Description.
                    cboMultiIDs.ValueMember = "MerchantID";
                    cboMultiIDs.DisplayMember = "Description";
                    cboMultiIDs.SelectedIndex = 0;
                }

                // Disables the start button when the list is empty.
                buttonStart.Enabled = (cboMultiIDs.Items.Count > 0);

            }
            else
            {
                cboMultiIDs.Visible = false;
                LabelMerchantIDVisible = true;
            }

            lblMerchantNo.Visible = LabelMerchantIDVisible;
            nudMerchantNo.Visible = LabelMerchantIDVisible;
            lblDescription.Visible = LabelMerchantIDVisible;

        }

        /// <summary>
        /// Reads the semicolon-separated Belrirex customer list from settings. Blank parts are
        /// skipped and underscores become spaces, so "A_B;;C" gives the entries "A B" and "C".
        /// </summary>
        private void FillComboItems()
        {
            // Get them from config
            cboMultiIDs.Items.Clear();
            string strCustomers = Settings.Default.BelrirexCustomerId;
            if (!string.IsNullOrEmpty(strCustomers))
            {
                string[] arrCustomers = strCustomers.Split(';');
                foreach (string cust in arrCustomers)
                {
                    if (!string.IsNullOrWhiteSpace(cust))
                    {
                        string descr = cust.Replace('_', ' ');
                        cboMultiIDs.Items.Add(descr);
                    }
                }

                if (cboMultiIDs.Items.Count > 0)
                {
                    cboMultiIDs.SelectedIndex = 0;
                }
            }
        }

        private void PerformBelrirexReconciliation()
        {
            // New type of terminals ( new cloud services )
            BelrirexHelper helper = new BelrirexHelper();
            helper.PerformReconciliation(this, cboMultiIDs.Text);

            // Saves and prints only if the printout text gained content while the helper ran,
            // since buttonStart_Click emptied it beforehand.
            if (_testText != string.Empty)
            {
                SaveReconciliation(TerminalType.Belrirex);               
                PrintReceipt();               
            }
        }

        private void PerformVerifoneReconciliation()
        {
            VerifoneHelper helper = new VerifoneHelper();
            helper.PerformReconciliation(this, cboMultiIDs.Text);
        }

        private void PerformWorldlineReconciliation()
        {
            WorldlineHelper helper = new WorldlineHelper();
            // Takes the merchant id and physical id from the AvailableTerminal chosen in the
            // Worldline list.
            AvailableTerminal terminal = (AvailableTerminal)cboMultiIDs.SelectedItem;
            helper.PerformReconciliation(this, terminal.MerchantID, terminal.PayTerminalPhysicalID);
        }

        public void EnableButtonStart(bool enable)
        {
            this.buttonStart.Enabled = enable;
        }
      
        /// <summary>
        /// Maps a terminal type to the number stored in the Reconciliation table. Nets, which
        /// FinishReconciliation saves, falls to the default and is stored as 0.
        /// </summary>
        private Int16 GetOpusTerminalType(TerminalType terminalType)
        {
            switch (terminalType)
            {
                case TerminalType.Verifone:
                    return 6;
                case TerminalType.Belrirex:
                    return 7;
                case TerminalType.Worldline:
                    return 8;
                default:
                    return 0;
            }
        }        

        /// <summary>
        /// Inserts one row with the run's start time, the mapped terminal number and the full text
        /// box contents as the receipt. The returned data set is not used.
        /// </summary>
        public void SaveReconciliation(TerminalType terminalType)
        {
            string command = "INSERT INTO Reconciliation (Date, TerminalType, Receipt) VALUES (@Date, @TerminalType, @Receipt)";
            
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@Date", _reconciliationTime));
            parameters.Add(new SqlParameter("@TerminalType", GetOpusTerminalType(terminalType)));
            parameters.Add(new SqlParameter("@Receipt", this.richTextBox1.Text));
            
            DataSet ds = DatabaseFactory.ExecuteDataSet(command, null, parameters);
        }

        /// <summary>
        /// Looks up the link row for a logical terminal and returns the BusinessID of the first row
        /// found. When no row exists it returns false and leaves businessID unchanged.
        /// </summary>
        private bool HasLinkToBusiness(int logicalID, ref int businessID)
        {
            string cmd = "SELECT * FROM PayTerminalLink WHERE PTLogicalID = @PTLogicalID";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@PTLogicalID", logicalID));

            DataSet ds = DatabaseFactory.ExecuteDataSet(cmd, null, parameters);
            
            if (ds.Tables[0].Rows.Count == 0)
            { 
                return false;
            }
            else
            {
                businessID = (int)ds.Tables[0].Rows[0]["BusinessID"];
            }

            return true;
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            // always clean up the terminal
            if (null != _terminal)
            {
                _terminal.Dispose();
                _terminal = null;
            }

            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// One Worldline combo entry. For a fixed terminal Description is just the company name;
        /// otherwise it is the merchant id, a space and the name, so "123" and "Shop" give "123
        /// Shop".
        /// </summary>
        private class AvailableTerminal
        {
            public string CompanyName;
            public string MerchantID;
            public bool Single;
            public int PayTerminalPhysicalID;

            public string Description
            {
                get
                {
                    if (Single)
                    {
                        return CompanyName;
                    }
                    return MerchantID + " " + CompanyName;
                }
            }
        }
    }
}
