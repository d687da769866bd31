/*
 * A price-maintenance form that shows a grid of price lists above a grid of prices and leaves all
 * data work to whoever subscribes to its events. The buttons and the grid double-click only raise
 * events. The enabled state of the two save buttons doubles as the "unsaved changes" flags:
 * SetModified_PriceLists and SetModified_PriceList set them, and Save and OkToLeave read them. On
 * load the buttons and grid editing are tied to permissions on entity 109. Closing asks whether to
 * save when either flag is set, and Save runs SavePriceLists before SavePriceList.
 */
namespace OPUS.UI.Main {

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

  /// <summary>
  /// Form for maintaining price lists and their prices.
  /// </summary>
  public partial class frmPriceList : OPUS.UI.General.frmBase {
    /// <summary>
    /// Each event is raised only when a handler is attached, so the form does nothing for these
    /// actions if no subscriber is present.
    /// </summary>
    public event NewPriceListDelegate NewPriceList;
    public event SavePriceListsDelegate SavePriceLists;
    public event DeletePriceListDelegate DeletePriceList;
    public event SavePriceListDelegate SavePriceList;
    public event ShowfrmPricesWindowDelegate ShowfrmPrices;

    public delegate void NewPriceListDelegate();
    /// <summary>
    /// The bool results feed Save: true means the subscriber saved successfully, and false blocks
    /// the form from closing when the user chose to save.
    /// </summary>
    public delegate bool SavePriceListsDelegate();
    public delegate void DeletePriceListDelegate();
    public delegate bool SavePriceListDelegate();
    /// <summary>
    /// The grid's double-click arguments are passed on unchanged, so the subscriber can tell which
    /// cell and row were clicked.
    /// </summary>
    public delegate void ShowfrmPricesWindowDelegate(DoubleClickCellEventArgs e);

    /// <summary>
    /// Initializes a new instance of the <see cref="frmPriceList"/> class.
    /// </summary>
    public frmPriceList() {
      //
      // Required for Windows Form Designer support
      //
      InitializeComponent();

      // Translate runs straight after InitializeComponent, so the caption strings and
      // column-header fields are filled before the constructor returns.
      Translate();

      // Scroll the grid immediately while the scroll thumb is dragged
      this.GrdPriceList.UltraGrid.DisplayLayout.ScrollStyle = ScrollStyle.Immediate;

      // The context menu is built here because it is not part of the designer layout. It has one
      // item, which _grdPriceList_MouseClick shows for VAT cells.
      deleteItem = new MenuItem(Properties.Resources.frmRecordTexts_ClearValue);
      ctxMenu = new ContextMenu(new MenuItem[1] { deleteItem });
    }

    #region Access to inner controls
    /// <summary>
    /// Read-only accessors that expose the designer controls, so code outside the form can fill the
    /// grids and drop-downs and hook their events.
    /// </summary>
    public OPUS.UI.Components.OpusUltraGrid GrdPriceLists {
      get { return _grdPriceLists; }
    }
    public OPUS.UI.Components.OpusUltraGrid GrdPriceList {
      get { return _grdPriceList; }
    }
    public UltraDropDown VATDropDown {
      get { return _VATDropDown; }
    }
    public UltraDropDown PriceGroupsDropDown {
      get { return _priceGroupsDropDown; }
    }
    public UltraDropDown SurfacePickerDropDown {
      get { return _surfacePickerDropDown; }
    }
    public UltraDropDown CategoryDropDown {
      get { return _categoryDropDown; }
    }
    public OPUS.UI.General.OpusButton CmdNew {
      get { return _cmdNew; }
    }
    public OPUS.UI.General.OpusButton CmdSave {
      get { return _cmdSave; }
    }
    public OPUS.UI.General.OpusButton CmdSavePriceList {
      get { return _cmdSavePriceList; }
    }
    public OPUS.UI.General.OpusButton CmdClose {
      get { return _cmdClose; }
    }
    public OPUS.UI.General.OpusButton CmdFilter {
      get { return _cmdFilter; }
    }
    public OPUS.UI.General.OpusButton CmdDelete {
      get { return _cmdDelete; }
    }
    public OPUS.UI.General.OpusButton CmdPrint {
      get { return _cmdPrint; }
    }
    public OPUS.UI.General.OpusButton CmdExcel {
      get { return _cmdExcel; }
    }
    public OPUS.UI.General.OpusButton CmdRedo {
      get { return _cmdRedo; }
    }
    public OPUS.UI.General.OpusButton CmdUndo {
      get { return _cmdUndo; }
    }
    public OPUS.UI.General.OpusButton CmdSearch {
      get { return _cmdSearch; }
    }
    public OPUS.UI.General.OpusButton CmdToolBox {
      get { return _cmdToolBox; }
    }

