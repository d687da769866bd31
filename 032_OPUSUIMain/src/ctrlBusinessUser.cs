/*
 * Shows a choice between all records, one business or one user, made with three radio buttons and
 * two drop-down lists that the host reads and listens to. Load runs Initialize, which takes the
 * business data from the global filler dataset and the user list from the web service. Fill must
 * be called after that to bind both combos and preselect the active business and user. The radio
 * and combo handlers show or hide the combos and pass each change to callbacks the host assigns. A
 * shared _updatingData flag keeps those callbacks quiet while the control changes its own state.
 */
namespace OPUS.UI.Main
{
	using System;
	using System.Data;
	using System.Diagnostics;
	using System.Drawing;
	using System.Windows.Forms;
    using System.ComponentModel;
    using OPUS.UI.General;
    using OPUS.Global;
    using OPUS.Data.Main;
	using Infragistics.Win.UltraWinGrid;


    /// <summary>Control: Control for user</summary>
	public class ctrlBusinessUser : ctrlBase
	{
        /// <summary>
        /// Callback signatures. The checked ones receive the radio button's new Checked value and
        /// the index ones receive the combo's SelectedIndex.
        /// </summary>
        public delegate void AllCheckedChangedDelegate(bool isChecked);
        public delegate void BusinessCheckedChangedDelegate(bool isChecked);
        public delegate void UserCheckedChangedDelegate(bool isChecked);
        public delegate void BusinessSelectedIndexChangedDelegate(int selectedIndex);
        public delegate void UserSelectedIndexChangedDelegate(int selectedIndex);
		/// <summary>
		/// Filled by Initialize. Until it is non-null, the radio handlers do nothing, and
		/// FillBusiness binds nothing.
		/// </summary>
		private DSControlFiller _dsControlFiller;
        /// <summary>
        /// User list from the web service. FillUser binds its "User" table to cboUser.
        /// </summary>
        private DataSet _dsUser;
        /// <summary>
        /// While true, all five handlers skip their callbacks. Load, Initialize, Fill and the
        /// re-check step in the *Selected setters set it.
        /// </summary>
        private Boolean _updatingData = false;
        /// <summary>
        /// Table and column names are set in Initialize before FillBusiness and FillUser read them.
        /// </summary>
        private string _businessDisplayMember;
        private string _businessValueMember;
        private string _businessSourceTable;
        private string _userDisplayMember;
        private string _userValueMember;
        private string _userSourceTable;
        /// <summary>
        /// Single-slot callbacks, called only from the handlers below and only when _updatingData
        /// is false. Null means no notification.
        /// </summary>
        private AllCheckedChangedDelegate _allCheckedChangedDelegate = null;
        private BusinessCheckedChangedDelegate _businessCheckedChangedDelegate = null;
        private UserCheckedChangedDelegate _userCheckedChangedDelegate = null;
        private BusinessSelectedIndexChangedDelegate _businessSelectedIndexChangedDelegate = null;
        private UserSelectedIndexChangedDelegate _userSelectedIndexChangedDelegate = null;
        private OPUS.UI.General.OpusRadioButton optAll;
        private OPUS.UI.General.OpusRadioButton optBusiness;
        private OPUS.UI.General.OpusRadioButton optUser;
        private OPUS.UI.General.OpusComboBox cboUser;
        private OPUS.UI.General.OpusComboBox cboBusiness;

        /// <summary>
        /// Lets host code tell whether a change it observes comes from the control's own loading or
        /// binding.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool UpdatingData
        {
            get { return _updatingData; }
        }

