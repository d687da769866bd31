/*
 * A Windows Forms control for viewing and editing the rows of a Resource table: name, office, room
 * and description. Init loads the table from the scheduler web service if no data set is present
 * and binds the fields to it. RebindDataSet creates the binding manager for the Resource table,
 * which Delete uses to find the current row. Edits turn on the Save and Undo buttons through
 * SetModified. Save rejects case-insensitive duplicate names and sends the changed rows to the web
 * service. Picking an office filters the room list, and changing the bound ID reloads the list of
 * assigned employees.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using System.ComponentModel;
using System.Data.SqlClient;
using System.Diagnostics;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;

namespace OPUS.UI.Scheduler
{
	/// <summary>
	/// Summary description for ctrlResource.
	/// </summary>
   internal class ctrlResource : OPUS.UI.Main.ctrlOfficeBase
	{
        private DataView _dvOffice = null;
        /// <summary>
        /// Sorted view over the Room table. The office combo's handler rewrites its RowFilter so
        /// the room list shows only rooms that fit the selected office.
        /// </summary>
        private DataView _dvRoom = null;
        /// <summary>
        /// When false, Init hides the office row and moves the room and description fields up into
        /// its space.
        /// </summary>
        private bool _useOffice = true;
        private string _resOfficeItem = "";
        /// <summary>
        /// Filled by Translate. Delete formats it with {0} as the lowercased item word and {1} as
        /// the current resource name.
        /// </summary>
        private string _resDeleteOfficeItemQuestion = "";
        private string _resDeleteOfficeItemFailed = "";
        private OpusGroupBox groupDetail;
        private OpusTextBox txtDescription;
        private OpusLabel lblOffice;
        private OpusComboBox cboOffice;
        private OpusButton cmdDelete;
        private OpusButton cmdSave;
        private OpusComboBox cboRoom;
        private OpusLabel lblDescription;
        private OpusLabel lblRoom;
        private OpusLabel lblResourceName;
        private OpusTextBox txtResourceName;
        private OpusButton cmdUndo;
        private OpusTextBox txtResourceID;
        private OpusLabel lblResourceWorkers;
        private OpusListView lstViewResourceWorkers;
        /// <summary>
        /// True while the delete button is disabled; setting it flips cmdDelete.Enabled the other
        /// way.
        /// </summary>
        public bool DisableDelete
        {
            get {return this.cmdDelete.Enabled == false;}
            set{this.cmdDelete.Enabled = !value;}
        }

        /// <summary>
        /// Init reads this, so it has to be set before Init is called to take effect.
        /// </summary>
        public bool UseOffice
        {
            get { return _useOffice; }
            set { _useOffice = value; }
        }
        public ctrlResource()
		{
			// Translate writes into the controls, so it must run after InitializeComponent has
			// created them.
			InitializeComponent();
			
			// Do not translate when we are in design mode.
			if (!DesignMode)
				this.Translate();
		}

        #region Event-Handling
            private void ctrlResource_Load(object sender, System.EventArgs e)
            {
                this.SetModified(false);
                // Emptying the ID fires txtResourceID_TextChanged. An empty string fails
                // int.TryParse, so the worker list is left as it is.
                this.txtResourceID.Text = "";
                this.txtResourceID.Visible = false;
            }
        #endregion

        #region Load Data
            /// <summary>
            /// Loads the data and binds the controls; with UseOffice false it first rearranges the
            /// layout.
            /// </summary>
            public void Init()
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                if (!_useOffice)
                {
                    this.lblOffice.Visible = false;
                    this.cboOffice.Visible = false;
                    // Each control takes the place of the one above it. For example,
                    // txtDescription moves to the room combo's (95,87) before cboRoom is moved to
                    // the office combo's (95,57). The room positions are therefore read before
                    // they are overwritten, and reordering these lines would stack the controls on
                    // top of each other.
                    this.txtDescription.Location = this.cboRoom.Location;
                    this.lblDescription.Location = this.lblRoom.Location;
                    this.lblRoom.Location = this.lblOffice.Location;
                    this.cboRoom.Location = this.cboOffice.Location;
                    // Adds 30 pixels of height to the description box (60 becomes 90) to fill the
                    // space freed by the hidden office row.
                    this.txtDescription.Size = new System.Drawing.Size(this.txtDescription.Size.Width, this.txtDescription.Size.Height + 30);
                }
                // A data set that is already present is kept, so nothing is fetched from the
                // server a second time.
                if (this._dataSet == null)
                {
                    this._dataSet = opusGlobal.SchedulerWebService.GetResourceList(true);
                }
                SetDataBoundControls();
            }

            /// <summary>
            /// Fills the worker list for the bound resource ID. Text that does not parse, such as
            /// empty text or the designer's "&lt;ID&gt;", leaves the list untouched. The list is
            /// cleared only after a fetch succeeds.
            /// </summary>
            private void SetResourceWorkerList()
            {
                int id = -1;
                if (int.TryParse(this.txtResourceID.Text, out id))
                {
                    DataSet dsEmployeeResource = OpusGlobal.Instance().MainWebService.GetEmployeeByResourceIDArray(id.ToString());
                    this.lstViewResourceWorkers.Items.Clear();
                    foreach (DataRow dr in dsEmployeeResource.Tables["EmployeeResource"].Rows)
                    {
                        this.lstViewResourceWorkers.Items.Add(new ListViewItem(dr["DisplayedName"].ToString()));
                    }
                }
            }

            public void InitOfficeCombo(DataSet dsOffice)
            {
                // Expects a table named "Office" with OfficeName and OfficeID columns. Assigning
                // DataSource last lets the display and value members apply to it, and the
                // resulting selection change runs the room filter.
                _dvOffice = new DataView(dsOffice.Tables["Office"]);
                _dvOffice.Sort = "OfficeName";
                this.cboOffice.DisplayMember = "OfficeName";
                this.cboOffice.ValueMember = "OfficeID";
                this.cboOffice.DataSource = _dvOffice;
            }

            public void InitRoomCombo(DataSet dsRoom)
            {
                // The Room table needs an Office_ID column, because cboOffice_SelectedIndexChanged
                // filters on it.
                _dvRoom = new DataView(dsRoom.Tables["Room"]);
                _dvRoom.Sort = "RoomName";
                this.cboRoom.DisplayMember = "RoomName";
                this.cboRoom.ValueMember = "RoomID";
                this.cboRoom.DataSource = _dvRoom;
            }

            /// <summary>
            /// Datenbindungen definieren
            /// </summary>
            protected virtual void SetDataBoundControls()
            {
                // Every binding uses the "Resource." path on the same data set as the binding
                // manager in RebindDataSet. Moving that manager's position therefore updates all
                // five controls together.
                this.txtResourceID.DataBindings.Add("Text", this._dataSet, "Resource.ResourceID");
                this.txtResourceName.DataBindings.Add("Text", this._dataSet, "Resource.ResourceName");
                this.cboOffice.DataBindings.Add("SelectedValue", this._dataSet, "Resource.Office_ID");
                this.cboRoom.DataBindings.Add("SelectedValue", this._dataSet, "Resource.Room_ID");
                this.txtDescription.DataBindings.Add("Text", this._dataSet, "Resource.Description");
            }

        #endregion

        #region Data Manipulation

        /// <summary>
        /// Validates the input, rejects duplicate names, then sends only the changed rows to the
        /// web service and merges the server's reply.
        /// </summary>
        public override bool Save()
        {
            bool result = false;
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
            List<string> resourceList = new List<string>();
            string actResource = "";
            string duplicateResources = "";
            string combinedName = "";
            try
            {
                // Validierung
                if (this.ErrorProvider.Validate())
                {
                    // Commits the edit still pending in the bound controls, so the duplicate check
                    // and GetChanges see the latest values.
                    this.EndCurrentUpdate();

                    foreach (DataRow resRow in this._dataSet.Tables[0].Rows)
                    {
                        // Each name is wrapped in braces and looked up case-insensitively in the
                        // joined string. For example, with "Beamer" and then "beamer", the first
                        // gives "{Beamer}"; the second, "{beamer}", is found in the lowercased
                        // text and is listed as a duplicate. The braces keep "Room" from matching
                        // inside "{Room 2}".
                        actResource = "{" + resRow["ResourceName"].ToString() + "}";
                        if (combinedName.ToLower().IndexOf(actResource.ToLower()) < 0)
                        {
                            combinedName += actResource;
                            resourceList.Add(resRow["ResourceName"].ToString());
                        }
                        else
                        {
                            duplicateResources += System.Environment.NewLine + resRow["ResourceName"].ToString();
                        }
                    }
                    if (duplicateResources.Length > 0)
                    {
                        OPUS.UI.General.UserMessage.ShowError(global::OPUS.UI.Scheduler.Properties.Resources.ctrlResource_Error_2_Resources_with_same_name + System.Environment.NewLine + duplicateResources);
                        // The cursor is still reset, because the finally block also runs on this
                        // early return.
                        return false;
                    }

                    if (this._dataSet.HasChanges())
                    {
                        OpusGlobal opusGlobal = OpusGlobal.Instance();
                        DataSet dsChanges = this._dataSet.GetChanges();
                        DataSet dsUpdated = opusGlobal.SchedulerWebService.UpdateResource(dsChanges);
                        // The server's rows are merged back, then AcceptChanges marks everything
                        // unchanged, so the next HasChanges is false until the user edits again.
                        this._dataSet.Merge(dsUpdated);
                        this._dataSet.AcceptChanges();
                        this.OnSaveFinished(this);
                    }
                    // The buttons are reset even when nothing had changed, since validation
                    // passed.
                    this.SetModified(false);
                    result = true;
                }
                else
                {
                    result = false;
                }
            }
            catch (ConstraintException Ex)
            {
                OPUS.UI.General.UserMessage.ShowError(this, Ex.Message);
                result = false;
            }
            catch (Exception Ex)
            {
                this.HandleError(Ex);
                result = false;
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = Cursors.Default;
            }
            return result;
        }

        /// <summary>
        /// Asks for confirmation, then removes the current resource locally or through the web
        /// service. A position of -1 means there is no current row, so the method does nothing.
        /// </summary>
        public void Delete()
        {
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
            int actPos = 0;
            try
            {
                if (this._bindingManager.Position == -1)
                {
                    return;
                }
                actPos = this._bindingManager.Position;
                // Pending edits are committed before the current row is read, so the row's
                // RowState is up to date.
                this._bindingManager.EndCurrentEdit();

                DataRowView drv = (DataRowView)this._bindingManager.Current;
                if (drv == null)
                {
                    return;
                }

                string question = string.Format(this._resDeleteOfficeItemQuestion, this._resOfficeItem, this.txtResourceName.Text);

                // Löschen anfordern
                if (OPUS.UI.General.UserMessage.ShowQuestion(this, question)
                          == DialogResult.Yes)
                {
                    // A row that was never saved is only dropped from the table; no server call is
                    // needed.
                    if (drv.Row.RowState == DataRowState.Added)
                    {
                        drv.Row.Table.Rows.Remove(drv.Row);
                    }
                    else
                    {
                        drv.Delete();

                        EndCurrentUpdate();

                        OpusGlobal opusGlobal = OpusGlobal.Instance();
                        // GetChanges covers the whole data set, so unsaved edits to other rows are
                        // sent along with this deletion.
                        DataSet dsUpdated = opusGlobal.SchedulerWebService.UpdateResource(this._dataSet.GetChanges());
                        this._dataSet.Merge(dsUpdated);
                        this._dataSet.AcceptChanges();
                    }
                    this.OnDeleteFinished(this);
                    this.SetModified(false);
                }
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                // RejectChanges restores the deleted row, and the old position is reselected so
                // the same record is shown again.
                this._dataSet.RejectChanges();
                this._bindingManager.Position = actPos;
                // Error number 547 gets the translated failure message with the resource name;
                // every other SQL error goes to HandleError.
                if (Ex.Number == 547)
                {
                    string message = string.Format(this._resDeleteOfficeItemFailed, this._resOfficeItem, this.txtResourceName.Text);
                    OPUS.UI.General.UserMessage.ShowError(this, message);
                }
                else
                {
                    this.HandleError(Ex);
                }
            }
            catch (Exception Ex)
            {
                this._dataSet.RejectChanges();
                this._bindingManager.Position = actPos;
                this.HandleError(Ex);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = Cursors.Default;
            }
        }

        /// <summary>
        /// If base.Undo throws, the exception is only traced and the Save and Undo buttons keep
        /// their current state.
        /// </summary>
        public override void Undo()
        {
            try
            {
                base.Undo();
                base.OnUndoFinished(this);
                this.SetModified(false);
            }
            catch (Exception Ex)
            {
                Trace.WriteLine("Exception: " + Ex.Message);
            }
        }

        /// <summary>
        /// Creates the binding manager and hooks CurrentChanged only when none exists, so calling
        /// this again does not add a second handler.
        /// </summary>
        public void RebindDataSet()
        {
            if (this._bindingManager == null)
            {
                this._bindingManager = this.BindingContext[this._dataSet, "Resource"];
                this._bindingManager.CurrentChanged += new EventHandler(this.CurrentChanged);
            }
        }

        #endregion

        #region Event-Handling

            private void CurrentChanged(object sender, System.EventArgs e)
            {
                this.CurrentChanged();
            }

            /// <summary>
            /// Runs on every record change and puts the focus on the name box.
            /// </summary>
            private void CurrentChanged()
            {
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
                try
                {
                    txtResourceName.Focus();
                }
                catch (Exception Ex)
                {
                    this.HandleError(Ex);
                }
                finally
                {
                    System.Windows.Forms.Cursor.Current = Cursors.Default;
                }
            }
 
            private void cmdSave_Click(object sender, EventArgs e)
            {
                this.Save();
            }
            private void cmdDelete_Click(object sender, EventArgs e)
            {
                this.Delete();
            }
            private void cmdUndo_Click(object sender, EventArgs e)
            {
                this.Undo();
            }
            /// <summary>
            /// This handler and the other change handlers only switch the modified state on. Load,
            /// Save, Delete and Undo switch it off.
            /// </summary>
            private void txtResourceName_TextChanged(object sender, EventArgs e)
            {
                if (base.IsTextChanged(txtResourceName.Text, "Resource", "ResourceName"))
                    this.SetModified(true);
            }

            /// <summary>
            /// Flags an office change, then rebuilds the room list for the new office.
            /// </summary>
            private void cboOffice_SelectedIndexChanged(object sender, EventArgs e)
            {
                try
                {
                    // Check if change
                    if (this.cboOffice.SelectedValue != null)
                    {
                        // Only an Int32 value is compared with the bound Office_ID; a value of any
                        // other type skips the modified check.
                        if (this.cboOffice.SelectedValue.GetType().Name == "Int32")
                        {
                            if (base.IsIntChanged((int)this.cboOffice.SelectedValue, "Resource", "Office_ID")) this.SetModified(true);
                        }
                    }

                    // Refresh subcombo data
                    if (_dvRoom != null && _dvRoom.Table.Rows.Count > 0)
                    {
                        // The data source is cleared and assigned again so the combo rebuilds its
                        // items from the newly filtered view.
                        this.cboRoom.DataSource = null;

                        DataRowView drv = (DataRowView)this.cboOffice.SelectedItem;
                        if (!Convert.IsDBNull(drv["OfficeID"]))
                        {
                            // For office 3 the filter is "Office_ID=3 or Isnull(Office_ID, -1) =
                            // -1", which shows that office's rooms plus rooms with no office.
                            _dvRoom.RowFilter = String.Format("Office_ID={0} or Isnull({1}, -1) = -1",
                                                    drv["OfficeID"],
                                                    "Office_ID");
                        }
                        else
                        {
                            // With no office selected, only rooms without an office are shown.
                            _dvRoom.RowFilter = String.Format("Isnull({0}, -1) = -1", "Office_ID");
                        }

                        this.cboRoom.DisplayMember = "RoomName";
                        this.cboRoom.ValueMember = "RoomID";
                        this.cboRoom.DataSource = _dvRoom;
                    }
                }
                catch (Exception Ex)
                {
                    this.HandleError(Ex);
                }
                
            }

            private void cboRoom_SelectedIndexChanged(object sender, EventArgs e)
            {
                // Check if change
                if (this.cboRoom.SelectedValue != null)
                {
                    System.Type type = this.cboRoom.SelectedValue.GetType();
                    // A null room and an integer room ID are checked separately. A value of any
                    // other type leaves the modified state unchanged.
                    switch (type.Name)
                    {
                        case "DBNull":
                            if (base.IsDbNullChanged((DBNull)this.cboRoom.SelectedValue, "Resource", "Room_ID")) this.SetModified(true);
                            break;
                        case "Int32":
                            if (base.IsIntChanged((int)this.cboRoom.SelectedValue, "Resource", "Room_ID")) this.SetModified(true);
                            break;
                    }
                }
            }

            private void txtDescription_TextChanged(object sender, EventArgs e)
            {
                if (base.IsTextChanged(txtDescription.Text, "Resource", "Description"))
                    this.SetModified(true);
            }

            /// <summary>
            /// Save and Undo are always enabled or disabled together.
            /// </summary>
            private void SetModified(bool modified)
            {
                this.cmdSave.Enabled = modified;
                this.cmdUndo.Enabled = modified;
            }

        #endregion

        private void Translate()
        {
            try
            {
                groupDetail.Text = OPUS.UI.General.Properties.Resources.ResText_Resource;
                lblRoom.Text = OPUS.UI.Scheduler.Properties.Resources.ctrlResource_lblRoom_Text + ":";
                lblDescription.Text = OPUS.UI.General.Properties.Resources.ResText_Description + ":";
                lblOffice.Text = OPUS.UI.General.Properties.Resources.ResText_Office + ":";
                this.lblResourceWorkers.Text = OPUS.UI.General.Properties.Resources.ResText_Employee + ":";

                toolTip.SetToolTip(cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
                toolTip.SetToolTip(cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
                toolTip.SetToolTip(cmdUndo, OPUS.UI.General.Properties.Resources.cmdUndo_Text);

                this.lblResourceName.Text = OPUS.UI.Scheduler.Properties.Resources.ctrlResource_lblResourceName_Text + ":";

                _resOfficeItem = OPUS.UI.General.Properties.Resources.ResText_Resource.ToLower();
                // Literal backslash-n pairs in the resource text become real line breaks in the
                // message box.
                _resDeleteOfficeItemQuestion = OPUS.UI.Main.Properties.Resources.ResText_DeleteOfficeItemQuestion.Replace("\\n", "\n");
                _resDeleteOfficeItemFailed = OPUS.UI.Main.Properties.Resources.ResText_DeleteOfficeItemFailed.Replace("\\n", "\n");
            }
            catch (Exception Ex)
            {
                // If a resource lookup fails, the remaining labels keep their designer text and
                // the delete strings may stay empty.
                Trace.WriteLine("Exception: " + Ex.Message);
            }

        }

        /// <summary>
        /// The ID text changes whenever the binding moves to another record, which reloads that
        /// record's workers.
        /// </summary>
        private void txtResourceID_TextChanged(object sender, EventArgs e)
        {
            this.SetResourceWorkerList();
        }

        #region Component Designer generated code

        /// <summary>
        /// Validation only runs through ErrorProvider.Validate in Save, because AutoValidate is
        /// disabled at the end of this method. The resource name may not be empty and is limited to
        /// 50 characters. The description box accepts at most 300 characters although its validator
        /// allows 500.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlResource));
            this.groupDetail = new OPUS.UI.General.OpusGroupBox();
            this.lstViewResourceWorkers = new OPUS.UI.General.OpusListView();
            this.lblResourceWorkers = new OPUS.UI.General.OpusLabel();
            this.txtResourceID = new OPUS.UI.General.OpusTextBox();
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.cboRoom = new OPUS.UI.General.OpusComboBox();
            this.txtDescription = new OPUS.UI.General.OpusTextBox();
            this.cboOffice = new OPUS.UI.General.OpusComboBox();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.txtResourceName = new OPUS.UI.General.OpusTextBox();
            this.lblRoom = new OPUS.UI.General.OpusLabel();
            this.lblDescription = new OPUS.UI.General.OpusLabel();
            this.lblOffice = new OPUS.UI.General.OpusLabel();
            this.lblResourceName = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupDetail.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupDetail
            // 
            this.groupDetail.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.groupDetail.Controls.Add(this.lstViewResourceWorkers);
            this.groupDetail.Controls.Add(this.lblResourceWorkers);
            this.groupDetail.Controls.Add(this.txtResourceID);
            this.groupDetail.Controls.Add(this.cmdUndo);
            this.groupDetail.Controls.Add(this.cboRoom);
            this.groupDetail.Controls.Add(this.txtDescription);
            this.groupDetail.Controls.Add(this.cboOffice);
            this.groupDetail.Controls.Add(this.cmdDelete);
            this.groupDetail.Controls.Add(this.cmdSave);
            this.groupDetail.Controls.Add(this.txtResourceName);
            this.groupDetail.Controls.Add(this.lblRoom);
            this.groupDetail.Controls.Add(this.lblDescription);
            this.groupDetail.Controls.Add(this.lblOffice);
            this.groupDetail.Controls.Add(this.lblResourceName);
            this.groupDetail.Location = new System.Drawing.Point(8, 8);
            this.groupDetail.Name = "groupDetail";
            this.groupDetail.Size = new System.Drawing.Size(346, 306);
            this.groupDetail.TabIndex = 0;
            this.groupDetail.TabStop = false;
            this.groupDetail.Text = "Resource";
            // 
            // lstViewResourceWorkers
            // 
            this.lstViewResourceWorkers.Location = new System.Drawing.Point(96, 183);
            this.lstViewResourceWorkers.Name = "lstViewResourceWorkers";
            this.lstViewResourceWorkers.Size = new System.Drawing.Size(224, 78);
            this.lstViewResourceWorkers.TabIndex = 13;
            this.lstViewResourceWorkers.UseCompatibleStateImageBehavior = false;
            this.lstViewResourceWorkers.View = System.Windows.Forms.View.List;
            // 
            // lblResourceWorkers
            // 
            this.lblResourceWorkers.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblResourceWorkers.Font = new System.Drawing.Font("Arial", 8F);
            this.lblResourceWorkers.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblResourceWorkers.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblResourceWorkers.Location = new System.Drawing.Point(8, 183);
            this.lblResourceWorkers.Name = "lblResourceWorkers";
            this.lblResourceWorkers.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblResourceWorkers.Size = new System.Drawing.Size(88, 16);
            this.lblResourceWorkers.TabIndex = 12;
            this.lblResourceWorkers.Text = "Workers:";
            // 
            // txtResourceID
            // 
            this.errorProvider.SetAllowEmpty(this.txtResourceID, true);
            this.txtResourceID.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtResourceID, OPUS.UI.General.FieldType.Integer);
            this.txtResourceID.Location = new System.Drawing.Point(96, 1);
            this.errorProvider.SetMaxSize(this.txtResourceID, 20);
            this.errorProvider.SetMinSize(this.txtResourceID, 0);
            this.txtResourceID.Name = "txtResourceID";
            this.txtResourceID.ReadOnly = true;
            this.txtResourceID.Size = new System.Drawing.Size(30, 20);
            this.txtResourceID.TabIndex = 0;
            this.txtResourceID.TabStop = false;
            this.txtResourceID.Text = "<ID>";
            this.txtResourceID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip.SetToolTip(this.txtResourceID, "ResourceID (Debug only)");
            this.txtResourceID.TextChanged += new System.EventHandler(this.txtResourceID_TextChanged);
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Image = ((System.Drawing.Image)(resources.GetObject("cmdUndo.Image")));
            this.cmdUndo.Location = new System.Drawing.Point(287, 268);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 11;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // cboRoom
            // 
            this.errorProvider.SetAllowEmpty(this.cboRoom, true);
            this.cboRoom.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboRoom, OPUS.UI.General.FieldType.Selection);
            this.cboRoom.IntegralHeight = false;
            this.cboRoom.Location = new System.Drawing.Point(95, 87);
            this.errorProvider.SetMaxSize(this.cboRoom, 0);
            this.errorProvider.SetMinSize(this.cboRoom, 0);
            this.cboRoom.Name = "cboRoom";
            this.cboRoom.Size = new System.Drawing.Size(224, 21);
            this.cboRoom.TabIndex = 6;
            this.cboRoom.SelectedIndexChanged += new System.EventHandler(this.cboRoom_SelectedIndexChanged);
            // 
            // txtDescription
            // 
            this.txtDescription.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtDescription, true);
            this.txtDescription.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.txtDescription.BackColor = System.Drawing.SystemColors.Window;
            this.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtDescription, OPUS.UI.General.FieldType.Text);
            this.txtDescription.Font = new System.Drawing.Font("Arial", 8F);
            this.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtDescription.Location = new System.Drawing.Point(95, 117);
            this.txtDescription.MaxLength = 300;
            this.errorProvider.SetMaxSize(this.txtDescription, 500);
            this.errorProvider.SetMinSize(this.txtDescription, 0);
            this.txtDescription.Multiline = true;
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtDescription.Size = new System.Drawing.Size(224, 60);
            this.txtDescription.TabIndex = 8;
            this.txtDescription.TextChanged += new System.EventHandler(this.txtDescription_TextChanged);
            // 
            // cboOffice
            // 
            this.errorProvider.SetAllowEmpty(this.cboOffice, true);
            this.cboOffice.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.cboOffice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboOffice, OPUS.UI.General.FieldType.Selection);
            this.cboOffice.IntegralHeight = false;
            this.cboOffice.Location = new System.Drawing.Point(95, 57);
            this.errorProvider.SetMaxSize(this.cboOffice, 0);
            this.errorProvider.SetMinSize(this.cboOffice, 0);
            this.cboOffice.Name = "cboOffice";
            this.cboOffice.Size = new System.Drawing.Size(224, 21);
            this.cboOffice.TabIndex = 4;
            this.cboOffice.SelectedIndexChanged += new System.EventHandler(this.cboOffice_SelectedIndexChanged);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = global::OPUS.UI.Scheduler.Properties.Resources.Delete;
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(249, 268);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 10;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.DockingControl = null;
            this.cmdSave.Image = global::OPUS.UI.Scheduler.Properties.Resources.Save;
            this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSave.Location = new System.Drawing.Point(211, 268);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 9;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // txtResourceName
            // 
            this.errorProvider.SetAllowEmpty(this.txtResourceName, false);
            this.txtResourceName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtResourceName, OPUS.UI.General.FieldType.Text);
            this.txtResourceName.Location = new System.Drawing.Point(96, 27);
            this.errorProvider.SetMaxSize(this.txtResourceName, 50);
            this.errorProvider.SetMinSize(this.txtResourceName, 0);
            this.txtResourceName.Name = "txtResourceName";
            this.txtResourceName.Size = new System.Drawing.Size(224, 20);
            this.txtResourceName.TabIndex = 2;
            this.txtResourceName.TextChanged += new System.EventHandler(this.txtResourceName_TextChanged);
            // 
            // lblRoom
            // 
            this.lblRoom.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblRoom.Font = new System.Drawing.Font("Arial", 8F);
            this.lblRoom.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblRoom.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblRoom.Location = new System.Drawing.Point(8, 89);
            this.lblRoom.Name = "lblRoom";
            this.lblRoom.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblRoom.Size = new System.Drawing.Size(88, 16);
            this.lblRoom.TabIndex = 5;
            this.lblRoom.Text = "Room:";
            // 
            // lblDescription
            // 
            this.lblDescription.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblDescription.Font = new System.Drawing.Font("Arial", 8F);
            this.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblDescription.Location = new System.Drawing.Point(8, 117);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblDescription.Size = new System.Drawing.Size(88, 16);
            this.lblDescription.TabIndex = 7;
            this.lblDescription.Text = "Description:";
            // 
            // lblOffice
            // 
            this.lblOffice.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblOffice.Font = new System.Drawing.Font("Arial", 8F);
            this.lblOffice.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblOffice.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblOffice.Location = new System.Drawing.Point(8, 59);
            this.lblOffice.Name = "lblOffice";
            this.lblOffice.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblOffice.Size = new System.Drawing.Size(88, 16);
            this.lblOffice.TabIndex = 3;
            this.lblOffice.Text = "Office:";
            // 
            // lblResourceName
            // 
            this.lblResourceName.Location = new System.Drawing.Point(8, 29);
            this.lblResourceName.Name = "lblResourceName";
            this.lblResourceName.Size = new System.Drawing.Size(88, 16);
            this.lblResourceName.TabIndex = 1;
            this.lblResourceName.Text = "Resource name:";
            // 
            // ctrlResource
            // 
            this.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.Controls.Add(this.groupDetail);
            this.Name = "ctrlResource";
            this.Size = new System.Drawing.Size(362, 325);
            this.Load += new System.EventHandler(this.ctrlResource_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupDetail.ResumeLayout(false);
            this.groupDetail.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion
	}
}
