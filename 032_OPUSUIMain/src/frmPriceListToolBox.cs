/*
 * Provides the small fixed dialog for customizing the price list view. It holds a checked list of
 * two column options, VAT and price group, and a single Close button that closes the dialog with
 * DialogResult.OK. Callers reach both controls through the CmdOk and ToolCheckBox properties.
 */
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Main;

namespace OPUS.UI.Main {
  public class frmPriceListToolBox : frmBase {
    private OpusCheckedListBox opusCheckedListBox1;
    private OpusButton _cmdClose;

    private void InitializeComponent() {
      this.opusCheckedListBox1 = new OpusCheckedListBox();
      this._cmdClose = new OpusButton();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      this.SuspendLayout();
      // 
      // opusCheckedListBox1
      // 
      this.opusCheckedListBox1.Items.AddRange(new object[] {
            Resources.frmPriceList_grdPrices_Col_Vat,
            Resources.frmPriceList_grdPrices_Col_Pricegroup});
      this.opusCheckedListBox1.Location = new System.Drawing.Point(0, 0);
      this.opusCheckedListBox1.Name = "opusCheckedListBox1";
      this.opusCheckedListBox1.Size = new System.Drawing.Size(194, 124);
      this.opusCheckedListBox1.TabIndex = 0;
      // 
      // _cmdClose
      // 
      this._cmdClose.DialogResult = System.Windows.Forms.DialogResult.OK;
      this._cmdClose.DockingControl = null;
      this.permissionProvider.SetEntity(this._cmdClose, OPUS.Main.Entity.Lists);
      this._cmdClose.HasAccess = true;
      this._cmdClose.Location = new System.Drawing.Point(107, 147);
      this._cmdClose.Name = "_cmdClose";
      this.permissionProvider.SetPermission(this._cmdClose, OPUS.Main.Permission.Update);
      this._cmdClose.Size = new System.Drawing.Size(75, 23);
      this._cmdClose.TabIndex = 1;
      this._cmdClose.Text = "Close";
      this._cmdClose.Click += new System.EventHandler(this._cmdClose_Click);
      // 
      // frmPriceListToolBox
      // 
      this.AcceptButton = this._cmdClose;
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.CancelButton = this._cmdClose;
      this.ClientSize = new System.Drawing.Size(194, 182);
      this.Controls.Add(this._cmdClose);
      this.Controls.Add(this.opusCheckedListBox1);
      this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
      this.MaximizeBox = false;
      this.MinimizeBox = false;
      this.Name = "frmPriceListToolBox";
      this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
      this.Text = "Customize pricelist";
      this.Load += new System.EventHandler(this.frmPriceListToolBox_Load);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      this.ResumeLayout(false);

    }

    public frmPriceListToolBox() {
      this.InitializeComponent();
      // Translate runs after InitializeComponent, so its resource texts replace the designer's
      // fixed captions.
      this.Translate();
    }

    private void frmPriceListToolBox_Load(object sender, System.EventArgs e) {
    }

    public OpusButton CmdOk {
      // The only button is exposed under the name CmdOk, and it closes the dialog with OK.
      get { return this._cmdClose; }
    }

    public OpusCheckedListBox ToolCheckBox {
      get { return this.opusCheckedListBox1; }
    }


    /// <summary>
    /// Because the button also serves as CancelButton, pressing Esc closes the dialog with OK as
    /// well.
    /// </summary>
    private void _cmdClose_Click(object sender, System.EventArgs e) {
     
      this.DialogResult = System.Windows.Forms.DialogResult.OK;
      this.Close();
    }

    public override void Translate() {
      // If a resource lookup fails, the exception is only traced, and the English designer
      // captions remain.
      try {
        this.Text = Resources.frmPriceListToolBox_Text;
        _cmdClose.Text = General.Properties.Resources.cmdClose_Text;
      }
      catch (System.Exception e) {
        System.Diagnostics.Trace.WriteLine("Exception: " + e.Message);
      }
    }
  }
}