    public MenuItem DeleteItem {
      get { return deleteItem; }
    }

    /// <summary>
    /// Holds the cell found under the pointer on the last right-click in the price grid. It may be
    /// null or a non-VAT cell if that click did not open the menu.
    /// </summary>
    public UltraGridCell DeleteCell {
      get { return deleteCell; }
    }
    #endregion

    #region Resource Variables
    // columns in grdSelector
    public string _col_Name = "";
    /// <summary>
    /// These start empty and are filled from resources by Translate. Their values are the localized
    /// header texts for the two grids.
    /// </summary>
    public string _col_Startdate = "";
    public string _col_Active = "";
    public string _col_Defaultlist = "";
    // columns in grdPriceList
    public string _col_Groups = "";
    public string _col_Pricecode = "";
    public string _col_Description = "";
    public string _col_Low = "";
    public string _col_Medium = "";
    public string _col_High = "";
    public string _col_Own = "";
    public string _col_Vat = "";
    public string _col_Pricegroup = "";
    public string _col_Surface = "";
    public string _col_Isperhour = "";
    public string _grdPriceList_Text = "";
    /// <summary>
    /// Message texts for a failed save and for the save-before-leaving question. Translate sets
    /// both.
    /// </summary>
    string _resSaveFailed = "";
    string _resSaveChangesQuestion = "";
    #endregion

    #region Form events
    /// <summary>
    /// Places the form at the origin and, when it has a parent, sizes it to the parent's client
    /// area. It then clears both modified flags and finally applies permissions.
    /// </summary>
    private void frmPriceList_Load(object sender, EventArgs e) {
      // Add location and dimensions
      this.Location = new System.Drawing.Point(0, 0);
      // Without a parent the size from the designer is kept.
      if (this.Parent != null) {
        this.Width = this.Parent.ClientRectangle.Width;
        this.Height = this.Parent.ClientRectangle.Height;
      }
      // Clearing the flags first means the form opens with New enabled and Save disabled, as long
      // as the user has the matching permission.
      this.SetModified_PriceLists(false);
      this.SetModified_PriceList(false);
      SetPermissions();
    }

