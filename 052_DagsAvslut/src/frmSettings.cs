/*
 * Lets the user choose a payment terminal type and edit each vendor's connection values, which are
 * loaded from and saved to Settings.Default. The constructor fills the controls from the stored
 * values. Choosing a terminal type shows only that vendor's panel. On OK, a Belrirex choice is
 * first checked against the terminal through BelrirexHelper, which also returns the sales
 * locations stored as the customer ID. A failed check clears _belrirexSettingsOK so that
 * FormClosing keeps the dialog open; otherwise all values are written and saved.
 */
using System;
using System.Windows.Forms;
using DagsAvslut.Properties;

namespace DagsAvslut
{
	public partial class frmSettings : Form
	{
        /// <summary>
        /// Holds sales locations read from the terminal, or is empty in simple mode. Only a Belrirex
        /// check replaces the saved value.
        /// </summary>
        string _belrirexCustomerID = "";
        /// <summary>
        /// FormClosing reads this to cancel the OK button's automatic close while a Belrirex check
        /// has failed.
        /// </summary>
        private bool _belrirexSettingsOK = true;

		public frmSettings()
		{
			InitializeComponent();
			FillComboTerminalType();
            FillBelrirexSimpleOrMulti();
			FillComboBelrirexTerminal();
            FillBelrirexSettings();
            FillVerifoneSettings();
            // At most one vendor panel is visible at a time. The Verifone panel (at 152) is
            // therefore moved onto the Belrirex slot (at 46), and the form is shortened by roughly
            // the height of the row that is freed.
            this.Height -= 110;
            tableVerifone.Top = tableBelrirex.Top;
            // This runs last, so resource strings replace captions the fill steps set, including
            // the address label that the Belrirex combo's handler may already have changed.
            Translate();
		}

        private void Translate()
        {
            this.Text = Properties.Resources.frmMain_Text;
            this.lblTerminalType.Text = Properties.Resources.frmSettings_TerminalType + ":";
            this.grpBelrirexMode.Text = Properties.Resources.frmSettings_Mode;
            this.rbBelrirexSimple.Text = Properties.Resources.frmSettings_Simple;
            this.rbBelrirexMulti.Text = Properties.Resources.frmSettings_Multi;
            this.lblBelrirexIPAddressOrComPort.Text = Properties.Resources.frmSettings_IpAddress + ":";
            this.grpBelrirex.Text = Properties.Resources.frmSettings_BelrirexSettings;

            this.grpVerifoneMode.Text = Properties.Resources.frmSettings_Mode;
            this.rbVerifoneSimple.Text = Properties.Resources.frmSettings_Simple;
            this.rbVerifoneMulti.Text = Properties.Resources.frmSettings_Multi;
            this.lblVerifoneIPAddress.Text = Properties.Resources.frmSettings_IpAddress + ":";
            this.grpVerifone.Text = Properties.Resources.frmSettings_VerifoneSettings;

            this.btnSave.Text = Properties.Resources.frmSettings_btnSave;
            this.btnCancel.Text = Properties.Resources.frmSettings_btnCancel;

        }

        private void FillVerifoneSettings()
        {
            txtVerifoneIPAddress.Text = Settings.Default.VerifoneIPAddress;
            if (Settings.Default.VerifoneIsSimple)
                rbVerifoneSimple.Checked = true;
            else
                rbVerifoneMulti.Checked = true;
        }

        private void FillBelrirexSettings()
        {
            _belrirexCustomerID = Settings.Default.BelrirexCustomerId;
            this.txtBelrirexIPAddressOrComPort.Text = Settings.Default.BelrirexIPAddressOrComPort;
        }

		private void FillComboTerminalType()
		{
            cboTerminalType.Items.Add("Nets");
            cboTerminalType.Items.Add("Belrirex");
            cboTerminalType.Items.Add("Verifone");
            cboTerminalType.Items.Add("Worldline");
			int terminalType = Settings.Default.TerminalType;
            // Values outside 0–3 fall back to index 0. For example, a stored 4 or -1 selects
            // "Nets". Setting SelectedIndex here raises cboTerminalType_SelectedIndexChanged,
            // which sets which panel is visible.
            if (terminalType <= -1 || terminalType > 3)
                this.cboTerminalType.SelectedIndex = 0;
			else
				this.cboTerminalType.SelectedIndex = terminalType;
		}
		private void FillComboBelrirexTerminal()
		{
			this.cboBelrirexTerminal.Items.Add("ICT250");
			this.cboBelrirexTerminal.Items.Add("IPP350");
			int belrirexTerminal = Settings.Default.BelrirexTerminal;
            // Only indexes 0 and 1 exist, so a stored 2 falls back to 0. The assignment raises the
            // handler that picks the label for the address box.
            if (belrirexTerminal <= -1 || belrirexTerminal > 1)
				this.cboBelrirexTerminal.SelectedIndex = 0;
			else
				this.cboBelrirexTerminal.SelectedIndex = belrirexTerminal;
        }

