/*
 * Fixed-size tool-window dialog with a checked list box above OK and Cancel buttons. The
 * constructor builds the controls, then swaps the button captions and title for localized text.
 * The three controls are exposed read-only, and the form attaches no handlers of its own, so code
 * outside it fills the list and reacts to the buttons.
 */
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
  public class frmFilter : frmBase
  {
    private System.Windows.Forms.CheckedListBox _chkFilterBox;
    private OpusButton _cmdOk;
    private OpusButton _cmdCancel;
  
    public frmFilter()
    {
      //
      // Required for Windows Form Designer support
      //
      InitializeComponent();

      // Must follow InitializeComponent, because Translate writes to controls that are still null
      // before then.
      Translate();
    }
    
    public System.Windows.Forms.CheckedListBox FilterCheckedListBox
    {
      get
      {
        return _chkFilterBox;
      }
    }

    public OpusButton CmdOk
    {
      get
      {
        return _cmdOk;
      }
    }

    public OpusButton CmdCancel
    {
      get
      {
        return _cmdCancel;
      }
    }

    #region Windows Form Designer generated code
    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      this._chkFilterBox = new System.Windows.Forms.CheckedListBox();
      this._cmdOk = new OpusButton();
      this._cmdCancel = new OpusButton();
      this.SuspendLayout();
      // 
      // _chkFilterBox
      // 
      this._chkFilterBox.Location = new System.Drawing.Point(0, 0);
      this._chkFilterBox.Name = "_chkFilterBox";
      this._chkFilterBox.Size = new System.Drawing.Size(288, 214);
      this._chkFilterBox.TabIndex = 0;
      // 
      // _cmdOk
      // 
      this._cmdOk.DockingControl = null;
      this._cmdOk.Location = new System.Drawing.Point(208, 224);
      this._cmdOk.Name = "_cmdOk";
      this._cmdOk.Size = new System.Drawing.Size(80, 32);
      this._cmdOk.TabIndex = 0;
      this._cmdOk.Text = "&Ok";
      // 
      // _cmdCancel
      // 
      this._cmdCancel.DockingControl = null;
      this._cmdCancel.Location = new System.Drawing.Point(128, 224);
      this._cmdCancel.Name = "_cmdCancel";
      this._cmdCancel.Size = new System.Drawing.Size(80, 32);
      this._cmdCancel.TabIndex = 2;
      this._cmdCancel.Text = "&Cancel";
      // 
      // frmFilter
      // 
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.ClientSize = new System.Drawing.Size(292, 266);
      this.Controls.Add(this._cmdCancel);
      this.Controls.Add(this._cmdOk);
      this.Controls.Add(this._chkFilterBox);
      this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
      this.Name = "frmFilter";
      this.Text = "Filterdialog";
      this.ResumeLayout(false);

    }
    #endregion

    #region Translate
    private void Translate() 
    {
    try
		{
			this._cmdOk.Text = GetString("cmdOk_Text", "&Ok",false);
			this._cmdCancel.Text = GetString("cmdCancel_Text", "&Cancel",false);
			// The title is set last, so if an earlier lookup throws, the designer title stays in
			// place.
			this.Text = OPUS.UI.Main.Properties.Resources.frmFilter_Text;
		}
		catch
		{
		}
    }
    #endregion
  }
}