    /// <summary>
    /// Registers each button with the PermissionProvider for entity 109 and the level it needs:
    /// Write for New, Save and New list; Modify for Save list, price groups and the toolbox; Admin
    /// for both deletes. It then sets the price grid's add, update and delete rights from the same
    /// three levels.
    /// </summary>
    private void SetPermissions() {
      try {
        // pricelist - entity = 109
        PermissionProvider.SetState(CmdNew, true);
        PermissionProvider.SetEntity(CmdNew, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(CmdNew, OPUS.Main.Permission.Write);

        PermissionProvider.SetState(CmdSave, true);
        PermissionProvider.SetEntity(CmdSave, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(CmdSave, OPUS.Main.Permission.Write);

        PermissionProvider.SetState(CmdDelete, true);
        PermissionProvider.SetEntity(CmdDelete, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(CmdDelete, OPUS.Main.Permission.Admin);

        PermissionProvider.SetState(_cmdNewPriceList, true);
        PermissionProvider.SetEntity(_cmdNewPriceList, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(_cmdNewPriceList, OPUS.Main.Permission.Write);

        PermissionProvider.SetState(_cmdSavePriceList, true);
        PermissionProvider.SetEntity(_cmdSavePriceList, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(_cmdSavePriceList, OPUS.Main.Permission.Modify);

        PermissionProvider.SetState(_cmdDeletePriceList, true);
        PermissionProvider.SetEntity(_cmdDeletePriceList, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(_cmdDeletePriceList, OPUS.Main.Permission.Admin);

        PermissionProvider.SetState(cmdPriceGroups, true);
        PermissionProvider.SetEntity(cmdPriceGroups, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(cmdPriceGroups, OPUS.Main.Permission.Modify);

        // toolbox
        PermissionProvider.SetState(_cmdToolBox, true);
        PermissionProvider.SetEntity(_cmdToolBox, OPUS.Main.Entity._109_pricelist);
        PermissionProvider.SetPermission(_cmdToolBox, OPUS.Main.Permission.Modify);

        // Adding new price rows needs Write access.
        if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity._109_pricelist, OPUS.Main.Permission.Write))
          this.GrdPriceList.UltraGrid.DisplayLayout.Override.AllowAddNew = AllowAddNew.Yes;
        else
          this.GrdPriceList.UltraGrid.DisplayLayout.Override.AllowAddNew = AllowAddNew.No;

        // Editing existing rows needs Modify access. The work field's read-only setting is kept in
        // step with the grid's AllowUpdate.
        if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity._109_pricelist, OPUS.Main.Permission.Modify)) {
          this.GrdPriceList.WorkField.ReadOnly = false;
          this.GrdPriceList.UltraGrid.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True;
        } else {
          this.GrdPriceList.WorkField.ReadOnly = true;
          this.GrdPriceList.UltraGrid.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False;
        }

        // Deleting rows needs Admin access.
        if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity._109_pricelist, OPUS.Main.Permission.Admin))
          this.GrdPriceList.UltraGrid.DisplayLayout.Override.AllowDelete = DefaultableBoolean.True;
        else
          this.GrdPriceList.UltraGrid.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False;
      } catch (Exception ex) {
        // If any step fails, the steps after it are skipped and HandleError reports the exception.
        HandleError(ex);
      }
    }

    /// <summary>
    /// Closing is cancelled whenever OkToLeave returns false, that is, when the user cancels or the
    /// chosen save fails.
    /// </summary>
    private void frmPriceList_FormClosing(object sender, FormClosingEventArgs e) {
      if (!OkToLeave()) {
        e.Cancel = true;
        return;
      }
    }

    private void frmPriceList_KeyDown(object sender, KeyEventArgs e) {
      // F1 opens the help topic for this form.
      if (e.KeyCode == Keys.F1)
        HelpActivator.ShowHelp(this, "130"); //pricelist
    }
    #endregion Form events

    #region Command Button events
    /// <summary>
    /// Each of these handlers raises its event if a handler is attached. Exceptions thrown by a
    /// subscriber are reported through HandleError instead of escaping the click.
    /// </summary>
    private void _cmdNewPriceList_Click(object sender, EventArgs e) {
      try {
        if (NewPriceList != null)
          NewPriceList();
      } catch (Exception ex) {
        HandleError(ex);
      }
    }

    private void _cmdSavePriceList_Click(object sender, EventArgs e) {
      try {
        if (SavePriceList != null)
          SavePriceList();
      } catch (Exception ex) {
        HandleError(ex);
      }
    }

    private void _cmdDeletePriceList_Click(object sender, EventArgs e) {
      try {
        if (DeletePriceList != null)
          DeletePriceList();
      } catch (Exception ex) {
        HandleError(ex);
      }
    }

    /// <summary>
    /// Raises <see cref="ShowfrmPrices"/> when a cell in the price grid is
    /// double-clicked and the user may modify price lists.
    /// </summary>
    /// <param name="sender">The sender.</param>
    /// <param name="e">The <see cref="Infragistics.Win.UltraWinGrid.DoubleClickCellEventArgs"/> instance containing the event data.</param>
    private void UltraGrid_DoubleClickCell(object sender, DoubleClickCellEventArgs e) {
      try {
        // Without Modify access the double-click is ignored, so no prices window is requested.
        if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity._109_pricelist, OPUS.Main.Permission.Modify)) {
          if (ShowfrmPrices != null)
            ShowfrmPrices(e);
        }
      } catch (Exception ex) {
        HandleError(ex);
      }
    }
    #endregion Command Button events

    #region ToolBar button events (Undo and Redo)
    /// <summary>
    /// These two handlers are wired in the designer, but their buttons are hidden there.
    /// </summary>
    private void _cmdUndo_Click(object sender, EventArgs e) {
      Undo();
    }

    private void _cmdRedo_Click(object sender, EventArgs e) {
      Redo();
    }

    #endregion ToolBar button events

