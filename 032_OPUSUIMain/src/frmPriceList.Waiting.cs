// frmPriceList's Prices button: it opens frmPrices, which is another version's price screen (SurfaceIndex,
// GeneralSettingProperties/GeneralPermissions, Entities.Price, TreatmentCodeType stand nowhere). Left out with its designer statement;
// both go back when frmPrices builds.
  using System;
  using System.Diagnostics;
  using System.Windows.Forms;
  using OPUS.BusinessLogic;
  using OPUS.BusinessLogic.Controllers;
  using OPUS.Global;
  using OPUS.UI.General;
  using Infragistics.Win.UltraWinGrid;
  using Infragistics.Win;
  using ColumnStyle = Infragistics.Win.UltraWinGrid.ColumnStyle;

namespace OPUS.UI.Main
{
  public partial class frmPriceList : OPUS.UI.General.frmBase
    {
    private void cmdPrices_Click(object sender, EventArgs e) {
      // Opens the price editor without any preset record (Guid.Empty).
      frmPrices f = new frmPrices(false, System.Guid.Empty);
      f.ShowDialog();
    }

        // frmPriceList.Designer.cs, InitializeComponent (line 355)
        private void WaitingHandlers_InitializeComponent()
        {
            this.cmdPrices.Click += new System.EventHandler(this.cmdPrices_Click);
        }
    }
}