        private void FillBelrirexSimpleOrMulti()
        {
			if (Settings.Default.IsSimple) 
				this.rbBelrirexSimple.Checked = true;
			else
				this.rbBelrirexMulti.Checked = true;
        }

		/// <summary>
		/// btnSave has DialogResult OK, so an early return does not stop the close. FormClosing
		/// stops it through _belrirexSettingsOK.
		/// </summary>
		private void btnSave_Click(object sender, EventArgs e)
		{
            // Index 1 is "Belrirex" in the order FillComboTerminalType adds its items. Other types
            // skip verification.
            if (cboTerminalType.SelectedIndex == 1)
            {
                if (!VerifyBelrirexSettings(txtBelrirexIPAddressOrComPort.Text))
                    return;
            }

            // Every vendor's values are saved whatever type is chosen, but only Belrirex is
            // verified.
            Settings.Default.TerminalType = this.cboTerminalType.SelectedIndex;
			// IsSimple holds the Belrirex radio pair; Verifone's mode is saved separately in
			// VerifoneIsSimple.
			Settings.Default.IsSimple = this.rbBelrirexSimple.Checked;
            // After a successful check this is the newly built location string. For other terminal
            // types it is the value loaded at start.
            Settings.Default.BelrirexCustomerId = _belrirexCustomerID;
            Settings.Default.BelrirexIPAddressOrComPort = this.txtBelrirexIPAddressOrComPort.Text;
			Settings.Default.BelrirexTerminal = this.cboBelrirexTerminal.SelectedIndex;
            Settings.Default.VerifoneIPAddress = this.txtVerifoneIPAddress.Text;
            Settings.Default.VerifoneIsSimple = this.rbVerifoneSimple.Checked;
			Settings.Default.Save();
		}

		private void cboTerminalType_SelectedIndexChanged(object sender, EventArgs e)
		{
            // Hiding both panels first means Nets (0) and Worldline (3) show no vendor panel.
            tableBelrirex.Hide();
            tableVerifone.Hide();
            if (cboTerminalType.SelectedIndex == 1)
                tableBelrirex.Show();
            else if (cboTerminalType.SelectedIndex == 2)
                tableVerifone.Show();
		}

		private void cboBelrirexTerminal_SelectedIndexChanged(object sender, EventArgs e)
		{
			// Index 0 gets the IP-address label and every other index the COM-port label, both for
			// the same text box. These texts are fixed here, not taken from resources.
			if (cboBelrirexTerminal.SelectedIndex == 0)
				this.lblBelrirexIPAddressOrComPort.Text = "IP adress:";
			else
				this.lblBelrirexIPAddressOrComPort.Text = "COM port:";

		}

		private bool VerifyBelrirexSettings(string ipAddressOrComPort)
		{
            // The flag is cleared first, so every early return leaves FormClosing cancelling the
            // close. Only the end of the method sets it back.
            _belrirexSettingsOK = false;
			Cursor.Current = Cursors.WaitCursor;
			var helper = new BelrirexHelper();
			// A null result means the terminal could not be read. An empty list means the terminal
			// runs in simple mode, and a non-empty one means multi.
			var results = helper.GetSalesLocations(ipAddressOrComPort);
			Cursor.Current = Cursors.Default;

			if (results == null)
			{
                DialogService.ShowError("Kan inte hämta inställningar från terminalen.\nVänligen försök igen.");
				return false;
			}
			if (results.Count == 0 && rbBelrirexMulti.Checked)
			{
                DialogService.ShowError("Terminalen är inställd för enkel.\nInställningen i dagsavlut kommer att ändras till enkel.\nVänligen försök igen.");
				// The radio is switched to match the terminal, but the method still fails, so the
				// user has to press OK again to save.
				this.rbBelrirexSimple.Checked = true;
				return false;
			}
			if (results.Count != 0 && rbBelrirexSimple.Checked)
			{
				DialogService.ShowError("Terminalen är inställd för multi.\nInställningen i dagsavlut kommer att ändras till multi.\nVänligen försök igen.");
				this.rbBelrirexMulti.Checked = true;
				return false;
			}
            // This is reset so that simple mode (an empty list) stores an empty customer ID.
            _belrirexCustomerID = "";
			if (results != null && results.Count > 0)
			{
				string customerID = "";
				foreach (var item in results)
				{
					// Each location adds key_value, trims trailing whitespace and appends a
					// semicolon. For example, locations (A,1) and (B,2) give "A_1;B_2;".
					customerID += item.key + "_" + item.value;
					customerID = customerID.TrimEnd() + ";";
				}
				_belrirexCustomerID = customerID;
			}
            _belrirexSettingsOK = true;
            return true;
		}

		private void frmSettings_FormClosing(object sender, FormClosingEventArgs e)
		{
            // A failed Belrirex check cancels this close. The flag is then reset, so the next
            // close, such as Cancel or the title-bar button, goes through unless another check
            // fails.
            e.Cancel = !CanCloseForm();
            _belrirexSettingsOK = true;
		}

        private bool CanCloseForm()
        {
            return _belrirexSettingsOK;
        }
    }
}