    #region Translation
    /// <summary>
    /// Translates this instance.
    /// </summary>
    public override void Translate() {
      // A failure partway through is only written to Trace. Any strings not yet assigned keep
      // their previous values, which are empty on the first call.
      try {
        this.Text = Properties.Resources.frmPriceList_Text;
        _cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
        _grdPriceLists.Text = Properties.Resources.frmPriceList_grdPriceListSelector_Text;
        // The price grid's caption text is stored in a field rather than applied to the control
        // here.
        _grdPriceList_Text = Properties.Resources.frmPriceList_PriceListGrid_Text;
        // buttons
        cmdPriceGroups.Text = Properties.Resources.cmdPriceGroups_Text;
        cmdPrices.Text = Properties.Resources.frmPriceList_cmdPrices_text;
        // columns in grdSelector
        _col_Active = Properties.Resources.frmPriceList_grdSelector_Col_Active;
        _col_Defaultlist = Properties.Resources.frmPriceList_grdSelector_Col_DefaultList;
        _col_Description = Properties.Resources.frmPriceList_grdPrices_Col_Description;
        _col_Groups = Properties.Resources.frmPriceList_grdPrices_Col_Groups;
        _col_High = Properties.Resources.ResText_High;
        _col_Isperhour = Properties.Resources.frmPriceList_grdPrices_Col_Isperhour;
        _col_Low = Properties.Resources.ResText_Low;
        _col_Medium = Properties.Resources.frmPriceList_grdPrices_Col_Medium;
        _col_Name = Properties.Resources.frmPriceList_grdSelector_Col_Name;
        _col_Own = Properties.Resources.frmPriceList_grdPrices_Col_Own;
        _col_Pricecode = Properties.Resources.frmPriceList_grdPrices_Col_Pricecode;
        _col_Pricegroup = Properties.Resources.frmPriceList_grdPrices_Col_Pricegroup;
        _col_Startdate = Properties.Resources.frmPriceList_grdSelector_Col_Startdate;
        _col_Surface = Properties.Resources.frmPriceList_grdPrices_Col_Surface;
        _col_Vat = Properties.Resources.frmPriceList_grdPrices_Col_Vat;

        //ToolTips
        toolTip.SetToolTip(this._cmdNewPriceList, Properties.Resources.frmPriceList_cmdNewPricelist_tooltip);
        toolTip.SetToolTip(this._cmdDeletePriceList, Properties.Resources.frmPriceList_cmdDeletePricelist_tooltip);
        toolTip.SetToolTip(this._cmdSavePriceList, Properties.Resources.frmPriceList_cmdSavePricelist_tooltip);

        toolTip.SetToolTip(this._cmdNew, Properties.Resources.frmPriceList_cmdNew_tooltip);
        toolTip.SetToolTip(this._cmdSave, Properties.Resources.frmPriceList_cmdSave_tooltip);
        toolTip.SetToolTip(this._cmdDelete, Properties.Resources.frmPriceList_cmdDelete_tooltip);
        toolTip.SetToolTip(this._cmdPrint, Properties.Resources.frmPriceList_cmdPrint_tooltip);
        toolTip.SetToolTip(this._cmdSearch, Properties.Resources.frmPriceList_cmdSearch_tooltip);
        toolTip.SetToolTip(this._cmdFilter, Properties.Resources.frmPriceList_cmdFilter_tooltip);
        toolTip.SetToolTip(this.cmdFilterLists, Properties.Resources.frmPriceList_cmdFilter_tooltip);
        toolTip.SetToolTip(this._cmdExcel, Properties.Resources.frmPriceList_cmdExcel_tooltip);
        toolTip.SetToolTip(this.cmdPriceGroups, Properties.Resources.frmPriceList_cmdPriceGroups_tooltip);
        toolTip.SetToolTip(this._cmdToolBox, Properties.Resources.frmPriceListToolBox_Text);

        // messages
        _resSaveFailed = Properties.Resources.frmPriceList_SaveFailed;
        // The resource text holds the two characters backslash and n. They are turned into a real
        // line break, so "Save?\\nData changed" shows on two lines.
        _resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");
      } catch (Exception ex) {
        Trace.WriteLine("Exception: " + ex.Message);
      }
    }
    #endregion Translation

    #region Misc methods
    private void mnuGridPrices_Opening(object sender, System.ComponentModel.CancelEventArgs e) {
      // only if there is an active cell
      if (this.GrdPriceList.UltraGrid.ActiveCell != null) {
        this.deleteItem.Visible = false;
        UltraGridCell cell = this.GrdPriceList.UltraGrid.ActiveCell;
        if (cell.Column.Style == ColumnStyle.DropDownList)
          if (cell.Column.ToString() == "VAT_ID")
            this.deleteItem.Visible = true;
      }
    }

    /// <summary>
    /// On a right-click, finds the grid cell under the pointer and remembers it in deleteCell. The
    /// context menu opens only for drop-down-list cells in the VAT_ID column.
    /// </summary>
    private void _grdPriceList_MouseClick(object sender, MouseEventArgs e) {
      if (e.Button == MouseButtons.Right) {
        try {
          // Hit-testing the layout's UI element at the click point finds whatever is under the
          // pointer. GetContext returns null when that element is not part of a cell, such as a
          // header or empty space.
          UIElement el = this._grdPriceList.UltraGrid.DisplayLayout.UIElement.ElementFromPoint(e.Location);
          deleteCell = (UltraGridCell)el.GetContext(typeof(UltraGridCell));

          if (deleteCell != null && deleteCell.Column.Style == ColumnStyle.DropDownList)
            if (deleteCell.Column.ToString() == "VAT_ID") {
              // Any exception during hit-testing is swallowed, so in that case no menu appears.
              ctxMenu.Show(this._grdPriceList, e.Location);
            }
        } catch {
        }
      }
    }

