/*
 * Drives the pay-terminal progress dialog from any thread. Each public setter re-invokes itself on
 * the UI thread when InvokeRequired, then moves the buttons and fields into one of the states a
 * wrapper steps through. InitiateControls sets the start state, with OK and Cancel shown but
 * disabled and Close hidden. EnableCompletion, EnableCancel and EnableClose then choose which of
 * OK, Cancel and Close can be used. OK records approval and closes with DialogResult.OK, while
 * Cancel clears approval and may raise CancelRequested; after the dialog ends, callers read
 * TransactionApproved and ControlNumber.
 */
using System;
using System.Windows.Forms;

namespace OPUS.PayTerminals
{
    /// <summary>
    /// Progress dialog shared by the pay-terminal wrappers (SwedbankPay, Belrirex, Worldline, Point,
    /// Verifone): a header line, the terminal's display text, a control-number field and the
    /// OK/Cancel/Close buttons the wrappers switch on and off while a transaction runs.
    /// Cancel ends the dialog with DialogResult.Cancel (a wrapper's FormClosing handler may keep it
    /// open); with raiseCancelRequested it first raises CancelRequested so the wrapper can ask the
    /// terminal to cancel.
    /// </summary>
    public partial class frmPayTerminal : Form
    {
        /// <summary>
        /// Fixed at construction and read only by cmdCancel_Click.
        /// </summary>
        private readonly bool _raiseCancelRequested;
        /// <summary>
        /// Set only by OK and cleared by Cancel and InitiateControls; it is read through
        /// TransactionApproved.
        /// </summary>
        private bool _transactionApproved;

        public event EventHandler CancelRequested;

        /// <summary>
        /// These delegate shapes let each setter marshal itself, with its own arguments, through
        /// Invoke.
        /// </summary>
        private delegate void StringValueDelegate(string value);
        private delegate void DoubleBoolDelegate(bool value1, bool value2);
        private delegate void SetBoolValueDelegate(bool value);

        public frmPayTerminal(bool raiseCancelRequested)
        {
            _raiseCancelRequested = raiseCancelRequested;
            InitializeComponent();
            // Passes the designer's Text, so the title stays the form name until a wrapper calls
            // InitiateControls with its own title; this call also sets the start state.
            InitiateControls(Text);
        }

        public string ControlNumber
        {
            // Meant to be read once the user has finished. It is empty unless the field was shown
            // and filled, because InitiateControls clears it.
            get { return txtCtrlNo.Text; }
        }

        public void InitiateControls(string title)
        {
            // Invoke blocks the worker thread until the UI thread has run the method, so the
            // change is complete when the call returns.
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(InitiateControls), title);
                return;
            }
            Text = title;
            lblInfo.Text = "";
            txtDisplay.Text = "";
            txtCtrlNo.Text = "";
            _transactionApproved = false;

            txtCtrlNo.Visible = false;
            lblContrNo.Visible = false;

            // Cancel and Close sit at the same spot in the designer. Every state method keeps at
            // most one of them visible, and here that is Cancel.
            cmdCancel.Visible = true;
            cmdCancel.Enabled = false;

            cmdOK.Visible = true;
            cmdOK.Enabled = false;

            cmdClose.Visible = false;
        }

        public void Information(string info)
        {
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(Information), info);
                return;
            }
            lblInfo.Text = info;
        }

        public void DisplayText(string text)
        {
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(DisplayText), text);
                return;
            }
            // Appends rather than replaces, so callers add their own line breaks; ClearText
            // empties the box.
            txtDisplay.AppendText(text);
        }

        public void ShowWarning(string text)
        {
            if (InvokeRequired)
            {
                Invoke(new StringValueDelegate(ShowWarning), text);
                return;
            }
            // The box is modal on the UI thread, so a worker that calls this waits, through
            // Invoke, until the user dismisses it.
            MessageBox.Show(this, text, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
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
        /// Hides (true) or shows the completion controls: OK and the control-number field.
        /// </summary>
        public void HideControls(bool hide)
        {
            if (InvokeRequired)
            {
                Invoke(new SetBoolValueDelegate(HideControls), hide);
                return;
            }
            cmdOK.Visible = !hide;
            // The field stays visible only if it already was, so false restores OK but does not
            // restore the field. Example: with the field hidden, HideControls(false) shows OK and
            // leaves the field hidden.
            txtCtrlNo.Visible = !hide && txtCtrlNo.Visible;
            // The label always follows the field.
            lblContrNo.Visible = txtCtrlNo.Visible;
        }

        public void EnableCompletion(bool cancelButton, bool ctrFields)
        {
            if (InvokeRequired)
            {
                Invoke(new DoubleBoolDelegate(EnableCompletion), cancelButton, ctrFields);
                return;
            }
            // Close is hidden first so it cannot sit on top of Cancel, which shares its spot.
            cmdClose.Visible = false;

            cmdCancel.Visible = cancelButton;
            cmdCancel.Enabled = cancelButton;

            lblContrNo.Visible = ctrFields;
            txtCtrlNo.Visible = ctrFields;

            cmdOK.Visible = true;
            // OK is enabled in every completion state; only Cancel and the control-number field
            // vary between calls.
            cmdOK.Enabled = true;
        }

        /// <summary>
        /// Leaves only the close button, for finished, failed or rejected operations.
        /// </summary>
        public void EnableClose()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(EnableClose));
                return;
            }
            txtCtrlNo.Visible = false;
            lblContrNo.Visible = false;
            cmdCancel.Visible = false;
            cmdOK.Visible = false;

            cmdClose.Visible = true;
            cmdClose.Enabled = true;
        }

        public void EnableCancel(bool value)
        {
            if (InvokeRequired)
            {
                Invoke(new SetBoolValueDelegate(EnableCancel), value);
                return;
            }
            // Gives a cancel-only state while the terminal works, or a state with no buttons at
            // all when value is false.
            cmdOK.Visible = false;
            cmdClose.Visible = false;

            cmdCancel.Visible = value;
            cmdCancel.Enabled = value;
        }

        public void DisableCancel()
        {
            EnableCancel(false);
        }

        public bool TransactionApproved()
        {
            return _transactionApproved;
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            // The flag is set before Close, so a FormClosing handler already sees the approval.
            _transactionApproved = true;
            DialogResult = DialogResult.OK;
            Close();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            _transactionApproved = false;
            if (_raiseCancelRequested)
            {
                // CancelRequested handlers run inside this click, before the dialog closes.
                CancelRequested?.Invoke(this, EventArgs.Empty);
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            // Leaves _transactionApproved unchanged, so callers decide the outcome by
            // TransactionApproved.
            Close();
        }
    }
}
