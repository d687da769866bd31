/*
 * Provides the wizard page where the user enters a new computer record, using an embedded
 * ctrlComputer editor bound to the computer DataSet. The caller sets Computer, Room and
 * SelectedRoomID, then calls Init. Init sets up the editor with delete and room selection
 * disabled, binds the room list and appends a blank row. Each activation writes SelectedRoomID
 * into that row and marks it active. Until the editor raises SaveFinished, the page offers only
 * Back and a disabled Finish. The save handler records the new ComputerID and sets _isSaved, which
 * unlocks Next and Finish.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.ComponentModel;

using OPUS.UI.General;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for ctrlWizardComputer.
	/// </summary>
	public class ctrlWizardComputer : InteriorWizardPage
	{
        private ctrlComputer ctrlComputer1;
        private DataSet _dsRoom;
        private DataSet _dsComputer;
        /// <summary>
        /// Set only by the SaveFinished handler and never cleared here. OnSetActive uses it to
        /// choose the buttons, so returning to the page after a save keeps Next and Finish enabled.
        /// </summary>
        private bool _isSaved;
        /// <summary>
        /// Written into the new row's Room_ID on every activation, so it must hold the chosen room
        /// before the page is shown.
        /// </summary>
        private int _selectedRoomID;
        /// <summary>
        /// Only meaningful after a save, when it is read from the current row's ComputerID column.
        /// </summary>
        private int _selectedComputerID;
        private OpusLabel label2;

        private System.ComponentModel.IContainer components;

		public ctrlWizardComputer()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
            // Must follow InitializeComponent because it overwrites label texts that exist only
            // after that call. If translation fails, the failure is only traced and the designer
            // texts stay.
            Translate();
		}

        #region Properties

        public DataSet Computer
        {
            get { return _dsComputer; }
            set { _dsComputer = value; }
        }

        public int SelectedRoomID
        {
            get { return _selectedRoomID; }
            set { _selectedRoomID = value; }
        }

        public int SelectedComputerID
        {
            get { return _selectedComputerID; }
            set { _selectedComputerID = value; }
        }

        public DataSet Room
        {
            get { return _dsRoom; }
            set { _dsRoom = value; }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Call after Computer and Room are set and before the page is first activated, because
        /// OnSetActive edits the row that AddNew creates here. Each call adds another SaveFinished
        /// subscription.
        /// </summary>
        public void Init()
        {
            ctrlComputer1.DataSet = _dsComputer;
            ctrlComputer1.DisableDelete = true;
            ctrlComputer1.HideDelete = true;
            ctrlComputer1.DisableRoom = true;
            ctrlComputer1.Init();
            ctrlComputer1.InitRoomCombo(_dsRoom);
            ctrlComputer1.RebindDataSet(false);
            // Appends a blank row and makes it Current. OnSetActive edits this row, and
            // SaveFinished later reads ComputerID from it.
            ctrlComputer1.BindingManager.AddNew();
            ctrlComputer1.SaveFinished += new EventHandler(ctrlComputer1_SaveFinished);
        }

        #endregion

        #region Private Methods

        private void ctrlComputer1_SaveFinished(object sender, EventArgs args)
        {
            try
            {
                // Assumes Current is still the row added in Init. ComputerID is unboxed straight
                // to int, so DBNull or a non-int value throws and goes to HandleError, leaving
                // _isSaved false and the buttons unchanged.
                System.Data.DataRowView row = (System.Data.DataRowView)ctrlComputer1.BindingManager.Current;
                _selectedComputerID = (int)row["ComputerID"];
                Wizard.SetWizardButtons(WizardButton.Back | WizardButton.Next | WizardButton.Finish);
                _isSaved = true;
            }
		    catch(Exception exc)
		    {
			    HandleError(exc);
		    }
        }

        #endregion

        #region Overridden Methods

        public override bool OnSetActive()
		{
			try
			{
				// If the base page refuses activation, the row is left untouched.
				if (!base.OnSetActive())
				{
					return false;
				}
                System.Data.DataRowView row = (System.Data.DataRowView)ctrlComputer1.BindingManager.Current;

                // A fresh row has DBNull here, which is mapped to -1 so it can be compared.
                // Example: no room and SelectedRoomID 12 gives -1 != 12, so the row gets 12. When
                // the values already match, nothing is written.
                int roomId = (row["Room_ID"] == DBNull.Value ? -1 : (int)row["Room_ID"]);
                if (roomId != _selectedRoomID)
                {
                    row["Room_ID"] = _selectedRoomID;
                }
                // Set to 1 on every activation, whatever the row held before.
                row["Active"] = 1;
                // Reloaded after Room_ID may have changed, so the disabled room combo reflects the
                // value just written.
                ctrlComputer1.ReloadRoomDropDown();
				if (!_isSaved)
                {
	                Wizard.SetWizardButtons(WizardButton.Back | WizardButton.DisabledFinish);
                }
                else
                {
                    Wizard.SetWizardButtons(WizardButton.Back | WizardButton.Next | WizardButton.Finish);
                }
				
				return true;
			}
			catch(Exception exc)
			{
				// Any failure is passed to HandleError, and the page then reports that it could
				// not be activated.
				HandleError(exc);
			}
			return false;
		}
        #endregion 

        #region Translation
        private void Translate()
        {
            try
            {
                m_titleLabel.Text = Properties.Resources.ctrlWizardComputer_m_titleLabel_Text;
                m_subtitleLabel.Text = Properties.Resources.ctrlWizardComputer_m_subtitleLabel_Text;
                label2.Text = Properties.Resources.ctrlWizardComputer_label2_Text;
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
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizardComputer));
			this.label2 = new OPUS.UI.General.OpusLabel();
			this.ctrlComputer1 = new OPUS.UI.Main.ctrlComputer(true);
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// m_titleLabel
			// 
			this.m_titleLabel.Text = "Add computer";
			// 
			// m_subtitleLabel
			// 
			this.m_subtitleLabel.Text = "Write information about this computer. Alias name is the display name of this compu" +
				"ter.";
			// 
			// m_headerPicture
			// 
			this.m_headerPicture.Image = ((System.Drawing.Image)(resources.GetObject("m_headerPicture.Image")));
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(3, 288);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(494, 20);
			this.label2.TabIndex = 11;
			this.label2.Text = "Click Next to set optional settings or Finish to end this wizard.";
			this.label2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			// 
			// ctrlComputer1
			// 
			this.ctrlComputer1.BindingManager = null;
			this.ctrlComputer1.CausesValidation = false;
			this.ctrlComputer1.DisableDelete = false;
			this.ctrlComputer1.DisableRoom = false;
			this.ctrlComputer1.HideDelete = false;
			this.ctrlComputer1.Location = new System.Drawing.Point(32, 56);
			this.ctrlComputer1.Name = "ctrlComputer1";
			this.ctrlComputer1.Size = new System.Drawing.Size(440, 232);
			this.ctrlComputer1.TabIndex = 5;
			// 
			// ctrlWizardComputer
			// 
			this.Controls.Add(this.label2);
			this.Controls.Add(this.ctrlComputer1);
			this.Name = "ctrlWizardComputer";
			this.Controls.SetChildIndex(this.ctrlComputer1, 0);
			this.Controls.SetChildIndex(this.m_headerPanel, 0);
			this.Controls.SetChildIndex(this.m_headerSeparator, 0);
			this.Controls.SetChildIndex(this.m_titleLabel, 0);
			this.Controls.SetChildIndex(this.m_subtitleLabel, 0);
			this.Controls.SetChildIndex(this.m_headerPicture, 0);
			this.Controls.SetChildIndex(this.label2, 0);
			((System.ComponentModel.ISupportInitialize)(this.m_headerPicture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion
        #endregion
    }
}
