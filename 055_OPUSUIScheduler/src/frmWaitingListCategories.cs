/*
 * Edits a list of categories in one of two modes. In one mode it edits the waiting-list categories
 * held in a data set owned by the scheduler UI. In the other it edits recall-queue categories
 * fetched into a local data set through the schedule controller. A single binding manager ties the
 * name box and the active check box to the chosen table. The list box gets one item per row in row
 * order, so list index and binding position stay equal, and list selection and position changes
 * each drive the other. New adds a placeholder row, Undo rejects pending changes, and Save sends
 * the changed rows and merges the returned rows back before rebuilding every binding.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using Opus = OPUS.Global;
using OPUS.BusinessLogic.Controllers;


namespace OPUS.UI.Scheduler
{
    public partial class frmWaitingListCategories : frmBase
    {
        #region Methods ...

        #region public void frmWaitinglistCategories()
        /// <summary>
        /// Runs the binding and list loading used by the waiting-list path, without assigning a
        /// mode, a scheduler UI or translated texts.
        /// </summary>
        private frmWaitingListCategories()
        {
            InitializeComponent();
            LoadBindingManager();

            LoadItemsInCategoryList();
        }
        #endregion public void frmWaitinglistCategories()
        #region public void frmWaitinglistCategories()
        public frmWaitingListCategories(Mode mode)
        {
            // The mode is stored first because LoadBindingManager, the list loaders and Translate
            // all branch on it.
            _mode = mode;
            InitializeComponent();
            // The queue data set is fetched before LoadBindingManager because the binding manager
            // is created over it; sc is already set, since field initializers run before the
            // constructor body.
            if (mode == Mode.RecallQueue)
                dsQueueCategory = this.sc.GetQueueCategories();
            LoadBindingManager();

            if (mode == Mode.RecallQueue)
                LoadItemsInQueueCategory();

            if (mode == Mode.Scheduler)
            LoadItemsInCategoryList();

            Translate();

            
        }
        #endregion public void frmWaitinglistCategories()
        /// <summary>
        /// Binds the name and active controls to the queue table, which is named Table, and adds
        /// one list item per row with the GUID string as its value. An empty table gets a
        /// placeholder row through New, so there is something to edit. The selection is cleared and
        /// then set to the binding position only when that position is a valid list index.
        /// </summary>
        private void LoadItemsInQueueCategory()
        {
            // Bindings are added every time this runs, so RebindDataSets clears the controls' old
            // bindings before calling it again.
            txtName.DataBindings.Add("Text", this.dsQueueCategory, "Table.Name");
            chkActive.DataBindings.Add("Checked", this.dsQueueCategory, "Table.Active");

            txtName.MaxLength = 50;

            foreach (DataRow dr in dsQueueCategory.Tables[0].Rows)
            {
                lstBoxCategories.Items.Add(
                    new CboObjectItemOpus(dr["Name"].ToString(), dr["QueueCategoryGUID"].ToString()));
            }
            if (this.dsQueueCategory.Tables[0].Rows.Count == 0)
                this.New();

            lstBoxCategories.DisplayMember = "Name";
            lstBoxCategories.ValueMember = "QueueCategoryGUID";
            // Clearing the selection raises SelectedIndexChanged, which hands -1 on to the binding
            // position.
            lstBoxCategories.SelectedIndex = -1;


            if (_bindingManager.Position != -1 && _bindingManager.Position < lstBoxCategories.Items.Count)
                lstBoxCategories.SelectedIndex = _bindingManager.Position;

        }
        #region public frmWaitinglistCategories(UIScheduler schedulerUI)
        public frmWaitingListCategories(UIScheduler schedulerUI)
        {
            InitializeComponent();
            // Keeps the scheduler UI whose waiting-list category data set is bound and edited in
            // place; saves and rejects act directly on that shared data set.
            _schedulerUI = schedulerUI;

            LoadBindingManager();

            LoadItemsInCategoryList();
            Translate();
        }
        #endregion public frmWaitinglistCategories(UIScheduler schedulerUI)

        #region private void btnClose_Click(object sender, EventArgs e)
        /// <summary>
        /// Commits the pending edit first, so that HasChanges also counts text typed into the
        /// current row.
        /// </summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            this.EndCurrentUpdate();

            if (_mode == Mode.Scheduler)
            {
                if (_schedulerUI.dsWaitinglistCategory.HasChanges())
                {
                    DialogResult result = UserMessage.ShowWarningQuestionCancel(this, OPUS.UI.General.Properties.Resources.ResText_SaveChanges);

                    if (result == DialogResult.Yes)
                    {
                        // btnSave_Click reports its own validation warnings and errors, so control
                        // comes back here and the form closes after the save attempt.
                        this.btnSave_Click(this, e);
                    }

                    else if (result == DialogResult.No)
                    {
                        // RejectChanges drops added rows and restores modified ones, and
                        // AcceptChanges then marks whatever remains as unchanged.
                        this._schedulerUI.dsWaitinglistCategory.RejectChanges();
                        this._schedulerUI.dsWaitinglistCategory.AcceptChanges();
                    }

                    else if (result == DialogResult.Cancel)
                        return;
                }
            }
            else
            {
                if (this._mode == Mode.RecallQueue)
                {
                    if (dsQueueCategory.HasChanges())
                    {
                        DialogResult result = UserMessage.ShowWarningQuestionCancel(this, OPUS.UI.General.Properties.Resources.ResText_SaveChanges);

                        if (result == DialogResult.Yes)
                        {
                            this.btnSave_Click(this, e);
                        }

                        else if (result == DialogResult.No)
                        {
                            dsQueueCategory.RejectChanges();
                            this.dsQueueCategory.AcceptChanges();
                        }

                        else if (result == DialogResult.Cancel)
                            return;
                    }
                }

            }

            this.Close();
        }
        #endregion private void btnClose_Click(object sender, EventArgs e)

        /// <summary>
        /// Sets the caption by mode and the remaining labels and tool tips from resource strings; a
        /// mode other than the two checked keeps the designer caption.
        /// </summary>
        private void Translate()
        {
            if (_mode == Mode.Scheduler)
                this.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategories_Text;
            else
            {
                if (_mode == Mode.RecallQueue)
                    this.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategories_Text_RecallQueue;
            }

            grpCategories.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategories_Categories;
            grpName.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategories_Information;
            lblName.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategories_Name;
            btnClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            chkActive.Text = OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategory_chkActive;

            this.toolTip.SetToolTip(btnSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
            this.toolTip.SetToolTip(btnNew, OPUS.UI.General.Properties.Resources.cmdNew_Text);
            this.toolTip.SetToolTip(chkActive, OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategory_Active);
            this.toolTip.SetToolTip(btnUndo, OPUS.UI.Scheduler.Properties.Resources.frmWaitingListCategory_Cancel);

        }
        #region private void LoadItemsInCategoryList()
        /// <summary>
        /// Follows the same pattern as LoadItemsInQueueCategory, but over the WaitinglistCategory
        /// table of the scheduler UI's data set.
        /// </summary>
        private void LoadItemsInCategoryList()
        {
            txtName.DataBindings.Add("Text", this._schedulerUI.dsWaitinglistCategory, "WaitinglistCategory.Name");
            chkActive.DataBindings.Add("Checked", this._schedulerUI.dsWaitinglistCategory, "WaitinglistCategory.Active");

            txtName.MaxLength = 50;

            foreach (DataRow dr in _schedulerUI.dsWaitinglistCategory.Tables["WaitinglistCategory"].Rows)
            {
                lstBoxCategories.Items.Add(
                    new CboObjectItemOpus(dr["Name"].ToString(), dr["WaitinglistCategoryGUID"].ToString()));
            }

            lstBoxCategories.DisplayMember = "Name";
            lstBoxCategories.ValueMember = "WaitinglistCategoryGUID";
            lstBoxCategories.SelectedIndex = -1;




            // Position 0 keeps the cleared selection and returns early, while a higher position is
            // mirrored into the list; with position 2, for example, the third item is selected.
            if (_bindingManager.Position != -1)
            {
                // Intet er valgt
                if (_bindingManager.Position == 0)
                { 
                    lstBoxCategories.SelectedIndex = -1;
                    return;
                }
                else
                lstBoxCategories.SelectedIndex = _bindingManager.Position;
            }

        }
        #endregion private void LoadItemsInCategoryList()

        #region private void LoadCategories()
        private void LoadCategories()
        {

        }
        #endregion private void LoadCategories()
        #region private void LoadBindingManager()
        /// <summary>
        /// Creates the binding manager only once, from the form's BindingContext for the data set
        /// and table chosen by mode. Text box bindings later added over the same source and table
        /// share its current row. The handlers are attached only on creation, so repeated calls
        /// from RebindDataSets don't stack them.
        /// </summary>
        private void LoadBindingManager()
        {
            if ( _bindingManager == null )
            {
                if (_mode == Mode.Scheduler)
                    this._bindingManager = this.BindingContext[this._schedulerUI.dsWaitinglistCategory, "WaitinglistCategory"];
                else
                {
                    if (_mode == Mode.RecallQueue)
                        this._bindingManager = this.BindingContext[this.dsQueueCategory, "Table"];

                }


                _bindingManager.CurrentChanged += new EventHandler( _bindingManager_CurrentChanged );
                _bindingManager.PositionChanged += new EventHandler(Position_Changed);
                
            }
        }
        #endregion private void LoadBindingManager()
        #region private void _bindingManager_CurrentChanged( object sender, EventArgs e)
        /// <summary>
        /// Any move to a row enables the edit fields and the Save and Undo buttons; nothing in this
        /// handler disables them again.
        /// </summary>
        private void _bindingManager_CurrentChanged( object sender, EventArgs e)
        {
            txtName.Enabled = true;
            chkActive.Enabled = true;
            btnSave.Enabled = true;
            btnUndo.Enabled = true;
        }
        #endregion private void _bindingManager_CurrentChanged( object sender, EventArgs e)

        #region private void frmWaitinglistCategories_Load(object sender, EventArgs e)
        private void frmWaitingListCategories_Load(object sender, EventArgs e)
        {

        }
        #endregion private void frmWaitinglistCategories_Load(object sender, EventArgs e)

        #region private void btnNew_Click(object sender, EventArgs e)
        private void btnNew_Click(object sender, EventArgs e)
        {
            this.New();
        }
        #endregion private void btnNew_Click(object sender, EventArgs e)

        /// <summary>
        /// Commits the current edit and then adds a row with a fresh GUID, Active true and a
        /// placeholder name, and moves to that row. New stays disabled until Undo or a completed
        /// save enables it again.
        /// </summary>
        private void New()
        {
     
            DataRow dr;
            EndCurrentUpdate();

            this.btnNew.Enabled = false;
            this.btnUndo.Enabled = true;
            this.btnSave.Enabled = true;

            if (this._mode == Mode.Scheduler)
            {
                dr = _schedulerUI.dsWaitinglistCategory.Tables["WaitinglistCategory"].NewRow();
            dr["WaitinglistCategoryGUID"] = Guid.NewGuid();
            dr["Active"] = true;
            dr["Name"] = "(Ny)";

            _schedulerUI.dsWaitinglistCategory.Tables["WaitinglistCategory"].Rows.Add(dr);
            // Rows.Add appends the row, so it sits at Count - 1: four rows before the add give
            // Count 5 and position 4.
            _bindingManager.Position = _schedulerUI.dsWaitinglistCategory.Tables["WaitinglistCategory"].Rows.Count - 1;
            }
            else
            {
                if (this._mode == Mode.RecallQueue)
                {
                    dr = dsQueueCategory.Tables[0].NewRow();
                    dr["QueueCategoryGUID"] = Guid.NewGuid();
                    dr["Active"] = true;
                    dr["Name"] = "(Ny)";

                    dsQueueCategory.Tables[0].Rows.Add(dr);
                    _bindingManager.Position = dsQueueCategory.Tables[0].Rows.Count - 1;
                }
            }

            txtName.Focus();
            // The placeholder is blanked in the bound text box so the user types a real name; in
            // waiting-list mode Save refuses an empty or placeholder name.
            txtName.Text = "";
        }

        #region private void EndCurrentUpdate()
        /// <summary>
        /// Pushes the bound control values into the current row. A row view still marked new gets
        /// its GUID, active flag and name written directly before EndCurrentEdit, while a row in
        /// edit only needs EndCurrentEdit. Nothing happens when the position is -1.
        /// </summary>
        private void EndCurrentUpdate()
        {
            if (this._bindingManager.Position != -1)
            {
                DataRowView drv = (DataRowView)this._bindingManager.Current;

                if (drv.IsNew)
                {
                    drv.Row["WaitinglistCategoryGUID"] = Guid.NewGuid();
                    drv.Row["Active"] = this.chkActive.Checked;
                    drv.Row["Name"] = this.txtName.Text;
                    _bindingManager.EndCurrentEdit();
                }
                else if (drv.IsEdit)
                    _bindingManager.EndCurrentEdit();
            }


        }
        #endregion private void EndCurrentUpdate()
        #region private void btnUndo_Click(object sender, EventArgs e)
        /// <summary>
        /// Cancels the uncommitted edit and then rejects every pending change in the mode's data
        /// set, not just the current row, so added rows vanish and edited rows revert.
        /// </summary>
        private void btnUndo_Click(object sender, EventArgs e)
        {
            if (this._bindingManager.Position > -1)
            {
                this._bindingManager.CancelCurrentEdit();
                if (this._mode == Mode.RecallQueue)
                    this.dsQueueCategory.RejectChanges();
                else
                if (this._mode == Mode.Scheduler)
                this._schedulerUI.dsWaitinglistCategory.RejectChanges();
            }

            this.btnNew.Enabled = true;
        }
        #endregion private void btnUndo_Click(object sender, EventArgs e)
        #region private void btnSave_Click(object sender, EventArgs e)
        /// <summary>
        /// Commits the current edit and then sends only the changed rows. The rows the service
        /// returns take the place of the local changed rows, and AcceptChanges clears the change
        /// state. Any exception, including one rethrown from the queue save, goes to HandleError.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            try
            {
                btnSave.Enabled = false;
                Cursor.Current = Cursors.WaitCursor;
                this.EndCurrentUpdate();
                if (this._mode == Mode.Scheduler)
                {
                    DataSet dsChanges = _schedulerUI.dsWaitinglistCategory.GetChanges();

                    // Gem ændringer ...

                    if (this.txtName.Text == "" || this.txtName.Text == "(Ny)")
                    {
                        this.btnSave.Enabled = true;
                        UserMessage.ShowWarning(this, Properties.Resources.frmWaitingListCategories_WaitingListNewCategory);
                        this.txtName.Focus();
                        dsChanges = null;

                        Cursor.Current = Cursors.Default;
                        return;
                    }



                    if (dsChanges != null)
                    {
                        dsChanges = Opus.OpusGlobal.Instance().SchedulerWebService.SaveWaitinglistCategoryDynamic(dsChanges);

                        DataTable dt = _schedulerUI.dsWaitinglistCategory.Tables["WaitinglistCategory"];
                        // An empty filter and sort with DataViewRowState.Added returns just the
                        // rows added since the last AcceptChanges.
                        DataRow[] rows = dt.Select("", "", DataViewRowState.Added);

                        foreach (DataRow row in rows)
                        {
                            // Added rows are removed outright, so the merge doesn't leave both the
                            // local copy and the returned copy of a new category.
                            dt.Rows.Remove(row);
                        }

                        if (dsChanges != null)
                            _schedulerUI.dsWaitinglistCategory.Merge(dsChanges);

                        _schedulerUI.dsWaitinglistCategory.AcceptChanges();
                    }
                }
                else
                {
                    if (this._mode == Mode.RecallQueue)
                    {

                        DataSet dsChanges = dsQueueCategory.GetChanges();

                        if (dsChanges != null)
                        {
                            try
                            {
                                dsChanges = sc.SaveQueueCategories(dsChanges);

                                DataTable dt = dsQueueCategory.Tables[0];
                                // In queue mode both added and modified rows are removed, so each
                                // changed row is replaced by the version the service returned.
                                DataRow[] rows = dt.Select("", "", DataViewRowState.Added | DataViewRowState.ModifiedCurrent | DataViewRowState.ModifiedOriginal);
                                foreach (DataRow row in rows)
                                    dt.Rows.Remove(row);

                                if (dsChanges != null)
                                    dt.Merge(dsChanges.Tables[0]);

                                dt.AcceptChanges();

                                // dt is the same table object as dsQueueCategory.Tables[0], so
                                // this merges the table into itself.
                                dsQueueCategory.Tables[0].Merge(dt);
                                dsQueueCategory.AcceptChanges();
                            }

                            catch (Exception) { 
                                // Rethrows to the outer handler, which passes the exception to
                                // HandleError.
                                throw;
                            }
                        }
                    }
                }

                // Rebuilds the list and bindings from the merged data and moves the position to
                // the last row.
                RebindDataSets();

                this.btnNew.Enabled = true;
                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion private void btnSave_Click(object sender, EventArgs e)

        #region protected virtual void RebindDataSets()
        /// <summary>
        /// Clears the list and the bound controls, then reuses the existing binding manager and
        /// refills the list and bindings for the mode. It then moves to the last row; six rows give
        /// position 5. ClearDataBoundControls runs before the loaders add their bindings again.
        /// </summary>
        protected virtual void RebindDataSets()
        {
            this.ClearControls();
            this.ClearDataBoundControls(this.Controls);

            LoadBindingManager();

            if (this._mode == Mode.Scheduler)
            { 
                LoadItemsInCategoryList();
                _bindingManager.Position = _schedulerUI.dsWaitinglistCategory.Tables["WaitinglistCategory"].Rows.Count - 1;
            }
            else
            {
                if (this._mode == Mode.RecallQueue)
                {
                    this.LoadItemsInQueueCategory();
                    this._bindingManager.Position = this.dsQueueCategory.Tables[0].Rows.Count - 1;
                }

            }
        }
        #endregion protected virtual void RebindDataSets()

        #region protected void Position_Changed(object sender, EventArgs e)
        protected void Position_Changed(object sender, EventArgs e)
        {

            // Mirrors the binding position into the list only when it is a valid item index; with
            // three items, positions 0 to 2 qualify.
            if (_bindingManager.Position > -1 && lstBoxCategories.Items.Count -1 >= _bindingManager.Position)
            {
                lstBoxCategories.SelectedIndex = _bindingManager.Position;
            }
        }
        #endregion protected void Position_Changed(object sender, EventArgs e)
        #region private void ClearControls()
        private void ClearControls()
        {
            txtName.Text = "";
            chkActive.Checked = false;
            lstBoxCategories.Items.Clear();
        }
        #endregion private void ClearControls()

        #region private void lstBoxCategories_SelectedIndexChanged(object sender, EventArgs e)
        private void lstBoxCategories_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The null check covers selection events raised before LoadBindingManager has run; a
            // cleared selection passes -1 through.
            if (_bindingManager != null)
                _bindingManager.Position = this.lstBoxCategories.SelectedIndex;
        }
        #endregion private void lstBoxCategories_SelectedIndexChanged(object sender, EventArgs e)

        #region private void chkActive_CheckedChanged(object sender, EventArgs e)
        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {

        }
        #endregion private void chkActive_CheckedChanged(object sender, EventArgs e)

        #region private void frmWaitinglistCategories_FormClosed(object sender, FormClosedEventArgs e)
        private void frmWaitingListCategories_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Leaves the selected item's value, the category GUID string, in Tag for the code that
            // opened the form; Tag is untouched when nothing is selected.
            if (lstBoxCategories.SelectedItem != null)
            {
                this.Tag = ((OPUS.UI.General.CboObjectItemOpus)lstBoxCategories.SelectedItem).Value;
            }
        }
        #endregion private void frmWaitinglistCategories_FormClosed(object sender, FormClosedEventArgs e)

        #endregion Methods ...

        #region Fields ...
        /// <summary>
        /// Shared by every method. Its position equals the list box index because list items are
        /// added in the same order as the table rows.
        /// </summary>
        private BindingManagerBase _bindingManager;
        private UIScheduler _schedulerUI;
        /// <summary>
        /// Holds the queue categories, which are loaded only in recall-queue mode; its single table
        /// is named Table.
        /// </summary>
        private DataSet dsQueueCategory;
        /// <summary>
        /// Selects which data set, table and GUID column the form works on.
        /// </summary>
        private Mode _mode;
        #endregion Fields ...

        #region Windows generated code
        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.grpCategories = new OPUS.UI.General.OpusGroupBox();
            this.lstBoxCategories = new OPUS.UI.General.OpusListBox();
            this.btnNew = new OPUS.UI.General.OpusButton();
            this.grpName = new OPUS.UI.General.OpusGroupBox();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.btnUndo = new OPUS.UI.General.OpusButton();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpCategories.SuspendLayout();
            this.grpName.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpCategories
            // 
            this.grpCategories.Controls.Add(this.lstBoxCategories);
            this.grpCategories.Controls.Add(this.btnNew);
            this.grpCategories.Location = new System.Drawing.Point(12, 12);
            this.grpCategories.Name = "grpCategories";
            this.grpCategories.Size = new System.Drawing.Size(200, 259);
            this.grpCategories.TabIndex = 0;
            this.grpCategories.TabStop = false;
            this.grpCategories.Text = "Categories";
            // 
            // lstBoxCategories
            // 
            this.lstBoxCategories.FormattingEnabled = true;
            this.lstBoxCategories.Location = new System.Drawing.Point(6, 19);
            this.lstBoxCategories.Name = "lstBoxCategories";
            this.lstBoxCategories.Size = new System.Drawing.Size(188, 199);
            this.lstBoxCategories.TabIndex = 6;
            this.lstBoxCategories.SelectedIndexChanged += new System.EventHandler(this.lstBoxCategories_SelectedIndexChanged);
            // 
            // btnNew
            // 
            this.btnNew.BackColor = System.Drawing.Color.Transparent;
            this.btnNew.DockingControl = null;
            this.btnNew.Image = global::OPUS.UI.Scheduler.Properties.Resources.New;
            this.btnNew.Location = new System.Drawing.Point(162, 221);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(32, 32);
            this.btnNew.TabIndex = 4;
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // grpName
            // 
            this.grpName.Controls.Add(this.txtName);
            this.grpName.Controls.Add(this.chkActive);
            this.grpName.Controls.Add(this.lblName);
            this.grpName.Controls.Add(this.btnUndo);
            this.grpName.Controls.Add(this.btnSave);
            this.grpName.Location = new System.Drawing.Point(218, 12);
            this.grpName.Name = "grpName";
            this.grpName.Size = new System.Drawing.Size(254, 259);
            this.grpName.TabIndex = 1;
            this.grpName.TabStop = false;
            this.grpName.Text = "Information";
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.Standard);
            this.txtName.Location = new System.Drawing.Point(6, 35);
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(242, 20);
            this.txtName.TabIndex = 5;
            // 
            // chkActive
            // 
            this.chkActive.AutoSize = true;
            this.chkActive.DockingControl = null;
            this.chkActive.Location = new System.Drawing.Point(6, 61);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(56, 17);
            this.chkActive.TabIndex = 7;
            this.chkActive.Text = "Active";
            this.chkActive.UseVisualStyleBackColor = true;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // lblName
            // 
            this.lblName.AutoSize = true;
            this.lblName.BorderColor = System.Drawing.Color.Black;
            this.lblName.BorderWidth = 1;
            this.lblName.Location = new System.Drawing.Point(6, 18);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(38, 13);
            this.lblName.TabIndex = 6;
            this.lblName.Text = "Name:";
            // 
            // btnUndo
            // 
            this.btnUndo.BackColor = System.Drawing.Color.Transparent;
            this.btnUndo.DockingControl = null;
            this.btnUndo.Image = global::OPUS.UI.Scheduler.Properties.Resources.Undo;
            this.btnUndo.Location = new System.Drawing.Point(179, 221);
            this.btnUndo.Name = "btnUndo";
            this.btnUndo.Size = new System.Drawing.Size(32, 32);
            this.btnUndo.TabIndex = 4;
            this.btnUndo.UseVisualStyleBackColor = false;
            this.btnUndo.Click += new System.EventHandler(this.btnUndo_Click);
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Image = global::OPUS.UI.Scheduler.Properties.Resources.Save;
            this.btnSave.Location = new System.Drawing.Point(216, 221);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(32, 32);
            this.btnSave.TabIndex = 3;
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnClose
            // 
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(397, 278);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 32);
            this.btnClose.TabIndex = 2;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmWaitingListCategories
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(484, 322);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.grpName);
            this.Controls.Add(this.grpCategories);
            this.Name = "frmWaitingListCategories";
            this.Text = "Waiting list categories";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmWaitingListCategories_FormClosed);
            this.Load += new System.EventHandler(this.frmWaitingListCategories_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpCategories.ResumeLayout(false);
            this.grpName.ResumeLayout(false);
            this.grpName.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion

        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusGroupBox grpCategories;
        private OPUS.UI.General.OpusGroupBox grpName;
        private OPUS.UI.General.OpusButton btnClose;
        private OPUS.UI.General.OpusButton btnNew, btnSave, btnUndo;
        private OPUS.UI.General.OpusListBox lstBoxCategories;
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.General.OpusTextBox txtName;
        private OPUS.UI.General.OpusCheckBox chkActive;
        #endregion Windows generated code

        /// <summary>
        /// Supplies the queue categories at construction and saves queue category changes.
        /// </summary>
        private ScheduleController sc = new ScheduleController();
    }
}
