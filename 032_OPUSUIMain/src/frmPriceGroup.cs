/*
 * Lets the user edit price groups in a grid bound to a DataSet fetched from the main web service.
 * Editing a cell enables Save, and selecting rows enables Delete. Save and Delete send only the
 * changed rows to the service and then reload the whole set. OK sends the changes without
 * reloading and closes. Closing while changes are pending asks the user whether to save, discard
 * them or stay.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Components;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
  public class frmPriceGroup : OPUS.UI.General.frmBase
  {
    /// <summary>
    /// Holds the DataSet bound to the grid. SaveData can replace it with a freshly loaded copy, so
    /// code must read this field each time rather than keep its own reference.
    /// </summary>
    private System.Data.DataSet   _priceGroupDS = null;
    private OPUS.UI.General.ButtonPanel buttonPanel1;
    private OPUS.UI.Components.OpusUltraGrid opusUltraGrid1;
    private OPUS.UI.General.OpusButton cmdCancel;

    /// <summary>
    /// Set by Translate and shown by ConfirmClose. It stays empty if Translate fails.
    /// </summary>
    private string                _resSaveChangesQuestion  = "";

    public frmPriceGroup()
    {
      InitializeComponent();
      // The handlers are attached before the DataSource is set, so the layout handler is in place
      // when the grid is first bound.
      opusUltraGrid1.UltraGrid.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(opusUltraGrid1_InitializeLayout);
      opusUltraGrid1.NewRowRequested            += new OPUS.UI.Components.NewRowRequestedEventHandler(opusUltraGrid1_NewRowRequested);
      opusUltraGrid1.UltraGrid.AfterCellUpdate  += new Infragistics.Win.UltraWinGrid.CellEventHandler(opusUltraGrid1_AfterCellUpdate);
      opusUltraGrid1.UltraGrid.AfterSelectChange += new Infragistics.Win.UltraWinGrid.AfterSelectChangeEventHandler(opusUltraGrid1_AfterSelectChange);
      
      // Get the price groups from the main web service
      _priceGroupDS = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPriceGroups();
      // Bind the UltraWinGrid to display the primary table of the DataSet
      opusUltraGrid1.UltraGrid.DataSource = _priceGroupDS;
      Translate();
    }

    #region Member form Events

    /// <summary>
    /// Save and Delete start disabled until an edit or a row selection enables them.
    /// </summary>
    private void frmPriceGroup_Load(object sender, EventArgs e)
    {
      buttonPanel1.Save_Button.Enabled  = false;
      buttonPanel1.Delete_Button.Enabled = false;
    }

    #endregion

    #region Control Events

    private void opusUltraGrid1_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
    {
      e.Layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn;
      // The hidden columns stay in the DataSet, so their values still travel with the saved
      // changes.
      e.Layout.Bands[0].Columns["PriceGroupID"].Hidden              = true;
      e.Layout.Bands[0].Columns["TS_PriceGroup"].Hidden              = true;

      e.Layout.Bands[0].Columns["PriceGroupName"].Header.Caption        = Resources.frmPriceGroup_Col_Name;
      e.Layout.Bands[0].Columns["PriceGroupDescription"].Header.Caption = Resources.frmPriceGroup_Col_Description;
    }

    private void opusUltraGrid1_NewRowRequested(object sender, EventArgs e)
    {
      opusUltraGrid1_NewRowRequested();
    }

    /// <summary>
    /// Shared by the grid's NewRowRequested event and the New button.
    /// </summary>
    private void opusUltraGrid1_NewRowRequested()
    {
      // Add New row
      opusUltraGrid1.UltraGrid.Rows.Band.AddNew();
    }

    private void opusUltraGrid1_AfterCellUpdate(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e)
    {
      // Any cell edit enables Save. Only Save or Delete disable it again.
      buttonPanel1.Save_Button.Enabled = true;
    }

    private void opusUltraGrid1_AfterSelectChange(object sender, Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs e)
    {
      Infragistics.Win.UltraWinGrid.Selected activeSelected = opusUltraGrid1.UltraGrid.Selected;

      // Delete is enabled only while at least one row is selected.
      if (activeSelected.Rows.Count == 0)
      {
        buttonPanel1.Delete_Button.Enabled = false;
      }
      else
      {
        buttonPanel1.Delete_Button.Enabled = true;
      }
    }

    private void buttonPanel1_NewButton_Click(object sender, System.EventArgs e)
    {
      opusUltraGrid1_NewRowRequested();
      // Save is enabled right away, because the added row is already a pending change before any
      // cell is edited.
      buttonPanel1.Save_Button.Enabled = true;
    }

    private void buttonPanel1_OKButton_Click(object sender, System.EventArgs e)
    {
      SaveData(false);
      // SaveData(false) leaves the changes pending in the DataSet. Rejecting them here makes
      // ConfirmClose see no changes during Close, so no prompt appears.
      _priceGroupDS.RejectChanges();
      this.DialogResult = DialogResult.OK;
      this.Close();
    }

    private void buttonPanel1_PrintButton_Click(object sender, System.EventArgs e)
    {
      opusUltraGrid1.UltraGrid.Print();
    }

    private void buttonPanel1_SaveButton_Click(object sender, System.EventArgs e)
    {
      SaveData(true);
      buttonPanel1.Save_Button.Enabled = false;
    }

    private void buttonPanel1_CancelButton_Click(object sender, System.EventArgs e)
    {
      this.DialogResult = DialogResult.Cancel;
      this.Close();
    }

    /// <summary>
    /// cmdCancel is the form's CancelButton, so Escape also lands here. Close still runs the
    /// FormClosing check.
    /// </summary>
    private void cmdCancel_Click(object sender, System.EventArgs e)
    {
      this.DialogResult = DialogResult.Cancel;
      this.Close();
    }

    private void buttonPanel1_DeleteButton_Click(object sender, System.EventArgs e)
    {
      // Deletions are saved and the data is reloaded at once, so they are never left pending.
      opusUltraGrid1.UltraGrid.DeleteSelectedRows();
      SaveData(true);
      buttonPanel1.Save_Button.Enabled = false;
    }

    private void frmPriceGroup_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
    {
      // Cancelling the event keeps the form open when the user picks Cancel in the save prompt.
      if (!ConfirmClose()) e.Cancel = true;
    }

    #endregion

    #region Methods

    /// <summary>
    /// Does nothing without changes. Only the rows from GetChanges are sent. With updateData true
    /// the set is reloaded and rebound, which clears the pending state. With false the local
    /// changes stay pending.
    /// </summary>
    private void SaveData(bool updateData)
    {
      if (_priceGroupDS.HasChanges())
      {
        OPUS.Global.OpusGlobal.Instance().MainWebService.SavePriceGroupDynamic(_priceGroupDS.GetChanges());

        if (updateData == true)
        {
          _priceGroupDS = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPriceGroups();
          opusUltraGrid1.UltraGrid.DataSource = _priceGroupDS;
        }
      }
    }

    /// <summary>
    /// Returns true at once when nothing changed. Yes saves without reloading, No discards the
    /// edits by closing, and any other answer returns false.
    /// </summary>
    private bool ConfirmClose()
    {
      bool confirmClose = true;

      if (_priceGroupDS.HasChanges())
      {
        DialogResult result;
        result = UserMessage.ShowWarningQuestionCancel(this, _resSaveChangesQuestion);

        if (result == DialogResult.Yes)
          SaveData(false);
        else if (result != DialogResult.No)
          confirmClose = false;
      }
      return confirmClose;
    }

    private void Translate()
    {
      try
      {
        // Title 
        this.Text             = Resources.frmPriceGroup_Text;

        // Confirm close
        _resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");
      }
      catch (Exception ex)
      {
        // Errors are traced and passed to HandleError instead of stopping the constructor.
        Trace.WriteLine("Exception: " + ex.Message);
        HandleError(ex);
      }
    }
    #endregion

    #region Windows Form Designer generated code
    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      this.buttonPanel1 = new OPUS.UI.General.ButtonPanel();
      this.opusUltraGrid1 = new OPUS.UI.Components.OpusUltraGrid();
      this.cmdCancel = new OPUS.UI.General.OpusButton();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      this.SuspendLayout();
      // 
      // buttonPanel1
      // 
      this.buttonPanel1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right));
      this.buttonPanel1.BackColor = System.Drawing.Color.Transparent;
      this.buttonPanel1.Location = new System.Drawing.Point(3, 259);
      this.buttonPanel1.Name = "buttonPanel1";
      this.buttonPanel1.NavigationButtonsVisible = false;
      this.buttonPanel1.Size = new System.Drawing.Size(359, 32);
      this.buttonPanel1.TabIndex = 0;
      this.buttonPanel1.ToolButtonVisible = false;
      this.buttonPanel1.CancelButton_Click += new System.EventHandler(this.buttonPanel1_CancelButton_Click);
      this.buttonPanel1.PrintButton_Click += new System.EventHandler(this.buttonPanel1_PrintButton_Click);
      this.buttonPanel1.NewButton_Click += new System.EventHandler(this.buttonPanel1_NewButton_Click);
      this.buttonPanel1.DeleteButton_Click += new System.EventHandler(this.buttonPanel1_DeleteButton_Click);
      this.buttonPanel1.OKButton_Click += new System.EventHandler(this.buttonPanel1_OKButton_Click);
      this.buttonPanel1.SaveButton_Click += new System.EventHandler(this.buttonPanel1_SaveButton_Click);
      // 
      // opusUltraGrid1
      // 
      this.opusUltraGrid1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
      this.opusUltraGrid1.Location = new System.Drawing.Point(3, 5);
      this.opusUltraGrid1.Name = "opusUltraGrid1";
      this.opusUltraGrid1.Size = new System.Drawing.Size(352, 248);
      this.opusUltraGrid1.TabIndex = 1;
      this.opusUltraGrid1.UseWorkField = true;
      // 
      // cmdCancel
      // 
      this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
      this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
      this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Abort;
      this.cmdCancel.DockingControl = null;
      this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.OPUS);
      this.cmdCancel.Location = new System.Drawing.Point(294, 264);
      this.cmdCancel.Name = "cmdCancel";
      this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.Full);
      this.cmdCancel.Size = new System.Drawing.Size(41, 23);
      this.cmdCancel.TabIndex = 11;
      this.cmdCancel.Text = "Esc";
      this.cmdCancel.UseVisualStyleBackColor = false;
      this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
      // 
      // frmPriceGroup
      // 
      this.CancelButton = this.cmdCancel;
      this.ClientSize = new System.Drawing.Size(359, 294);
      this.Controls.Add(this.opusUltraGrid1);
      this.Controls.Add(this.buttonPanel1);
      this.Controls.Add(this.cmdCancel);
      this.Name = "frmPriceGroup";
      this.Text = "Edit pricegroups";
      this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPriceGroup_FormClosing);
      this.Load += new System.EventHandler(this.frmPriceGroup_Load);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      this.ResumeLayout(false);

    }
		#endregion
  }
}
