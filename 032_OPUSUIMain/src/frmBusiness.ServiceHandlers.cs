/*
 * Event handlers for the business settings form. Most handlers pass the event to a matching method
 * of the form and send any exception to HandleError, so a failure is reported instead of escaping
 * the event. A few handlers change controls directly. The export file type decides whether a
 * folder path can be entered. The folder picker pushes its choice into the data binding. The
 * Munter clinic id is kept to digits both while typing and after pasting. A registered company
 * forces the Norwegian registration checkbox on. SetSFMCheckbox sets up the SFM checkbox from the
 * active user's SfmAdmin flag.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	internal partial class frmBusiness : OPUS.UI.Main.frmMainActor
	{
		#region "Events"

		private void cmdCertificateInfo_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.CertificateInfo_Click(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cmdAddCertificate_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.AddCertificate_Click(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cmdDeleteCertificate_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.DeleteCertificate_Click(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void txtCertificatePasswordKey_TextChanged(object sender, System.EventArgs e)
		{
			try
			{
				this.CertificatePasswordKey_TextChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void btnCeckConnectivity_Click(object sender, System.EventArgs e)
		{
			try
			{
				// The cursor is reset on both the success and the failure path, so a failed
				// connectivity test does not leave the wait cursor showing.
				this.Cursor = Cursors.WaitCursor;
				this.testConnection_Click(sender, e);
				this.Cursor = Cursors.Default;
			}
			catch (Exception ex)
			{
				this.Cursor = Cursors.Default;
				this.HandleError(ex);
			}
		}

		private void btnTestRoundTrip_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.Cursor = Cursors.WaitCursor;
				this.testRoundTrip_Click(sender, e);
				this.Cursor = Cursors.Default;
			}
			catch (Exception ex)
			{
				this.Cursor = Cursors.Default;
				this.HandleError(ex);
			}
		}



		private void cboAvailablePT_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				this.cboAvailablePT_IndexChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cboExportFileType_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				// The export-type logic runs first, and then control state is chosen by comparing
				// the combo text with each format's resource string.
				this.cboExportFileType_IndexChanged(sender, e);
				
				#region "Set controls state according to Export File Type choice"

				if (this.cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatCredicare)
				{
					this.txtExportFilePath.Text = string.Empty;
					this.txtExportFilePath.Enabled = false;
					this.cmdSelectFolder.Enabled = false;
					this.chkRollbackFeesForCredicare.Visible = true;
				}
				else if (this.cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatSveaFinans || 
						this.cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatPayzmart || 
						this.cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatPayEx || 
						this.cboExportFileType.Text == OPUS.BusinessLogic.Properties.Resources.ExportFormatRivr)
				{
					// These four formats also use no export folder, and the Credicare-only
					// checkbox is hidden.
					this.txtExportFilePath.Text = string.Empty;
					this.txtExportFilePath.Enabled = false;
					this.cmdSelectFolder.Enabled = false;
					this.chkRollbackFeesForCredicare.Visible = false;
				}
				else
				{
					// For any other format the path box is enabled again but keeps whatever text
					// it already had.
					this.txtExportFilePath.Enabled = true;
					this.cmdSelectFolder.Enabled = true;
					this.chkRollbackFeesForCredicare.Visible = false;
				}

				#endregion
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cmdSelectFolder_Click(object sender, EventArgs e)
		{
			// The dialog starts at the current path, and its result is not checked, so the text
			// box always receives whatever SelectedPath holds after the dialog closes.
			this.folderBrowserDialog1.SelectedPath = this.txtExportFilePath.Text;
			this.folderBrowserDialog1.ShowDialog();

			this.txtExportFilePath.Text = this.folderBrowserDialog1.SelectedPath;
			// WriteValue pushes the new text into the bound data source right away, and the guard
			// skips this when the box has no binding.
			if (this.txtExportFilePath.DataBindings.Count > 0)
			{
				this.txtExportFilePath.DataBindings[0].WriteValue();
			}
		}

		private void txtExportFilePath_TextChanged(object sender, EventArgs e)
		{
			try
			{
				this.txtExportFilePath_Text(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cboInvoiceExportStatus_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				this.cboInvoiceExportStatus_IndexChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cboExtendedChildDental_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				this.cboExtendedChildDental_IndexChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void cboSpecialCounty_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				this.cboSpecialCounty_IndexChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void txtClinicNo_KeyPress(System.Object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			try
			{
				this.txtClinicNo_KeyPressed(sender, e);
			}
			catch (System.Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void chkRegistratedCompany_CheckedChanged(object sender, EventArgs e)
		{
			// This only applies when the Norwegian checkbox is shown. Checking the registered
			// company box ticks and locks it. Unchecking unlocks it but leaves it ticked.
			if (this.chkNorwegianRegisteredCompany.Visible)
			{
				if (this.chkRegistratedCompany.Checked)
				{
					this.chkNorwegianRegisteredCompany.Checked = true;
					this.chkNorwegianRegisteredCompany.Enabled = false;
				}
				else
					chkNorwegianRegisteredCompany.Enabled = true;
			}
		}

		private void txtMunterClinicId_KeyPress(object sender, KeyPressEventArgs e)
		{
			// Setting Handled to true drops the keystroke, so only digits and control keys such as
			// backspace get through: '7' is accepted and 'a' is rejected.
			e.Handled = !(char.IsDigit(e.KeyChar)) && !(char.IsControl(e.KeyChar));
		}

		/// <summary>
		/// This catches text that never passes through KeyPress, such as pasted text, and strips it
		/// down to digits.
		/// </summary>
		private void txtMunterClinicId_TextChanged(object sender, EventArgs e)
		{
			string text;
			string digits;

			text = this.txtMunterClinicId.Text;
			digits = this.GetDigits(text);

			// The text is rewritten only when something was removed, for example "12a3" becomes
			// "123". Setting Text raises this handler again, but then digits equals text, so it
			// stops.
			if (digits != text)
			{
				this.txtMunterClinicId.Text = digits;
				// Writes the cleaned value to the first binding at once so the data source never
				// holds the non-digit text.
				this.txtMunterClinicId.DataBindings[0].WriteValue();
			}
		}

		/// <summary>
		/// Returns, in their original order, the characters of s for which char.IsDigit is true.
		/// This includes Unicode decimal digits, not just ASCII. An empty string gives an empty
		/// string.
		/// </summary>
		private string GetDigits(string s)
		{
			string digits;
			char c;

			digits = "";

			foreach (char currentLoopVariable in s)
			{
				c = currentLoopVariable;
				if (char.IsDigit(c))
					digits = digits + c.ToString();
			}

			return digits;
		}

		private void cboSmsSupplier_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				this.cboSmsSupplier_IndexChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void txtChildAllowance_TextChanged(object sender, EventArgs e)
		{
			try
			{
				this.ChildAllowance_TextChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void txtKelaId_TextChanged(object sender, EventArgs e)
		{
			try
			{
				this.KelaId_TextChanged(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		/// <summary>
		/// Debit and credit radio buttons share OptCardType_Changed, so both directions of a
		/// card-type switch run the same logic.
		/// </summary>
		private void OptDebitCard_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				this.OptCardType_Changed(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

		private void OptCreditCard_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				this.OptCardType_Changed(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}		
		}

		private void chkSFM_Click(object sender, EventArgs e)
		{
			try
			{
				this.ChkSFM_Click(sender, e);
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}

	#endregion

		/// <summary>
		/// For non-admins the checkbox stays visible and enabled, but AutoCheck false stops clicks
		/// from toggling it. Grey text and a tooltip mark it as not editable. Admins get it
		/// enabled, and it is made visible in both cases.
		/// </summary>
		private void SetSFMCheckbox()
		{
			try
			{
				if (_opusGlobal.ActiveUser.SfmAdmin)
				{
					this.chkSFM.Enabled = true;
				}
				else
				{
					this.chkSFM.AutoCheck = false;
					this.chkSFM.ForeColor = SystemColors.GrayText;
					this.toolTip.SetToolTip(this.chkSFM, OPUS.UI.Main.Properties.Resources.frmBusiness_chkSFMTooltip);
				}

				this.chkSFM.Visible = true;
			}
			catch (Exception ex)
			{
				this.HandleError(ex);
			}
		}
	}
}