        /// <summary>
        /// Plain delegate properties rather than events, so assigning one replaces any earlier
        /// callback instead of adding to it.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AllCheckedChangedDelegate AllCheckedChanged
        {
            get { return _allCheckedChangedDelegate; }
            set { _allCheckedChangedDelegate = value; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public BusinessCheckedChangedDelegate BusinessCheckedChanged
        {
            get { return _businessCheckedChangedDelegate; }
            set { _businessCheckedChangedDelegate = value; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public UserCheckedChangedDelegate UserCheckedChanged
        {
            get { return _userCheckedChangedDelegate; }
            set { _userCheckedChangedDelegate = value; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public BusinessSelectedIndexChangedDelegate BusinessSelectedIndexChanged
        {
            get { return _businessSelectedIndexChangedDelegate; }
            set { _businessSelectedIndexChangedDelegate = value; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public UserSelectedIndexChangedDelegate UserSelectedIndexChanged
        {
            get { return _userSelectedIndexChangedDelegate; }
            set { _userSelectedIndexChangedDelegate = value; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue(true)]
        public bool AllSelected
        {
            get { return this.optAll.Checked; }
            set
            {
                // If the button is already checked and true is asked, it is first unchecked with
                // the guard on so no callback fires, then checked again below. That last
                // assignment raises CheckedChanged once more, so the host callback runs even
                // though the state ends unchanged. Other values go straight through.
                if (this.optAll.Checked && value)
                {
                    this._updatingData = true;
                    this.optAll.Checked = false;
                    this._updatingData = false;
                }
                this.optAll.Checked = value;
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue(false)]
        public bool BusinessSelected
        {
            get { return this.optBusiness.Checked; }
            set
            {
                // Same re-raise step as AllSelected, for the business option.
                if (this.optBusiness.Checked && value)
                {
                    this._updatingData = true;
                    this.optBusiness.Checked = false;
                    this._updatingData = false;
                }
                this.optBusiness.Checked = value;
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DefaultValue(false)]
        public bool UserSelected
        {
            get { return this.optUser.Checked; }
            set
            {
                // Same re-raise step as AllSelected, for the user option.
                if (this.optUser.Checked && value)
                {
                    this._updatingData = true;
                    this.optUser.Checked = false;
                    this._updatingData = false;
                }
                this.optUser.Checked = value;
            }
        }

        /// <summary>
        /// Child controls are exposed so the host can read, for example, the selected id through
        /// SelectedValue, since the callbacks only pass an index.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public OPUS.UI.General.OpusComboBox CboBusiness
        {
            get { return cboBusiness; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public OPUS.UI.General.OpusComboBox CboUser
        {
            get { return cboUser; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public OPUS.UI.General.OpusRadioButton OptAll
        {
            get { return optAll; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public OPUS.UI.General.OpusRadioButton OptBusiness
        {
            get { return optBusiness; }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public OPUS.UI.General.OpusRadioButton OptUser
        {
            get { return optUser; }
        }

        private string _resAll_ = OPUS.UI.General.Properties.Resources.ResText_All_;

		#region Constructor/Initialization

		public ctrlBusinessUser()
		{
			// Creates the controls with their fixed texts, optAll checked and both combos hidden.
			InitializeComponent();

			if (!this.DesignMode)
			{
                // Overwrites the designer texts with the resource strings.
                this.Translate();
			}
		}

        /// <summary>
        /// Runs Initialize under a wait cursor with the guard on, and the finally block restores
        /// both even on failure. It does not bind the combos, so they stay empty until the host
        /// calls Fill.
        /// </summary>
        private void ctrlBusinessUser_Load(object sender, EventArgs e)
        {
            Cursor oldCursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            this._updatingData = true;

            try
            {
                this.Initialize();

            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
            finally
            {
                System.Windows.Forms.Cursor.Current = oldCursor;
                this._updatingData = false;
            }

        }
        /// <summary>
        /// Fill the datasets and set various properties for the controls
        /// </summary>
        private void Initialize()
        {
            // Saves and restores the flag instead of clearing it. When called from Load, the flag
            // then stays true until Load's own finally block.
            bool updatingData = this._updatingData;
            this._updatingData = true;

            try
            {
                OpusGlobal oGlobal = OpusGlobal.Instance();
                // Once this assignment succeeds, the radio handlers start acting on user clicks.
                this._dsControlFiller = (DSControlFiller)oGlobal.DSControlFiller.Copy();

                // Business
                this._businessDisplayMember = "CompanyName";
                this._businessValueMember = "ActorID";
                this._businessSourceTable = "Business";

                // User
                this._dsUser = oGlobal.MainWebService.GetUserList(false);
                this._userDisplayMember = "FullName";
                this._userValueMember = "UserID";
                this._userSourceTable = "User";
            }
            catch (Exception ex)
            {
                this.HandleError(ex);

            }
            finally
            {
                this._updatingData = updatingData;
            }

        }

        /// <summary>
        /// Set various properties for the controls
        /// </summary>
		public void Fill()
        {
            // With the guard on, the SelectedIndexChanged events raised by setting DataSource and
            // SelectedValue do not reach the host callbacks. The flag ends false whatever it was
            // before the call.
            this._updatingData = true;

            try
            {
                this.FillBusiness();
                this.FillUser();

            }
            catch (Exception ex)
            {
                this.HandleError(ex);

            }
            finally
            {
                this._updatingData = false;
            }

        }

        private void FillBusiness()
        {
            // Skipped when Initialize has not run or failed before the copy, which leaves the
            // combo unbound and its enabled state unchanged.
            if (this._dsControlFiller != null)
            {
                OpusGlobal _oGlobal = OpusGlobal.Instance();
                DataView dv = new DataView(this._dsControlFiller.Tables[this._businessSourceTable]);
                this.cboBusiness.DataSource = dv;
                this.cboBusiness.DisplayMember = this._businessDisplayMember;
                this.cboBusiness.ValueMember = this._businessValueMember;
                int businessId = _oGlobal.ActiveBusiness.ActorID;
                // Example: active ActorID 42 present in the list selects that row. If 42 is
                // absent, SelectedIndex stays -1 and falls back to 0. An ActorID of 0 or less
                // selects the first row directly.
                if (this.cboBusiness.Items.Count > 0)
                {
                    if (businessId > 0)
                    {
                        this.cboBusiness.SelectedValue = businessId;
                        if (this.cboBusiness.SelectedIndex == -1)
                            this.cboBusiness.SelectedIndex = 0;
                    }
                    else
                        this.cboBusiness.SelectedIndex = 0;

                    // The business option is usable only when the table has rows, and an empty
                    // table disables both the radio button and the combo.
                    this.optBusiness.Enabled = true;
                    this.cboBusiness.Enabled = true;
                }
                else
                {
                    this.optBusiness.Enabled = false;
                    this.cboBusiness.Enabled = false;
                }
            }
        }

        private void FillUser()
        {
            if (this._dsUser != null)
            {
                OpusGlobal _oGlobal = OpusGlobal.Instance();
                DataTable dt = this._dsUser.Tables[this._userSourceTable];
                DataView dv = new DataView(dt);
                // This changes the column constraints on the DataTable itself, not only on the
                // view bound to the combo.
                dt.Columns["UserID"].AllowDBNull = true;
                dt.Columns["UserName"].AllowDBNull = true;

                // Sort
                dv.Sort = "FullName";

                this.cboUser.DataSource = dv;
                this.cboUser.DisplayMember = this._userDisplayMember;
                this.cboUser.ValueMember = this._userValueMember;

                int userId = _oGlobal.ActiveUser.UserID;
                if (this.cboUser.Items.Count > 0)
                {
                    // If no user id is set: select first
                    if (userId > 0)
                    {
                        // Same fallback as the business list: an unknown or non-positive UserID
                        // selects the first user in sorted order.
                        this.cboUser.SelectedValue = userId;
                        if (this.cboUser.SelectedIndex == -1)
                            this.cboUser.SelectedIndex = 0;
                    }
                    else
                        this.cboUser.SelectedIndex = 0;

                    // With no user rows, the user option and its combo are disabled.
                    this.optUser.Enabled = true;
                    this.cboUser.Enabled = true;
                }
                else
                {
                    this.optUser.Enabled = false;
                    this.cboUser.Enabled = false;
                }
            }
        }

		#endregion Constructor

        #region Event handlers

        /// <summary>
        /// Does nothing while updating or before Initialize has produced the dataset. It hides both
        /// combos only when All becomes checked, and when All is unchecked it leaves visibility to
        /// the newly checked button's handler. The callback runs on both transitions with the new
        /// state.
        /// </summary>
        private void optAll_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (!this._updatingData && this._dsControlFiller != null)
                {
                    if (this.optAll.Checked)
                    {
                        this.cboBusiness.Visible = false;
                        this.cboUser.Visible = false;
                    }

                    if (_allCheckedChangedDelegate != null)
                        _allCheckedChangedDelegate(this.optAll.Checked);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Same pattern as optAll: checking it shows only the business combo, and the callback gets
        /// true or false.
        /// </summary>
        private void optBusiness_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (!this._updatingData && this._dsControlFiller != null)
                {
                    if (this.optBusiness.Checked)
                    {
                        this.cboBusiness.Visible = true;
                        this.cboUser.Visible = false;
                    }

                    if (_businessCheckedChangedDelegate != null)
                        _businessCheckedChangedDelegate(this.optBusiness.Checked);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Same pattern as optAll: checking it shows only the user combo, and the callback gets
        /// true or false.
        /// </summary>
        private void optUser_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (!this._updatingData && this._dsControlFiller != null)
                {
                    if (this.optUser.Checked)
                    {
                        this.cboBusiness.Visible = false;
                        this.cboUser.Visible = true;
                    }

                    if (_userCheckedChangedDelegate != null)
                        _userCheckedChangedDelegate(this.optUser.Checked);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Skipped while updating or when nothing is selected. The callback gets the position in
        /// the bound view, not the ActorID.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!this._updatingData && this.cboBusiness.SelectedValue != null)
            {
                try
                {
                    if (_businessSelectedIndexChangedDelegate != null)
                        _businessSelectedIndexChangedDelegate(this.cboBusiness.SelectedIndex);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }
        }

        /// <summary>
        /// Same as the business combo. The index refers to the FullName-sorted view, not to the
        /// table's row order.
        /// </summary>
        private void cboUser_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!this._updatingData && this.cboUser.SelectedValue != null)
            {
                try
                {
                    if (_userSelectedIndexChangedDelegate != null)
                        _userSelectedIndexChangedDelegate(this.cboUser.SelectedIndex);
                }
                catch (Exception ex)
                {
                    this.HandleError(ex);
                }
            }
        }
        #endregion Event handlers

        #region Translation functions

        /// <summary>Translates CtrlBusinessUser strings according to chosen language.</summary>
        private void Translate()
        {
            // Runs from the constructor. Failures are only written to Trace, and the designer
            // texts then remain.
            try
            {
                if (!this.DesignMode)
                {
                    this.optAll.Text = OPUS.UI.General.Properties.Resources.ResText_All;
                    this.optBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business;
                    this.optUser.Text = OPUS.UI.General.Properties.Resources.ResText_User;
                    // Refreshes this stored text together with the radio captions.
                    this._resAll_ = OPUS.UI.General.Properties.Resources.ResText_All_;
                }
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		#endregion Translation functions

        #region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
        {
            this.optAll = new OPUS.UI.General.OpusRadioButton();
            this.optBusiness = new OPUS.UI.General.OpusRadioButton();
            this.optUser = new OPUS.UI.General.OpusRadioButton();
            this.cboUser = new OPUS.UI.General.OpusComboBox();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // optAll
            // 
            this.optAll.BackColor = System.Drawing.Color.Transparent;
            this.optAll.Checked = true;
            this.optAll.Location = new System.Drawing.Point(3, 4);
            this.optAll.Name = "optAll";
            this.optAll.Size = new System.Drawing.Size(80, 17);
            this.optAll.TabIndex = 0;
            this.optAll.TabStop = true;
            this.optAll.Tag = 1;
            this.optAll.Text = "All";
            this.optAll.UseVisualStyleBackColor = false;
            this.optAll.CheckedChanged += new System.EventHandler(this.optAll_CheckedChanged);
            // 
            // optBusiness
            // 
            this.optBusiness.Location = new System.Drawing.Point(3, 27);
            this.optBusiness.Name = "optBusiness";
            this.optBusiness.Size = new System.Drawing.Size(80, 17);
            this.optBusiness.TabIndex = 1;
            this.optBusiness.Tag = 2;
            this.optBusiness.Text = "Business";
            this.optBusiness.UseVisualStyleBackColor = true;
            this.optBusiness.CheckedChanged += new System.EventHandler(this.optBusiness_CheckedChanged);
            // 
            // optUser
            // 
            this.optUser.Location = new System.Drawing.Point(3, 50);
            this.optUser.Name = "optUser";
            this.optUser.Size = new System.Drawing.Size(80, 17);
            this.optUser.TabIndex = 3;
            this.optUser.Tag = 3;
            this.optUser.Text = "User";
            this.optUser.UseVisualStyleBackColor = true;
            this.optUser.CheckedChanged += new System.EventHandler(this.optUser_CheckedChanged);
            // 
            // cboUser
            // 
            this.errorProvider.SetAllowEmpty(this.cboUser, true);
            this.cboUser.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right));
            this.cboUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboUser, OPUS.UI.General.FieldType.IntegerType);
            this.cboUser.FormattingEnabled = true;
            this.cboUser.Location = new System.Drawing.Point(91, 49);
            this.cboUser.Margin = new System.Windows.Forms.Padding(3, 3, 1, 3);
            this.errorProvider.SetMaxSize(this.cboUser, 0);
            this.errorProvider.SetMinSize(this.cboUser, 0);
            this.cboUser.Name = "cboUser";
            this.cboUser.Size = new System.Drawing.Size(250, 21);
            this.cboUser.TabIndex = 4;
            this.cboUser.Visible = false;
            this.cboUser.SelectedIndexChanged += new System.EventHandler(this.cboUser_SelectedIndexChanged);
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right));
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.IntegerType);
            this.cboBusiness.FormattingEnabled = true;
            this.cboBusiness.Location = new System.Drawing.Point(91, 23);
            this.cboBusiness.Margin = new System.Windows.Forms.Padding(3, 3, 1, 3);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(250, 21);
            this.cboBusiness.TabIndex = 2;
            this.cboBusiness.Visible = false;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // ctrlBusinessUser
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Transparent;
            this.Controls.Add(this.optUser);
            this.Controls.Add(this.optBusiness);
            this.Controls.Add(this.optAll);
            this.Controls.Add(this.cboBusiness);
            this.Controls.Add(this.cboUser);
            this.Name = "ctrlBusinessUser";
            this.Size = new System.Drawing.Size(342, 77);
            this.Load += new System.EventHandler(this.ctrlBusinessUser_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

		}
		#endregion
	}
}
