/*
 * Builds the new-pricelist dialog from its designer layout, then replaces the designer captions
 * with resource strings in Translate. Pressing Tab in the start-date picker moves focus straight
 * to the source pricelist combo in the other group box.
 */
namespace OPUS.UI.Main {
	using System;
	using System.Windows.Forms;
	using static OPUS.DataAccess.DBManager;
	using OPUS.UI.General;
	public partial class frmNewPricelist : frmBase {
		public frmNewPricelist() {
			this.InitializeComponent();
			// Must run after InitializeComponent, because it writes to controls that only exist
			// once that call has created them.
			this.Translate();
		}
		private void Translate() {
			try {
				this.Text = Properties.Resources.frmNewPriceList_Text;
				this.lblName.Text = Properties.Resources.frmNewPriceList_lblName_Text;
				this.lblStartDate.Text = Properties.Resources.frmNewPriceList_lblStartDate_Text;
				this.lblSourceList.Text = Properties.Resources.frmNewPriceList_lblSourceList_Text;
				this.lblIncrease.Text = Properties.Resources.frmNewPriceList_lblIncrease_Text;
				this.gprGeneral.Text = Properties.Resources.frmNewPriceList_grpGeneral_Text;
				this.grpSource.Text = Properties.Resources.frmNewPriceList_grpSources_Text;
				this.cmdOk.Text = General.Properties.Resources.cmdOK_Text;
				this.cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
				// This caption is read from the General library's resources, not from this
				// project's.
				this.lblRounding.Text = OPUS.UI.General.Properties.Resources.frmNewPriceList_lblRounding_Text;
				this.chkOpenPrices.Text = Properties.Resources.frmNewPriceList_ChkOpenPrices_Text;
			} catch (Exception ex) {
				this.HandleError(ex);
			}
		}

		private void dtmStartDate_KeyDown(object sender, KeyEventArgs e) {
			// Any other key falls through to the picker's normal handling.
			if (e.KeyCode == Keys.Tab) {
				this.cmbSourceList.Focus();
			}
		}
	}
}
