/*
 * Builds an add-computer wizard: the computer, room and office lists are fetched once from the
 * main web service and handed to the office and computer steps, alongside welcome and settings
 * steps. Choices flow forward through Leave events, with the office step's room going to the
 * computer step and the computer step's selection going to the settings step. Callers read the
 * final choice through SelectedComputerID.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.General.Wizard;
using OPUS.Global;
using OPUS.Main;

namespace OPUS.UI.Main
{
	public class frmComputerWizard : WizardForm
	{
		private DataSet _dsOffice;
		private DataSet _dsRoom;
		private DataSet _dsComputer;

		private ctrlWizardComputer _computer;
		private ctrlWizardOffice _office;
		private ctrlWizardWelcome _welcome;
		private ctrlWizardSettings _settings;

		public int SelectedComputerID
		{
			get
			{
				// Read live from the computer step, so it reflects that step's current selection.
				return _computer.SelectedComputerID;
			}
		}

		public frmComputerWizard()
		{
			InitializeComponent();

			Translate();
            Initialize();
		}

		private void Initialize()
		{
			try
			{
				OpusGlobal opus = OpusGlobal.Instance();
				_welcome =new ctrlWizardWelcome();

				_dsComputer = opus.MainWebService.GetComputerList(true);
				_computer = new  ctrlWizardComputer();
				_computer.Leave += new EventHandler(Computer_Leave);
						
				_dsRoom = opus.MainWebService.GetRoomList();
				_dsOffice = opus.MainWebService.GetOfficeList();
				_office = new ctrlWizardOffice();
				_office.Leave += new EventHandler(Office_Leave);

				_settings = new ctrlWizardSettings();
				
				this.Controls.AddRange(new System.Windows.Forms.Control[]{_welcome, _office, _computer, _settings });

				/*--- Setup Computer control ---*/
				_computer.Room = _dsRoom;
				_computer.Computer = _dsComputer;
				// The room and computer data sets are assigned before Init is called.
				_computer.Init();

				/*--- Setup Office control ---*/
				_office.Office = _dsOffice;
				_office.Room = _dsRoom;
				_office.Init();
				
			}
			catch (Exception ex)
			{
				// A failed web-service call stops setup here, so any controls after it stay unset.
				HandleError(ex);

			}
		}

		private void frmComputerWizard_Load(object sender, System.EventArgs e)
		{
			this.BringToFront();
		}

		private void Office_Leave(object sender, System.EventArgs args)
		{
			try
			{
				_computer.SelectedRoomID = _office.SelectedRoomID;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void Computer_Leave(object sender, System.EventArgs args)
		{
			try
			{
				_settings.ComputerId = _computer.SelectedComputerID;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void Translate()
		{
			try
			{
				// Replaces the designer title set in InitializeComponent, which stays if the
				// resource lookup throws.
				this.Text=Properties.Resources.frmComputerWizard_Text;
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		private void InitializeComponent()
		{
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// permissions
			// 
			this.permissionProvider.SetEntity(this.m_finishButton, Entity.None);
			this.permissionProvider.SetPermission(this.m_finishButton, Permission.None);
			this.permissionProvider.SetEntity(this.btnBack, Entity.None);
			this.permissionProvider.SetPermission(this.btnBack, Permission.None);
			this.permissionProvider.SetEntity(this.btnNext, Entity.None);
			this.permissionProvider.SetPermission(this.btnNext, Permission.None);
			this.permissionProvider.SetEntity(this.btnCancel, Entity.None);
			this.permissionProvider.SetPermission(this.btnCancel, Permission.None);
			// 
			// frmComputerWizard
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(499, 362);
			this.Name = "frmComputerWizard";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Add Computer Wizard";
			this.TopMost = true;
			this.Load += new System.EventHandler(this.frmComputerWizard_Load);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);
		}
	}
}