    private void _cmdNew_Click(object sender, EventArgs e) {
    }

    /// <summary>
    /// Saves pending changes and returns true only if both parts succeed. A part whose save button
    /// is disabled has nothing pending and counts as saved. A pending part with no subscriber
    /// counts as not saved. The wait cursor is always restored in finally.
    /// </summary>
    private bool Save() {
      bool saved = false;

      Cursor crsr = Cursor.Current;
      Cursor.Current = Cursors.WaitCursor;
      try {
        // if pricelist modified, save first pricelist
        bool listsaved = false;
        // The list part is saved first by raising SavePriceLists.
        if (this._cmdSavePriceList.Enabled) {
          if (SavePriceLists != null)
            listsaved = SavePriceLists();
        } else {
          listsaved = true;
        }

        // then save the price
        bool itemsaved = false;
        // The prices part is saved next, whether or not the list part succeeded.
        if (this._cmdSave.Enabled) {
          if (SavePriceList != null)
            itemsaved = SavePriceList();
        } else {
          itemsaved = true;  // allow leaving the form
        }
        // if both successful, reset modified state
        saved = (listsaved && itemsaved);
        // After a full success only the price grid's New and Save buttons are reset here.
        if (saved)
          this.SetModified_PriceList(false);
      } catch (Exception ex) {
        // A thrown exception is reported with the save-failed message, and the method returns
        // false.
        this.HandleError(ex, _resSaveFailed);
        // something went wrong
        saved = false;
      } finally {
        Cursor.Current = crsr;
      }
      return saved;
    }

    private void Undo() {
    }

    private void Redo() {
    }

    /// <summary>
    /// Returns whether the form may close. If nothing is pending, it returns true without asking.
    /// </summary>
    private bool OkToLeave() {
      bool ok = true;

      try {
        // Either enabled save button counts as pending work.
        if ((this._cmdSavePriceList.Enabled) || (this._cmdSave.Enabled)) {
          // Yes closes only if Save succeeds. No lets the form close without saving. Cancel, or
          // any other result, keeps the form open.
          DialogResult dlgRes = UserMessage.ShowWarningQuestionCancel(this, _resSaveChangesQuestion);
          if (dlgRes == DialogResult.Yes) {
            ok = this.Save();
          } else if (dlgRes == DialogResult.No) {
            this.Undo();
          } else {
            ok = false;
          }
        }
      } catch (Exception ex) {
        // If the prompt or its handling throws, the error is reported and ok stays true, so the
        // form still closes.
        this.HandleError(ex);
      }
      return ok;
    }

    /// <summary>
    /// Modified disables New list and enables Save list, and not modified does the reverse. Without
    /// Modify access the call leaves both buttons as they are.
    /// </summary>
    public void SetModified_PriceLists(bool modified) {
      if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity._109_pricelist, OPUS.Main.Permission.Modify)) {
        this._cmdNewPriceList.Enabled = !modified;
        this._cmdSavePriceList.Enabled = modified;
      }
    }

    /// <summary>
    /// The same toggle for the price buttons, gated on Write access instead of Modify.
    /// </summary>
    public void SetModified_PriceList(bool modified) {
      if (OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity._109_pricelist, OPUS.Main.Permission.Write)) {
        this._cmdNew.Enabled = !modified;
        this._cmdSave.Enabled = modified;
      }
    }

    #region Buttondisplay events
    private void cmdPriceGroups_Click(object sender, EventArgs e) {
      // Opens the price-group editor modally, owned by this form.
      frmPriceGroup f = new frmPriceGroup();
      f.ShowDialog(this);
    }

    private void cmdPrices_Click(object sender, EventArgs e) {
      // Opens the prices window modally with the arguments false and an empty Guid, and with no
      // owner form.
      frmPrices f = new frmPrices(false, System.Guid.Empty);
      f.ShowDialog();
    }
    #endregion
    #endregion Misc methods

    #region Initialization

    private void frmPriceList_FormClosed(object sender, FormClosedEventArgs e) {
      // Passes IsStartedFromElderix, which the caller may set before showing the form. It defaults to
      // false.
      OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix);
    }

    #endregion initialization    
  }
}
