/*
 * Provides the wizard page for choosing the office and room a computer will belong to. Init binds
 * the office combo to the Office table and the room combo to a DataView over the Room table.
 * Picking an office filters that view to the office's rooms, and SelectedRoomID reads the chosen
 * room back for the caller. The two "..." buttons open dialogs to create a room in the selected
 * office or to manage offices; after the office dialog the office list is fetched again and Init
 * rebinds. A ListChanged handler on the room view selects a newly added room.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using OPUS.UI.General;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for ctrlWizardOffice.
	/// </summary>
	public class ctrlWizardOffice : InteriorWizardPage
	{
		private OpusLabel lblOffice;
        private DataSet _dsOffice;
        private System.Data.DataSet _dsRoom;
        /// <summary>
        /// Shared by the room combo, the office selection handler and the add-room dialog, which
        /// receives its underlying DataSet. It is null until Init runs, which the selection handler
        /// checks.
        /// </summary>
        private System.Data.DataView _dvRoom;
		private System.ComponentModel.IContainer components;
		#region Component Designer Generated Code - Do Not Remove
		private OpusLabel lblRoom;
        private OpusComboBox comboOffice;
        private OpusComboBox comboRoom;
        private OpusLabel label2;
        private OpusButton cmdAddRoom;
        private OpusButton cmdAddOffice;
        public ctrlWizardOffice()
        {
            InitializeComponent();
            Translate();
        }
        #endregion

        #region Properties

        public DataSet Office
        {
            get
            {
                return _dsOffice;
            }
            set
            {
                _dsOffice = value;
            }
        }
        public DataSet Room
        {
            get
            {
                return _dsRoom;
            }
            set
            {
                _dsRoom = value;
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Office and Room must be set first, or the table lookups throw. Each call builds a new
        /// DataView over the Room table, which drops any earlier filter, and subscribes ListChanged
        /// on that new view.
        /// </summary>
        public void Init()
        {
			this.comboOffice.DataSource = _dsOffice.Tables["Office"];
            this.comboOffice.DisplayMember = "OfficeName";
            this.comboOffice.ValueMember = "OfficeID";
            _dvRoom = new DataView(_dsRoom.Tables["Room"]);
			this.comboRoom.DataSource = _dvRoom;
            this.comboRoom.DisplayMember = "RoomName";
            this.comboRoom.ValueMember = "RoomID";
            _dvRoom.ListChanged += new System.ComponentModel.ListChangedEventHandler(dvRoom_ListChanged);
        }
        #endregion

        #region Overridden Methods

        public override bool OnSetActive()
		{
            bool valid = false;
			try
			{
				if (base.OnSetActive())
				{
					// Next is always offered on this page, and Finish stays disabled.
					Wizard.SetWizardButtons(WizardButton.Back | WizardButton.Next | WizardButton.DisabledFinish);
					valid = true;
				}
                else
                {
                    valid = false;
                }
			}
			catch(Exception exc)
			{
				HandleError(exc);
                valid = false;
			}
            return valid;
		}
        #endregion 



		private void comboOffice_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				DataRowView row = (DataRowView)comboOffice.SelectedItem;
				// The combo is detached before the filter changes and reattached afterwards, so it
				// rebuilds its items from the filtered view.
				comboRoom.DataSource = null;
				// With no office selected, or before Init has created the view, the previous
				// filter is kept.
				if (row != null && _dvRoom != null)
				{
					// Example: an office whose OfficeId is 3 gives the filter "Office_ID=3",
					// leaving only rooms whose Office_ID is 3. The column is named "OfficeId" here
					// but "OfficeID" in ValueMember; DataRow falls back to a case-insensitive
					// column match when there is no exact one.
					_dvRoom.RowFilter = string.Format("Office_ID={0}", row.Row["OfficeId"]);
				}
				this.comboRoom.DataSource = _dvRoom;
				this.comboRoom.DisplayMember = "RoomName";
				this.comboRoom.ValueMember = "RoomID";
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
        }

        private void cmdAddRoom_Click(object sender, EventArgs e)
        {
            try
            {
                System.Data.DataRowView offRow = (System.Data.DataRowView)comboOffice.SelectedItem;
                if (offRow != null)
                {
                    // frmRoom receives the DataSet behind _dvRoom together with the selected
                    // office's id. Rows added to that Room table which match the current filter
                    // appear in the view and trigger dvRoom_ListChanged.
                    frmRoom frm = new frmRoom(_dvRoom.Table.DataSet, _dsOffice, (int)offRow["OfficeId"]);
                    frm.ShowDialog(this);
                }
                else
                {
                    // With no office selected, a warning is shown instead of the dialog.
                    UserMessage.ShowWarning(this, Properties.Resources.ctrlWizardOffice_resNoOffice);
                }

            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void dvRoom_ListChanged(object sender, System.ComponentModel.ListChangedEventArgs arg)
        {
            try
            {
                if (arg.ListChangedType == ListChangedType.ItemAdded)
                {
                    // NewIndex is the position in the view, and the combo may not list the new
                    // item yet, so the index is bounds-checked. Example: a view of 2 rooms gains a
                    // third at index 2. If the combo already shows 3 items, index 2 is selected;
                    // if it still shows 2, the selection is cleared to -1.
                    if (arg.NewIndex < comboRoom.Items.Count)
                    {
                        comboRoom.SelectedIndex = arg.NewIndex;
                    }
                    else
                    {
                        comboRoom.SelectedIndex = -1;
                    }
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void cmdAddOffice_Click(object sender, EventArgs e)
        {
            // Unlike the other handlers here, this one has no try/catch, so exceptions from the
            // dialog or the web service leave the click handler.
            frmOfficeSettings frmOffice = new frmOfficeSettings();
            frmOffice.ShowDialog(this);
            // Refresh
            OPUS.Global.OpusGlobal g = OPUS.Global.OpusGlobal.Instance();
            // Replaces _dsOffice with a freshly fetched list. Init then rebinds the office combo
            // and builds a new room view, keeping the same Room DataSet.
            _dsOffice = g.MainWebService.GetOfficeList();
            Init();
        }

        /// <summary>
        /// Returns 0 when no room is selected; otherwise the RoomId column is cast straight to int.
        /// </summary>
        public int SelectedRoomID
        {
            get
            {
                System.Data.DataRowView roomRow = (System.Data.DataRowView)comboRoom.SelectedItem;
                if (roomRow != null)
                {
                    return (int)roomRow["RoomId"];
                }
                return 0;
            }
        }

        #region Translation
        private void Translate()
        {
            try
            {
                m_titleLabel.Text = Properties.Resources.ctrlWizardOffice_m_titleLabel_Text;
                m_subtitleLabel.Text = Properties.Resources.ctrlWizardOffice_m_subtitleLabel_Text;
                // Both labels get a ":" appended. The office text comes from the shared General
                // resources, the room text from this project's resources.
                lblOffice.Text = OPUS.UI.General.Properties.Resources.ResText_Office + ":";
                lblRoom.Text = Properties.Resources.ResText_Room + ":";
                label2.Text = Properties.Resources.ctrlWizardOffice_label2_Text;
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }
        #endregion
        #region Component Designer generated code
        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizardOffice));
			this.lblOffice = new OPUS.UI.General.OpusLabel();
			this.lblRoom = new OPUS.UI.General.OpusLabel();
			this.comboOffice = new OPUS.UI.General.OpusComboBox();
			this.comboRoom = new OPUS.UI.General.OpusComboBox();
			this.cmdAddRoom = new OPUS.UI.General.OpusButton();
			this.label2 = new OPUS.UI.General.OpusLabel();
			this.cmdAddOffice = new OPUS.UI.General.OpusButton();
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// m_titleLabel
			// 
			this.m_titleLabel.Text = "Select office and room";
			// 
			// m_subtitleLabel
			// 
			this.m_subtitleLabel.Text = "Please select the office and the room that this computer should belong to. If the" +
				" room does not exists, please create the room here.";
			// 
			// m_headerPicture
			// 
			this.m_headerPicture.Image = ((System.Drawing.Image)(resources.GetObject("m_headerPicture.Image")));
			// 
			// errorProvider
			// 
			this.errorProvider.ValidateOnLeave = false;
			// 
			// lblOffice
			// 
			this.lblOffice.Location = new System.Drawing.Point(72, 136);
			this.lblOffice.Name = "lblOffice";
			this.lblOffice.Size = new System.Drawing.Size(80, 16);
			this.lblOffice.TabIndex = 5;
			this.lblOffice.Text = "Office:";
			// 
			// lblRoom
			// 
			this.lblRoom.Location = new System.Drawing.Point(72, 216);
			this.lblRoom.Name = "lblRoom";
			this.lblRoom.Size = new System.Drawing.Size(80, 16);
			this.lblRoom.TabIndex = 6;
			this.lblRoom.Text = "Room:";
			// 
			// comboOffice
			// 
			this.errorProvider.SetAllowEmpty(this.comboOffice, false);
			this.comboOffice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.errorProvider.SetFieldType(this.comboOffice, OPUS.UI.General.FieldType.ForeignKey);
			this.comboOffice.Location = new System.Drawing.Point(160, 134);
			this.errorProvider.SetMaxSize(this.comboOffice, 0);
			this.errorProvider.SetMinSize(this.comboOffice, 0);
			this.comboOffice.Name = "comboOffice";
			this.comboOffice.Size = new System.Drawing.Size(264, 21);
			this.comboOffice.TabIndex = 7;
			this.comboOffice.SelectedIndexChanged += new System.EventHandler(this.comboOffice_SelectedIndexChanged);
			// 
			// comboRoom
			// 
			this.errorProvider.SetAllowEmpty(this.comboRoom, false);
			this.comboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.errorProvider.SetFieldType(this.comboRoom, OPUS.UI.General.FieldType.ForeignKey);
			this.comboRoom.Location = new System.Drawing.Point(160, 214);
			this.errorProvider.SetMaxSize(this.comboRoom, 0);
			this.errorProvider.SetMinSize(this.comboRoom, 0);
			this.comboRoom.Name = "comboRoom";
			this.comboRoom.Size = new System.Drawing.Size(264, 21);
			this.comboRoom.TabIndex = 8;
			// 
			// cmdAddRoom
			// 
			this.cmdAddRoom.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdAddRoom, OPUS.Main.Entity.None);
			this.cmdAddRoom.Location = new System.Drawing.Point(432, 213);
			this.cmdAddRoom.Name = "cmdAddRoom";
			this.permissionProvider.SetPermission(this.cmdAddRoom, OPUS.Main.Permission.None);
			this.cmdAddRoom.Size = new System.Drawing.Size(32, 23);
			this.cmdAddRoom.TabIndex = 9;
			this.cmdAddRoom.Text = "...";
			this.cmdAddRoom.Click += new System.EventHandler(this.cmdAddRoom_Click);
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(3, 288);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(494, 20);
			this.label2.TabIndex = 10;
			this.label2.Text = "Click Next to continue.";
			this.label2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			// 
			// cmdAddOffice
			// 
			this.cmdAddOffice.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdAddOffice, OPUS.Main.Entity.None);
			this.cmdAddOffice.Location = new System.Drawing.Point(431, 133);
			this.cmdAddOffice.Name = "cmdAddOffice";
			this.permissionProvider.SetPermission(this.cmdAddOffice, OPUS.Main.Permission.None);
			this.cmdAddOffice.Size = new System.Drawing.Size(32, 23);
			this.cmdAddOffice.TabIndex = 9;
			this.cmdAddOffice.Text = "...";
			this.cmdAddOffice.Click += new System.EventHandler(this.cmdAddOffice_Click);
			// 
			// ctrlWizardOffice
			// 
			this.Controls.Add(this.label2);
			this.Controls.Add(this.cmdAddRoom);
			this.Controls.Add(this.comboRoom);
			this.Controls.Add(this.comboOffice);
			this.Controls.Add(this.lblRoom);
			this.Controls.Add(this.lblOffice);
			this.Controls.Add(this.cmdAddOffice);
			this.Name = "ctrlWizardOffice";
			this.Controls.SetChildIndex(this.cmdAddOffice, 0);
			this.Controls.SetChildIndex(this.lblOffice, 0);
			this.Controls.SetChildIndex(this.m_headerPanel, 0);
			this.Controls.SetChildIndex(this.m_headerSeparator, 0);
			this.Controls.SetChildIndex(this.m_titleLabel, 0);
			this.Controls.SetChildIndex(this.m_subtitleLabel, 0);
			this.Controls.SetChildIndex(this.m_headerPicture, 0);
			this.Controls.SetChildIndex(this.lblRoom, 0);
			this.Controls.SetChildIndex(this.comboOffice, 0);
			this.Controls.SetChildIndex(this.comboRoom, 0);
			this.Controls.SetChildIndex(this.cmdAddRoom, 0);
			this.Controls.SetChildIndex(this.label2, 0);
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion
        #endregion
    }
}
