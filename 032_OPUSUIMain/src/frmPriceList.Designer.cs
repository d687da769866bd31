namespace OPUS.UI.Main {

  public partial class frmPriceList {

    private Infragistics.Win.UltraWinGrid.UltraDropDown _VATDropDown;
    private Infragistics.Win.UltraWinGrid.UltraDropDown _priceGroupsDropDown;
    private Infragistics.Win.UltraWinGrid.UltraDropDown _surfacePickerDropDown;
    private Infragistics.Win.UltraWinGrid.UltraDropDown _categoryDropDown;
    private OPUS.UI.General.OpusButton _cmdNew;
    private OPUS.UI.General.OpusButton _cmdClose;
    private OPUS.UI.General.OpusButton _cmdFilter;
    private OPUS.UI.General.OpusButton _cmdPrint;
    private OPUS.UI.General.OpusButton _cmdDelete;
    private OPUS.UI.General.OpusButton _cmdSave;
    private OPUS.UI.General.OpusButton _cmdExcel;
    private OPUS.UI.General.OpusButton _cmdSearch;
    private OPUS.UI.General.OpusButton _cmdUndo;
    private OPUS.UI.General.OpusButton _cmdRedo;
    private OPUS.UI.General.OpusButton _cmdToolBox;
    private OPUS.UI.General.OpusButton _cmdDeletePriceList;
    private System.Windows.Forms.Panel panel1;
    private System.Windows.Forms.SplitContainer splitContainer1;
    private OPUS.UI.Components.OpusUltraGrid _grdPriceLists;
    private OPUS.UI.Components.OpusUltraGrid _grdPriceList;
    private OPUS.UI.General.OpusButton _cmdSavePriceList;
    private OPUS.UI.General.OpusButton _cmdNewPriceList;
    internal OPUS.UI.General.OpusButton cmdPriceGroups;
    private System.ComponentModel.IContainer components = null;
    internal OPUS.UI.General.OpusButton cmdPrices;

    internal OPUS.UI.General.OpusButton cmdFilterLists;
    public bool IsStartedFromElderix = false;

    private System.Windows.Forms.ContextMenu ctxMenu;
    private System.Windows.Forms.MenuItem deleteItem;
    private Infragistics.Win.UltraWinGrid.UltraGridCell deleteCell;

    #region Windows Form Designer generated code

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent() {
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPriceList));
      this._VATDropDown = new Infragistics.Win.UltraWinGrid.UltraDropDown();
      this._priceGroupsDropDown = new Infragistics.Win.UltraWinGrid.UltraDropDown();
      this._surfacePickerDropDown = new Infragistics.Win.UltraWinGrid.UltraDropDown();
      this._categoryDropDown = new Infragistics.Win.UltraWinGrid.UltraDropDown();
      this._cmdNew = new OPUS.UI.General.OpusButton();
      this._cmdSave = new OPUS.UI.General.OpusButton();
      this._cmdClose = new OPUS.UI.General.OpusButton();
      this._cmdFilter = new OPUS.UI.General.OpusButton();
      this._cmdDelete = new OPUS.UI.General.OpusButton();
      this._cmdPrint = new OPUS.UI.General.OpusButton();
      this._cmdExcel = new OPUS.UI.General.OpusButton();
      this._cmdSearch = new OPUS.UI.General.OpusButton();
      this._cmdUndo = new OPUS.UI.General.OpusButton();
      this._cmdRedo = new OPUS.UI.General.OpusButton();
      this._cmdToolBox = new OPUS.UI.General.OpusButton();
      this._cmdSavePriceList = new OPUS.UI.General.OpusButton();
      this._cmdNewPriceList = new OPUS.UI.General.OpusButton();
      this._cmdDeletePriceList = new OPUS.UI.General.OpusButton();
      this.panel1 = new System.Windows.Forms.Panel();
      this.cmdFilterLists = new OPUS.UI.General.OpusButton();
      this._grdPriceLists = new OPUS.UI.Components.OpusUltraGrid();
      this.splitContainer1 = new System.Windows.Forms.SplitContainer();
      this.cmdPrices = new OPUS.UI.General.OpusButton();
      this.cmdPriceGroups = new OPUS.UI.General.OpusButton();
      this._grdPriceList = new OPUS.UI.Components.OpusUltraGrid();
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this._VATDropDown)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this._priceGroupsDropDown)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this._surfacePickerDropDown)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this._categoryDropDown)).BeginInit();
      this.panel1.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
      this.splitContainer1.Panel1.SuspendLayout();
      this.splitContainer1.Panel2.SuspendLayout();
      this.splitContainer1.SuspendLayout();
      this.SuspendLayout();
      // 
      // _VATDropDown
      // 
      this._VATDropDown.Location = new System.Drawing.Point(174, 339);
      this._VATDropDown.Name = "_VATDropDown";
      this._VATDropDown.Size = new System.Drawing.Size(168, 24);
      this._VATDropDown.TabIndex = 0x1;
      this._VATDropDown.Visible = false;
      // 
      // _priceGroupsDropDown
      // 
      this._priceGroupsDropDown.Location = new System.Drawing.Point(477, 451);
      this._priceGroupsDropDown.Name = "_priceGroupsDropDown";
      this._priceGroupsDropDown.Size = new System.Drawing.Size(152, 24);
      this._priceGroupsDropDown.TabIndex = 0x2;
      this._priceGroupsDropDown.Text = "ultraDropDown1";
      this._priceGroupsDropDown.Visible = false;
      // 
      // _surfacePickerDropDown
      // 
      this._surfacePickerDropDown.Location = new System.Drawing.Point(154, 322);
      this._surfacePickerDropDown.Name = "_surfacePickerDropDown";
      this._surfacePickerDropDown.Size = new System.Drawing.Size(144, 24);
      this._surfacePickerDropDown.TabIndex = 0x3;
      this._surfacePickerDropDown.Text = "ultraDropDown1";
      this._surfacePickerDropDown.Visible = false;
      // 
      // _categoryDropDown
      // 
      this._categoryDropDown.Location = new System.Drawing.Point(422, 451);
      this._categoryDropDown.Name = "_categoryDropDown";
      this._categoryDropDown.Size = new System.Drawing.Size(152, 24);
      this._categoryDropDown.TabIndex = 0x4;
      this._categoryDropDown.Text = "ultraDropDown1";
      this._categoryDropDown.Visible = false;
      // 
      // _cmdNew
      // 
      this._cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdNew.DockingControl = null;
      this._cmdNew.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this._cmdNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
      this._cmdNew.Location = new System.Drawing.Point(632, 528);
      this._cmdNew.Name = "_cmdNew";
      this._cmdNew.Size = new System.Drawing.Size(32, 32);
      this._cmdNew.TabIndex = 0x8;
      this._cmdNew.Click += new System.EventHandler(this._cmdNew_Click);
      // 
      // _cmdSave
      // 
      this._cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdSave.DockingControl = null;
      this._cmdSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this._cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
      this._cmdSave.Location = new System.Drawing.Point(664, 528);
      this._cmdSave.Name = "_cmdSave";
      this._cmdSave.Size = new System.Drawing.Size(32, 32);
      this._cmdSave.TabIndex = 0x9;
      // 
      // _cmdClose
      // 
      this._cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdClose.DockingControl = null;
      this._cmdClose.Location = new System.Drawing.Point(896, 528);
      this._cmdClose.Name = "_cmdClose";
      this._cmdClose.Size = new System.Drawing.Size(80, 32);
      this._cmdClose.TabIndex = 0xc;
      this._cmdClose.Text = "&Close";
      // 
      // _cmdFilter
      // 
      this._cmdFilter.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdFilter.DockingControl = null;
      this._cmdFilter.Image = ((System.Drawing.Image)(resources.GetObject("_cmdFilter.Image")));
      this._cmdFilter.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
      this._cmdFilter.Location = new System.Drawing.Point(408, 528);
      this._cmdFilter.Name = "_cmdFilter";
      this._cmdFilter.Size = new System.Drawing.Size(32, 32);
      this._cmdFilter.TabIndex = 0x4;
      // 
      // _cmdDelete
      // 
      this._cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdDelete.BackColor = System.Drawing.SystemColors.Control;
      this._cmdDelete.DockingControl = null;
      this._cmdDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
      this._cmdDelete.Location = new System.Drawing.Point(696, 528);
      this._cmdDelete.Name = "_cmdDelete";
      this._cmdDelete.Size = new System.Drawing.Size(32, 32);
      this._cmdDelete.TabIndex = 0xa;
      this._cmdDelete.UseVisualStyleBackColor = false;
      this._cmdDelete.Visible = false;
      // 
      // _cmdPrint
      // 
      this._cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdPrint.DockingControl = null;
      this._cmdPrint.Image = global::OPUS.UI.Main.Properties.Resources.Print;
      this._cmdPrint.Location = new System.Drawing.Point(728, 528);
      this._cmdPrint.Name = "_cmdPrint";
      this._cmdPrint.Size = new System.Drawing.Size(32, 32);
      this._cmdPrint.TabIndex = 0xb;
      this._cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      // 
      // _cmdExcel
      // 
      this._cmdExcel.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdExcel.DockingControl = null;
      this._cmdExcel.Image = ((System.Drawing.Image)(resources.GetObject("_cmdExcel.Image")));
      this._cmdExcel.Location = new System.Drawing.Point(440, 528);
      this._cmdExcel.Name = "_cmdExcel";
      this._cmdExcel.Size = new System.Drawing.Size(32, 32);
      this._cmdExcel.TabIndex = 0x5;
      // 
      // _cmdSearch
      // 
      this._cmdSearch.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdSearch.BackColor = System.Drawing.SystemColors.Control;
      this._cmdSearch.DockingControl = null;
      this._cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText;
      this._cmdSearch.Image = ((System.Drawing.Image)(resources.GetObject("_cmdSearch.Image")));
      this._cmdSearch.Location = new System.Drawing.Point(376, 528);
      this._cmdSearch.Name = "_cmdSearch";
      this._cmdSearch.Size = new System.Drawing.Size(32, 32);
      this._cmdSearch.TabIndex = 0x3;
      this._cmdSearch.UseVisualStyleBackColor = false;
      // 
      // _cmdUndo
      // 
      this._cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdUndo.DockingControl = null;
      this._cmdUndo.Image = global::OPUS.UI.Main.Properties.Resources.Undo;
      this._cmdUndo.Location = new System.Drawing.Point(520, 528);
      this._cmdUndo.Name = "_cmdUndo";
      this._cmdUndo.Size = new System.Drawing.Size(32, 32);
      this._cmdUndo.TabIndex = 0x6;
      this._cmdUndo.Visible = false;
      this._cmdUndo.Click += new System.EventHandler(this._cmdUndo_Click);
      // 
      // _cmdRedo
      // 
      this._cmdRedo.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
      this._cmdRedo.DockingControl = null;
      this._cmdRedo.Image = global::OPUS.UI.Main.Properties.Resources.Redo;
      this._cmdRedo.Location = new System.Drawing.Point(552, 528);
      this._cmdRedo.Name = "_cmdRedo";
      this._cmdRedo.Size = new System.Drawing.Size(32, 32);
      this._cmdRedo.TabIndex = 0x7;
      this._cmdRedo.Visible = false;
      this._cmdRedo.Click += new System.EventHandler(this._cmdRedo_Click);
      // 
      // _cmdToolBox
      // 
      this._cmdToolBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this._cmdToolBox.DockingControl = null;
      this._cmdToolBox.Image = ((System.Drawing.Image)(resources.GetObject("_cmdToolBox.Image")));
      this._cmdToolBox.Location = new System.Drawing.Point(24, 528);
      this._cmdToolBox.Name = "_cmdToolBox";
      this._cmdToolBox.Size = new System.Drawing.Size(32, 32);
      this._cmdToolBox.TabIndex = 0x2;
      // 
      // _cmdSavePriceList
      // 
      this._cmdSavePriceList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this._cmdSavePriceList.DockingControl = null;
      this._cmdSavePriceList.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this._cmdSavePriceList.Image = global::OPUS.UI.Main.Properties.Resources.Save;
      this._cmdSavePriceList.Location = new System.Drawing.Point(935, 79);
      this._cmdSavePriceList.Name = "_cmdSavePriceList";
      this._cmdSavePriceList.Size = new System.Drawing.Size(32, 32);
      this._cmdSavePriceList.TabIndex = 0xf;
      this._cmdSavePriceList.Click += new System.EventHandler(this._cmdSavePriceList_Click);
      // 
      // _cmdNewPriceList
      // 
      this._cmdNewPriceList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this._cmdNewPriceList.DockingControl = null;
      this._cmdNewPriceList.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this._cmdNewPriceList.Image = ((System.Drawing.Image)(resources.GetObject("_cmdNewPriceList.Image")));
      this._cmdNewPriceList.Location = new System.Drawing.Point(935, 9);
      this._cmdNewPriceList.Name = "_cmdNewPriceList";
      this._cmdNewPriceList.Size = new System.Drawing.Size(32, 32);
      this._cmdNewPriceList.TabIndex = 0x10;
      this._cmdNewPriceList.Click += new System.EventHandler(this._cmdNewPriceList_Click);
      // 
      // _cmdDeletePriceList
      // 
      this._cmdDeletePriceList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this._cmdDeletePriceList.BackColor = System.Drawing.SystemColors.Control;
      this._cmdDeletePriceList.DockingControl = null;
      this._cmdDeletePriceList.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
      this._cmdDeletePriceList.Location = new System.Drawing.Point(935, 44);
      this._cmdDeletePriceList.Name = "_cmdDeletePriceList";
      this._cmdDeletePriceList.Size = new System.Drawing.Size(32, 32);
      this._cmdDeletePriceList.TabIndex = 0x11;
      this._cmdDeletePriceList.UseVisualStyleBackColor = false;
      this._cmdDeletePriceList.Click += new System.EventHandler(this._cmdDeletePriceList_Click);
      // 
      // panel1
      // 
      this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                  | System.Windows.Forms.AnchorStyles.Left)
                  | System.Windows.Forms.AnchorStyles.Right)));
      this.panel1.BackColor = System.Drawing.Color.Transparent;
      this.panel1.Controls.Add(this.cmdFilterLists);
      this.panel1.Controls.Add(this._grdPriceLists);
      this.panel1.Controls.Add(this._cmdSavePriceList);
      this.panel1.Controls.Add(this._cmdNewPriceList);
      this.panel1.Controls.Add(this._cmdDeletePriceList);
      this.panel1.Location = new System.Drawing.Point(3, 3);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(971, 116);
      this.panel1.TabIndex = 0x12;
      // 
      // cmdFilterLists
      // 
      this.cmdFilterLists.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
      this.cmdFilterLists.DockingControl = null;
      this.cmdFilterLists.Image = ((System.Drawing.Image)(resources.GetObject("cmdFilterLists.Image")));
      this.cmdFilterLists.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
      this.cmdFilterLists.Location = new System.Drawing.Point(935, 114);
      this.cmdFilterLists.Name = "cmdFilterLists";
      this.cmdFilterLists.Size = new System.Drawing.Size(32, 32);
      this.cmdFilterLists.TabIndex = 0x13;
      // 
      // _grdPriceLists
      // 
      this._grdPriceLists.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                  | System.Windows.Forms.AnchorStyles.Left)
                  | System.Windows.Forms.AnchorStyles.Right)));
      this._grdPriceLists.Location = new System.Drawing.Point(8, 9);
      this._grdPriceLists.Name = "_grdPriceLists";
      this._grdPriceLists.Size = new System.Drawing.Size(921, 106);
      this._grdPriceLists.TabIndex = 0x12;
      this._grdPriceLists.UseWorkField = false;
      // 
      // splitContainer1
      // 
      this.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.splitContainer1.Location = new System.Drawing.Point(0, 0);
      this.splitContainer1.Name = "splitContainer1";
      this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
      // 
      // splitContainer1.Panel1
      // 
      this.splitContainer1.Panel1.Controls.Add(this.panel1);
      // 
      // splitContainer1.Panel2
      // 
      this.splitContainer1.Panel2.Controls.Add(this.cmdPrices);
      this.splitContainer1.Panel2.Controls.Add(this.cmdPriceGroups);
      this.splitContainer1.Panel2.Controls.Add(this._grdPriceList);
      this.splitContainer1.Panel2.Controls.Add(this._categoryDropDown);
      this.splitContainer1.Panel2.Controls.Add(this._priceGroupsDropDown);
      this.splitContainer1.Panel2.Controls.Add(this._surfacePickerDropDown);
      this.splitContainer1.Panel2.Controls.Add(this._VATDropDown);
      this.splitContainer1.Size = new System.Drawing.Size(984, 582);
      this.splitContainer1.SplitterDistance = 124;
      this.splitContainer1.TabIndex = 0x14;
      // 
      // cmdPrices
      // 
      this.cmdPrices.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.cmdPrices.BackColor = System.Drawing.Color.Transparent;
      this.cmdPrices.DialogResult = System.Windows.Forms.DialogResult.OK;
      this.cmdPrices.DockingControl = null;
      this.cmdPrices.Location = new System.Drawing.Point(191, 399);
      this.cmdPrices.Name = "cmdPrices";
      this.cmdPrices.Size = new System.Drawing.Size(124, 32);
      this.cmdPrices.TabIndex = 29;
      this.cmdPrices.Text = "Edit prices";
      this.cmdPrices.UseVisualStyleBackColor = false;
      this.cmdPrices.Click += new System.EventHandler(this.cmdPrices_Click);
      // 
      // cmdPriceGroups
      // 
      this.cmdPriceGroups.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
      this.cmdPriceGroups.BackColor = System.Drawing.Color.Transparent;
      this.cmdPriceGroups.DialogResult = System.Windows.Forms.DialogResult.OK;
      this.cmdPriceGroups.DockingControl = null;
      this.cmdPriceGroups.Location = new System.Drawing.Point(61, 399);
      this.cmdPriceGroups.Name = "cmdPriceGroups";
      this.cmdPriceGroups.Size = new System.Drawing.Size(124, 32);
      this.cmdPriceGroups.TabIndex = 29;
      this.cmdPriceGroups.Text = "Edit pricegroups";
      this.cmdPriceGroups.UseVisualStyleBackColor = false;
      this.cmdPriceGroups.Click += new System.EventHandler(this.cmdPriceGroups_Click);
      // 
      // _grdPriceList
      // 
      this._grdPriceList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                  | System.Windows.Forms.AnchorStyles.Left)
                  | System.Windows.Forms.AnchorStyles.Right)));
      this._grdPriceList.Location = new System.Drawing.Point(12, 12);
      this._grdPriceList.Name = "_grdPriceList";
      this._grdPriceList.Size = new System.Drawing.Size(958, 377);
      this._grdPriceList.TabIndex = 0;
      this._grdPriceList.UseWorkField = true;
      this._grdPriceList.UltraGrid.MouseClick += new System.Windows.Forms.MouseEventHandler(this._grdPriceList_MouseClick);
      this._grdPriceList.UltraGrid.DoubleClickCell += new Infragistics.Win.UltraWinGrid.DoubleClickCellEventHandler(this.UltraGrid_DoubleClickCell);
      // 
      // frmPriceList
      // 
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.ClientSize = new System.Drawing.Size(984, 582);
      this.Controls.Add(this._cmdToolBox);
      this.Controls.Add(this._cmdRedo);
      this.Controls.Add(this._cmdUndo);
      this.Controls.Add(this._cmdSearch);
      this.Controls.Add(this._cmdExcel);
      this.Controls.Add(this._cmdPrint);
      this.Controls.Add(this._cmdDelete);
      this.Controls.Add(this._cmdFilter);
      this.Controls.Add(this._cmdClose);
      this.Controls.Add(this._cmdSave);
      this.Controls.Add(this._cmdNew);
      this.Controls.Add(this.splitContainer1);
      this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
      this.Name = "frmPriceList";
      this.Text = "Prices";
      this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPriceList_FormClosing);
      this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmPriceList_KeyDown);
      this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmPriceList_FormClosed);
      this.Load += new System.EventHandler(this.frmPriceList_Load);
      ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this._VATDropDown)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this._priceGroupsDropDown)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this._surfacePickerDropDown)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this._categoryDropDown)).EndInit();
      this.panel1.ResumeLayout(false);
      this.splitContainer1.Panel1.ResumeLayout(false);
      this.splitContainer1.Panel2.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
      this.splitContainer1.ResumeLayout(false);
      this.ResumeLayout(false);

    }

    #endregion

  }

}
