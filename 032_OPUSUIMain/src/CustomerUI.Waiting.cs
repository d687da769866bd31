// Moved unchanged from CustomerUI.cs; waits for: frmInvoicingReferenceNumber (the KID/OCR reference-number dialog) stands nowhere
using OPUS.Data.Main;
using OPUS.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public partial class CustomerUI : OPUS.UI.General.CustomerUIBase
    {
        // The statement of InitializeComponent that wires the handler below.
        private void WaitingHandlers_InitializeComponent()
        {
            this.frmCustomer.InvoicingRefNo_Click += new EventHandler(cmdInvoicingRefNo_Click);
        }

        private void cmdInvoicingRefNo_Click(object sender, EventArgs e)
        {
            bool fixRefNoCh = true;

            string aar = "";
            string patNo = "";
            // Builds a yyMMdd date stamp: on 7 March 2024 the year "2024" gives "24", so the stamp
            // is "240307".
            aar = DateTime.Today.Year.ToString().Substring(2, 2) + DateTime.Today.Month.ToString("00") + DateTime.Today.Day.ToString("00");

            if (this.frmCustomerBase.txtFirmBaseNo.TextLength != 0)
            {

                try
                {
                    // Only checks that the text parses as an int; the parsed value is discarded. A
                    // value containing a dash fails this check, so the Replace below only matters
                    // for text that int.Parse accepts.
                    int fbase = int.Parse(this.frmCustomerBase.txtFirmBaseNo.Text);
                }
                catch
                {
                    fixRefNoCh = false;
                    OPUS.UI.General.UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_Warn_PatNoNotNumeric);
                    return;
                }

                // Strips dashes, left-pads with eight zeros and keeps the last eight characters:
                // "12-34" becomes "0000000012345"?? no, "000000001234", trimmed to "00001234". A
                // base number longer than eight digits loses its leading digits.
                patNo = "00000000" + this.frmCustomerBase.txtFirmBaseNo.Text.Replace("-", "").Trim();
                
                if (patNo.Length > 8)
                    patNo = patNo.Substring(patNo.Length - 8, 8);
            }
            else
            {
                fixRefNoCh = false;
                OPUS.UI.General.UserMessage.ShowError("Save the patient to retrieve a customernumber");
                return;
            }

            if (fixRefNoCh)
            {
                var iRefNo = new OPUS.UI.Main.frmInvoicingReferenceNumber(aar, patNo);
                // The dialog may dispose itself in its constructor, so it is only shown while
                // still alive.
                if (!iRefNo.IsDisposed && DialogResult.OK == iRefNo.ShowDialog())
                {
                    if (bmActor.Position >= 0)
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;
                        // An existing reference number is never overwritten; the dialog result is
                        // only stored when the column is still null.
                        if (drv.Row["InvoicingRefNo"] == DBNull.Value)
                        {
                            drv.Row["InvoicingRefNo"] = iRefNo._refNo;
                            _dirty = true;
                        }
                    }
                }
            }
        }
    }
}
