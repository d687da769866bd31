/*
 * Shows a dialog with one check box per key of a dictionary the caller passes in, mapping each
 * name to a flag. When OK is pressed, the checked states are written back into that same
 * dictionary. On Load the list is rebuilt from the dictionary, and the All box starts checked only
 * when every value is true. Cancel closes without touching the dictionary, so any changes made
 * before OK are discarded.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
  public class frmSelectDatabases : General.frmBase
  {
    #region Fields

    /// <summary>
    /// The caller's dictionary object itself is held, so Ok's writes are what the caller reads once
    /// the dialog returns OK.
    /// </summary>
    private Dictionary<string, bool> _databaseDictionary;
    private General.OpusCheckBox chkAll;
    private General.OpusCheckedListBox chkLst;
    private General.OpusButton cmdOK;
    private General.OpusButton cmdCancel;

    #endregion Fields

    #region Constructors

    /// <summary>
    /// Blocks construction without a dictionary, since every other member uses _databaseDictionary.
    /// </summary>
    private frmSelectDatabases()
    {
      throw new NotSupportedException();
    }

    public frmSelectDatabases(ref Dictionary<String, Boolean> databaseDictionary)
    {
      _databaseDictionary = databaseDictionary;

      InitializeComponent();
      // Must follow InitializeComponent, because it sets text on controls created there.
      Translate();
    }

    #endregion Constructors

    #region Methods

    #region EventHhandling

    private void frmSelectDatabases_Load(object sender, EventArgs e)
    {
      Initialize();
    }

    /// <summary>
    /// Rebuilds the rows in the dictionary's enumeration order. For example, {A:true, B:false} adds
    /// A checked and B unchecked; the running AND ends false, so All stays unchecked. An empty
    /// dictionary leaves the list empty and All unchecked.
    /// </summary>
    private void Initialize()
    {
      if (this.chkLst.Items.Count != 0)
      {
        this.chkLst.Items.Clear();
      }

      // Changing Checked here raises chkAll_CheckedChanged, which can itself call Initialize.
      this.chkAll.Checked = false;

      if (_databaseDictionary.Count != 0)
      {
        //Check all = false if there is an element=false
        bool chkAllChecked = true;

        foreach (KeyValuePair<string, bool> kvp in _databaseDictionary)
        {
          string key = kvp.Key;
          bool value = kvp.Value;
          chkAllChecked &= value;
          this.chkLst.Items.Add(key, value);
        }

        this.chkAll.Checked = chkAllChecked;
      }
    }

    private void cmdOK_Click(object sender, EventArgs e)
    {
      Ok();
    }

    private void Ok()
    {
      try
      {
        // Dictionary keys are unique, so IndexOf finds each item's own row.
        foreach (string value in chkLst.Items)
        {
          int index = chkLst.Items.IndexOf(value);
          bool isChecked = chkLst.GetItemChecked(index);
          _databaseDictionary[value] = isChecked;
        }

        DialogResult = DialogResult.OK;
        Close();
      }
      catch (Exception ex)
      {
        // On failure the error is traced and handed to HandleError. The dialog stays open, and any
        // entries already written stay changed.
        System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
        HandleError(ex);
      }
    }

    private void cmdCancel_Click(object sender, EventArgs e)
    {
      DialogResult = DialogResult.Cancel;
      Close();
    }

    /// <summary>
    /// Checking All checks every row. Unchecking it reloads the rows from the dictionary, so they
    /// return to their last saved states rather than all turning off.
    /// </summary>
    private void chkAll_CheckedChanged(object sender, EventArgs e)
    {
      this.chkLst.CheckAll(this.chkAll.Checked);

      if (!this.chkAll.Checked)
      {
        Initialize();
      }
    }

    #endregion EventHandling

    ///<summary>
    /// Handle form translation
    ///</summary>
    private void Translate()
    {
      // If a resource lookup throws, the designer defaults set in InitializeComponent stay, and
      // the error goes only to the trace.
      try
      {
        this.Text = Properties.Resources.frmSelectDatabases_Text;
        this.cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
        this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
        this.chkAll.Text = Properties.Resources.frmSelectDatabases_chkAll_Text;
      }
      catch (Exception ex)
      {
        System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
      }
    }

    private void InitializeComponent()
    {
      this.chkAll = new General.OpusCheckBox();
      this.chkLst = new General.OpusCheckedListBox();
      this.cmdOK = new General.OpusButton();
      this.cmdCancel = new General.OpusButton();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      this.SuspendLayout();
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
      // chkLst
      //
      this.chkLst.CheckOnClick = true;
      this.chkLst.Location = new System.Drawing.Point(9, 31);
      this.chkLst.Name = "chkLst";
      this.chkLst.Size = new System.Drawing.Size(219, 184);
      this.chkLst.TabIndex = 0;
      //
      // cmdOK
      //
      this.cmdOK.Anchor = AnchorStyles.None;
      this.cmdOK.BackColor = System.Drawing.Color.Transparent;
      this.cmdOK.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.None);
      this.cmdOK.HasAccess = true;
      this.cmdOK.ImeMode = ImeMode.NoControl;
      this.cmdOK.Location = new System.Drawing.Point(64, 230);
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
      this.cmdCancel.Anchor = AnchorStyles.None;
      this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
      this.cmdCancel.DialogResult = DialogResult.Cancel;
      this.cmdCancel.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.None);
      this.cmdCancel.HasAccess = true;
      this.cmdCancel.ImeMode = ImeMode.NoControl;
      this.cmdCancel.Location = new System.Drawing.Point(152, 230);
      this.cmdCancel.Name = "cmdCancel";
      this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
      this.cmdCancel.Size = new System.Drawing.Size(76, 24);
      this.cmdCancel.TabIndex = 125;
      this.cmdCancel.Text = "Cancel";
      this.cmdCancel.UseVisualStyleBackColor = false;
      this.cmdCancel.Click += new EventHandler(this.cmdCancel_Click);
      //
      // frmSelectDatabases
      //
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.CancelButton = this.cmdCancel;
      this.ClientSize = new System.Drawing.Size(237, 262);
      this.Controls.Add(this.chkAll);
      this.Controls.Add(this.cmdOK);
      this.Controls.Add(this.cmdCancel);
      this.Controls.Add(this.chkLst);
      this.FormBorderStyle = FormBorderStyle.FixedSingle;
      this.MaximizeBox = false;
      this.MinimizeBox = false;
      this.Name = "frmSelectDatabases";
      this.StartPosition = FormStartPosition.CenterParent;
      this.Text = "Select databases";
      this.Load += new EventHandler(this.frmSelectDatabases_Load);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      this.ResumeLayout(false);
    }

    #endregion Methods
  }
}
