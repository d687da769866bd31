/*
 * Hosts a check box list dialog whose behaviour lives in a SelectFromCheckedListBoxUI object. Load
 * asks it to fill the controls, toggling All is forwarded to it, and OK asks it to collect the
 * selection. The list and the All box are public fields, so code outside the form can reach them.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
  public class frmSelectFromCheckedListBox : General.frmBase
  {
    private SelectFromCheckedListBoxUI _selectUI;
    public General.OpusCheckedListBox chkLst;
    private General.OpusButton cmdOK;
    private General.OpusButton cmdCancel;
    public General.OpusCheckBox chkAll;

    /// <summary>
    /// Throws so that every instance is built with a SelectFromCheckedListBoxUI, which each handler
    /// calls.
    /// </summary>
    private frmSelectFromCheckedListBox()
    {
      throw new NotSupportedException();
    }

    public frmSelectFromCheckedListBox(SelectFromCheckedListBoxUI selectUI)
    {
      _selectUI = selectUI;
      InitializeComponent();
      Translate();
    }

    private void frmSelectFromCheckedListBox_Load(object sender, EventArgs e)
    {
      _selectUI.Initialize();
    }

    private void cmdOK_Click(object sender, EventArgs e)
    {
      // The form closes only when ReturnSelected reports success; on false it stays open so the
      // selection can be changed.
      if (_selectUI.ReturnSelected())
      {
        DialogResult = DialogResult.OK;
        Close();
      }
    }

    private void cmdCancel_Click(object sender, EventArgs e)
    {
      DialogResult = DialogResult.Cancel;
      Close();
    }

    private void chkAll_CheckedChanged(object sender, EventArgs e)
    {
      _selectUI.CheckAllChanged();
    }

     ///<summary>
     /// Handle form translation
     ///</summary>
     private void Translate()
     {
       try
       {
         this.Text = Properties.Resources.frmSelectFromCheckedListBox_Text;
         this.cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
         this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
         this.chkAll.Text = OPUS.UI.General.Properties.Resources.ResText_All;
       }
       catch (Exception ex)
       {
         System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
       }
     }

    private void InitializeComponent()
    {
      this.chkLst = new General.OpusCheckedListBox();
      this.cmdOK = new General.OpusButton();
      this.cmdCancel = new General.OpusButton();
      this.chkAll = new General.OpusCheckBox();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      this.SuspendLayout();
      //
      // chkLst
      //
      this.chkLst.CheckOnClick = true;
      this.chkLst.Location = new System.Drawing.Point(9, 31);
      this.chkLst.Name = "chkLst";
      this.chkLst.Size = new System.Drawing.Size(230, 199);
      this.chkLst.TabIndex = 0;
      //
      // cmdOK
      //
      this.cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
      this.cmdOK.BackColor = System.Drawing.Color.Transparent;
      this.cmdOK.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.None);
      this.cmdOK.HasAccess = true;
      this.cmdOK.ImeMode = ImeMode.NoControl;
      this.cmdOK.Location = new System.Drawing.Point(74, 235);
      this.cmdOK.Name = "cmdOK";
      this.permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.None);
      this.cmdOK.Size = new System.Drawing.Size(76, 24);
      this.cmdOK.TabIndex = 126;
      this.cmdOK.Text = "OK";
      this.cmdOK.UseVisualStyleBackColor = false;
      this.cmdOK.Click += new EventHandler(this.cmdOK_Click);
      //
      // cmdCancel
      //
      this.cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
      this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
      this.cmdCancel.DialogResult = DialogResult.Cancel;
      this.cmdCancel.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.None);
      this.cmdCancel.HasAccess = true;
      this.cmdCancel.ImeMode = ImeMode.NoControl;
      this.cmdCancel.Location = new System.Drawing.Point(162, 235);
      this.cmdCancel.Name = "cmdCancel";
      this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
      this.cmdCancel.Size = new System.Drawing.Size(76, 24);
      this.cmdCancel.TabIndex = 125;
      this.cmdCancel.Text = "Cancel";
      this.cmdCancel.UseVisualStyleBackColor = false;
      this.cmdCancel.Click += new EventHandler(this.cmdCancel_Click);
      //
      // chkAll
      //
      this.chkAll.DockingControl = null;
      this.chkAll.Location = new System.Drawing.Point(10, 11);
      this.chkAll.Name = "chkAll";
      this.chkAll.Size = new System.Drawing.Size(57, 15);
      this.chkAll.TabIndex = 127;
      this.chkAll.Text = "All";
      this.chkAll.CheckedChanged += new EventHandler(this.chkAll_CheckedChanged);
      //
      // frmSelectFromCheckedListBox
      //
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.CancelButton = this.cmdCancel;
      this.ClientSize = new System.Drawing.Size(249, 262);
      this.Controls.Add(this.chkAll);
      this.Controls.Add(this.cmdOK);
      this.Controls.Add(this.cmdCancel);
      this.Controls.Add(this.chkLst);
      this.FormBorderStyle = FormBorderStyle.FixedDialog;
      this.MaximizeBox = false;
      this.MinimizeBox = false;
      this.Name = "frmSelectFromCheckedListBox";
      this.StartPosition = FormStartPosition.CenterParent;
      this.Text = "frmSelectFromCheckedListBox";
      this.Load += new EventHandler(this.frmSelectFromCheckedListBox_Load);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      this.ResumeLayout(false);
    }
  }
}
