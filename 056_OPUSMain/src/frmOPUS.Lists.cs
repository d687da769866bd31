// The Pricelist and Materials/Bonding/Liner menus (OpenPriceList(false), OpenMaterials(false)) and the Elderix bridge's
// "Pricelist" and materials functions in the competing frmOPUS.TimersAndElderix.Competing.cs (OpenPriceList(true), OpenMaterials(true), which keep the window up). They open 032's price list screen PriceListUI
// (frmPriceList) and its materials register frmMaterials, as MDI children, or as dialogs when showDialog is set.
using System.Windows.Forms;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        /// <summary>Options - All providers > Treatment list: 032's treatment lists (their owners and codes), as a dialog.</summary>
        private void OpenTreatmentList()
        {
            this.Refresh();
            using (var treatmentList = new frmTreatmentList())
            {
                treatmentList.ShowDialog(this);
            }
        }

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

        private void OpenMaterials(bool showDialog)
        {
            this.Refresh();
            frmMaterials materials = new frmMaterials();
            if (showDialog)
            {
                materials.ShowDialog(this);
            }
            else
            {
                materials.MdiParent = this;
                materials.Show();
            }
        }
    }
}
