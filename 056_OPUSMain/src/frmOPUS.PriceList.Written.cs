// Written from its callers (the Pricelist menu: OpenPriceList(false); the Elderix bridge's "Pricelist" function in the
// competing frmOPUS.9.cs: OpenPriceList(true), which keeps the window up): opens 032's price list screen PriceListUI
// (frmPriceList), as an MDI child, or as a dialog when showDialog is set.
using System.Windows.Forms;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenPriceList(bool showDialog)
        {
            this.Refresh();
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                PriceListUI priceListUI = new PriceListUI();
                if (showDialog)
                    priceListUI.DisplayDialog(this);
                else
                    priceListUI.Display(this);
            }
            finally
            {
                Cursor.Current = Cursors.Default;
            }
        }
    }
}
