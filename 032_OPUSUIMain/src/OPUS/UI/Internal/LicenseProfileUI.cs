/*
 * Edits the license profile of the active customer in a form, loading the profile, its saved
 * versions and the setting master data from web services. The current version is editable, while a
 * version picked from the list is shown read-only; both paths end in ChangeLicense, which binds
 * the dataset to the grids and fills the setting controls with _loading set so that ChangeSetting
 * ignores the events this raises. New business and employee rows reserve OPUSIDs, which are handed
 * back when rows are deleted or discarded. Saving reloads everything through ChangePatient, export
 * writes a .lic file, and rows can be copied to another firm's profile by SQL.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using Rallavik.EPrescription.Finnish;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using System.Xml;
using System.IO;
using System.Collections;
using System.Collections.Generic;
using OPUS.Global;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Internal
{
	public partial class LicenseProfileUI : OPUS.UI.General.BaseUI
	{
		/// <summary>
		/// The form object must exist before InitializeComponent, because that method subscribes to
		/// the form's events and sizes grid columns from the grids' widths. IniSettings must run
		/// before ChangePatient, because loading a profile ends in the Set* methods, which read
		/// _dsSettings.
		/// </summary>
		public LicenseProfileUI()
		{
			frmLicenseProfile = new frmLicenseProfile();

			InitializeComponent();
			IniSettings();

			ChangePatient(OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID);
		}

        /// <summary>
        /// Typed view of the base class's frm field. The getter casts, so frm must hold a
        /// frmLicenseProfile whenever any member here touches the form.
        /// </summary>
        public frmLicenseProfile frmLicenseProfile
		{
			get
			{
                return (frmLicenseProfile)frm;
			}
			set
			{
				frm = value;
			}
		}

		public override void Display()
		{
            frmLicenseProfile.Show();
		}

		/// <summary>
		/// Runs when the form closes. It removes the two global customer-event subscriptions made
		/// in InitializeComponent, so later customer switches no longer reach this object, and it
		/// hands back OPUSIDs of rows that were added but never saved.
		/// </summary>
		public void frmLicenseProfile_Closing(Object sender, CancelEventArgs e)
		{
			OPUS.Global.OpusGlobal.Instance().OKToChangeActiveCustomer -=
				new System.ComponentModel.CancelEventHandler(OKToChangeActor);
			OPUS.Global.OpusGlobal.Instance().ActiveCustomerChanged -=
				new OPUS.Global.OpusGlobal.OpusCustomerChangedEventHandler(ActorChanged);
            	
			CancelChanges();
		}

		public void cmdClose_Click(Object sender, EventArgs e)
		{
			frmLicenseProfile.Close();			
		}

		public void cmdSave_Click(Object sender, EventArgs e)
		{
			// SaveLicense catches its own exceptions, so the cursor is restored here even when the
			// save fails.
			Cursor.Current = Cursors.WaitCursor;
			SaveLicense();
			Cursor.Current = Cursors.Default;
		}

		public void lstVersion_SelectedIndexChanged(Object sender, EventArgs e)
		{
			// Skips changes raised while the list is rebound or cleared (under _loading), and any
			// moment when SelectedValue is not yet an int, for example while DataSource has been
			// set but ValueMember has not and the value is still a row object.
			if (!_loading && frmLicenseProfile.lstVersion.SelectedValue is int)
			{
				Cursor.Current = Cursors.WaitCursor;
				ChangeVersion((int)frmLicenseProfile.lstVersion.SelectedValue);
				Cursor.Current = Cursors.Default;
			}
		}

		public void cmdCurrentVersion_Click(Object sender, EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			ShowCurrentVersion(true);
			Cursor.Current = Cursors.Default;
		}
		
		public void cmdCreateLicense_Click(Object sender, EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			// _licenseVersion is 0 while the current version is shown, which makes CreateLicense
			// take the ID of the newly generated version; otherwise the chosen older version's ID
			// is exported.
			CreateLicense(_licenseVersion);
			Cursor.Current = Cursors.Default;
		}

		public void gridBusiness_CurrentCellChanged(Object sender, EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			// Every move of the grid cursor lets ChangeBusiness check whether the cursor entered
			// the grid's empty add-row.
			ChangeBusiness();
			Cursor.Current = Cursors.Default;
		}

		public void gridEmployee_CurrentCellChanged(Object sender, EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			// Same check as for businesses: entering the add-row creates an employee row with a
			// reserved OPUSID.
			ChangeEmployee();
			Cursor.Current = Cursors.Default;
		}

		#region Private

		// Tables
		private DataSet _dsLicenseProfile;
		/// <summary>
		/// Dataset behind the grids and setting controls: the BusinessInt, EmployeeInt,
		/// RegSettingInt and PermissionInt tables of one license version, plus the
		/// LicenseProfileInt table that ChangeLicense merges in and SaveLicense writes through.
		/// </summary>
		private DataSet _dsLicenseProfileXml;
		/// <summary>
		/// Setting master rows of the license settings group. Each Set* method and ChangeSetting
		/// looks a row up here by SettingCode to get its SettingID and DefaultValue.
		/// </summary>
		private DataSet _dsSettings;
		/// <summary>
		/// Permissions of the current profile. ShowCurrentVersion fetches them, and ChangeVersion
		/// and .lic imports reuse them unchanged.
		/// </summary>
		private OPUS.Data.Main.PermissionDS _permissionDS;
			
		// Variables
		private bool _loading = false;
		/// <summary>
		/// Profile ID written into LicenseProfileInt_ID of new business, employee and setting rows;
		/// ChangeLicense sets it.
		/// </summary>
		private int _licenseID;
		/// <summary>
		/// 0 means the current version is shown; any other value is the LicenseProfileXMLIntID
		/// chosen in the version list.
		/// </summary>
		private int _licenseVersion = 0;
		/// <summary>
		/// OKToContinue sets this to true when the dataset has pending changes, and it does not
		/// reset it.
		/// </summary>
		private bool _dirty;

		/// <summary>
		/// Title column whose list of alternatives RebindEmployeeTitles replaces when the language
		/// changes.
		/// </summary>
		private OPUS.UI.General.OpusDataGrid.DataGridTextBoxColumnWithAlternatives _comboBoxColumnTitle;

		// Columns
		struct ColumnTypeBusiness
		{
			/// <summary>
			/// Positions of the business grid's columns in its table style, filled in
			/// IniBusinessGrid. They must follow the order in which the columns are created there,
			/// because the widths are set by these indexes.
			/// </summary>
			public short BusinessID;
			public short BusinessName;
		}

		struct ColumnTypeEmployee
		{
			/// <summary>
			/// Positions of the employee grid's columns, filled in IniEmployeeGrid in the same
			/// order the columns are created.
			/// </summary>
			public short EmployeeID;
			public short EmployeeNo;
			public short Title;
			public short FirstName;
			public short LastName;
			public short EmployeeType;
			public short RegQuitted;
		}

		private ColumnTypeBusiness _colTypeBusiness;
		private ColumnTypeEmployee _colTypeEmployee;

		#region Form

		/// <summary>
		/// Reloads everything for one customer: it hands back OPUSIDs of unsaved added rows,
		/// fetches the profile with its version list, makes sure a profile row exists, binds the
		/// version list and shows the current version.
		/// </summary>
		public void ChangePatient(int patientID)
		{
			try
			{
				CancelChanges();

				// Load data for displaying
				 _dsLicenseProfile = OpusGlobalInt.InstanceInt().InternalWebService.GetLicenseProfileByPatient(patientID);

                 // A non-zero customer with no profile row gets one, saved at once, so later steps
                 // find row 0. With patientID 0 nothing is created and ShowCurrentVersion loads
                 // nothing.
                 if (patientID != 0 && _dsLicenseProfile.Tables["LicenseProfileInt"].Rows.Count == 0)
                 {
                     // The values are placed by column position, so this array must keep the
                     // table's column order. The dataset returned by the update replaces the local
                     // one.
                     _dsLicenseProfile.Tables["LicenseProfileInt"].Rows.Add(new object[] { -1, OpusGlobal.Instance().ActiveUser.UserID, patientID, DateTime.Now, DateTime.Now, System.DBNull.Value, System.Guid.NewGuid() });
                     _dsLicenseProfile = OpusGlobalInt.InstanceInt().InternalWebService.UpdateLicenseProfile(_dsLicenseProfile);
                 }
                 
				// Fill combo with license versions
				bool oldLoading = _loading;
				// Assigning DataSource and ValueMember fires SelectedIndexChanged. _loading stops
				// lstVersion_SelectedIndexChanged from loading a version meanwhile. The earlier
				// value is restored rather than cleared, in case a caller had already set it.
				_loading = true;
				frmLicenseProfile.lstVersion.DataSource = _dsLicenseProfile.Tables["LicenseProfileXMLInt"];
				frmLicenseProfile.lstVersion.DisplayMember = "CreationDate";
				frmLicenseProfile.lstVersion.ValueMember = "LicenseProfileXMLIntID";
				_loading = oldLoading;

				ShowCurrentVersion(true);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Shows a saved older version read-only. It fetches that version's dataset by ID, binds it
		/// through ChangeLicense, and initialises the three permission controls with the version ID
		/// and whatever _permissionDS was last loaded for the current version.
		/// </summary>
		public void ChangeVersion(int versionId)
		{
			try
			{
				// The grids lock before loading, so a past version cannot be edited and cannot
				// gain new rows through the add-row.
				frmLicenseProfile.gridEmployee.ReadOnly = true;
				frmLicenseProfile.gridBusiness.ReadOnly = true;

				_licenseVersion = versionId;

				// Runs before the dataset is replaced, because only the old dataset knows which
				// added rows hold reserved OPUSIDs.
				CancelChanges();

				_dsLicenseProfileXml = OpusGlobalInt.InstanceInt().InternalWebService.GetLicenseProfileXmlById(versionId);
				ChangeLicense(false, 0);

				frmLicenseProfile.ctrlPermissionApplication.Init(versionId, OPUS.Main.PermissionOwnerType.Application, _permissionDS, _dsLicenseProfileXml);
				frmLicenseProfile.ctrlPermissionBusiness.Init(versionId, OPUS.Main.PermissionOwnerType.Business, _permissionDS, _dsLicenseProfileXml);
				frmLicenseProfile.ctrlPermissionEmployee.Init(versionId, OPUS.Main.PermissionOwnerType.Employee, _permissionDS, _dsLicenseProfileXml);

				// The caption shows how many employees the loaded version holds.
				frmLicenseProfile.gridEmployee.CaptionText = string.Format("Employee  ( {0} employees )", _dsLicenseProfileXml.Tables["EmployeeInt"].Rows.Count.ToString());
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Switches back to the editable current version: the grids are unlocked, _licenseVersion
		/// returns to 0, the list selection is cleared, and then the profile's permissions and
		/// current license dataset are loaded and bound.
		/// </summary>
		public void ShowCurrentVersion(bool getFromDB)
		{
			try
			{
				frmLicenseProfile.gridEmployee.ReadOnly = false;
				frmLicenseProfile.gridBusiness.ReadOnly = false;

				_licenseVersion = 0;
				CancelChanges();

				// Clearing the selection fires SelectedIndexChanged, and _loading keeps that from
				// loading a version. It also leaves SelectedValue null, so ChangeLicense reads the
				// notes from the profile row instead of from a version row.
				_loading = true;
				frmLicenseProfile.lstVersion.ClearSelected();
				frmLicenseProfile.lstVersion.SelectedIndex = -1;
				_loading = false;

				// With no profile row (customer 0), nothing below runs and the grids keep whatever
				// was bound before.
				if (_dsLicenseProfile.Tables["LicenseProfileInt"].Rows.Count > 0)
				{
					DateTime d = (DateTime)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["ModDate"];
					// Shows the short date pattern of the current culture followed by a 24-hour
					// time such as 14:05.
					frmLicenseProfile.lblLastModified.Text =  d.ToString("d") + " " + d.ToString("HH:mm");	

					int lpiID = (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"];

					_permissionDS = OpusGlobalInt.InstanceInt().InternalWebService.GetLicensePermissionByID(lpiID);

					// With getFromDB false, the dataset already in memory is rebound instead of
					// being fetched again.
					if (getFromDB)
					{
						// Gets LicenseXML from database
						_dsLicenseProfileXml = OpusGlobalInt.InstanceInt().InternalWebService.GetCurrentLicenseProfileXml(lpiID);
					}

					ChangeLicense(false, 0);

					frmLicenseProfile.ctrlPermissionApplication.Init(lpiID, OPUS.Main.PermissionOwnerType.Application, _permissionDS, _dsLicenseProfileXml);
					frmLicenseProfile.ctrlPermissionBusiness.Init(lpiID, OPUS.Main.PermissionOwnerType.Business, _permissionDS, _dsLicenseProfileXml);
					frmLicenseProfile.ctrlPermissionEmployee.Init(lpiID, OPUS.Main.PermissionOwnerType.Employee, _permissionDS, _dsLicenseProfileXml);
				
					frmLicenseProfile.gridEmployee.CaptionText = string.Format("Employee current version  ( {0} employees before edit )", _dsLicenseProfileXml.Tables["EmployeeInt"].Rows.Count.ToString());
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Stamps the modification time and notes onto the LicenseProfileInt row that ChangeLicense
		/// merged into _dsLicenseProfileXml, and sends the whole dataset to UpdateLicenseProfile.
		/// It then reloads the customer, so the version list, captions and grids show the saved
		/// state.
		/// </summary>
		public void SaveLicense()
		{
			try
			{
				// Needs ChangeLicense to have run with a profile row present. Otherwise the table
				// is missing or empty, and the resulting exception goes to HandleError.
				DataRow dr = _dsLicenseProfileXml.Tables["LicenseProfileInt"].Rows[0];

				dr["ModDate"] = DateTime.Now;
				
				// Empty notes are stored as DBNull rather than as an empty string.
				if (frmLicenseProfile.txtNotes.Text.Length != 0)
				{
					dr["Notes"] = frmLicenseProfile.txtNotes.Text;
				}
				else
				{
					dr["Notes"] = System.DBNull.Value;
				}

				_dsLicenseProfileXml = OpusGlobalInt.InstanceInt().InternalWebService.UpdateLicenseProfile(_dsLicenseProfileXml);

				ChangePatient(OpusGlobal.Instance().ActiveCustomer.ActorID);

                // Re-enables license creation, which OpenLicFileDialog disables after a .lic
                // import.
                frmLicenseProfile.cmdCreateLicense.Enabled = true;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		public void ChangeBusiness()
		{
            try
            {
                // No dataset has been loaded yet, so there is no table to extend.
                if (_dsLicenseProfileXml == null)
                {
                    return;
                }

                DataTable dt = _dsLicenseProfileXml.Tables["BusinessInt"];

                // The cursor is past the last real row, which means it is on the grid's empty
                // add-row. For example, with rows 0 to 2, CurrentRowIndex 3 makes 2 < 3 true and a
                // row is added.
                if (dt.Rows.Count - 1 < frmLicenseProfile.gridBusiness.CurrentRowIndex)
                {
                    //Add new business
                    DataRow newDr = dt.NewRow();

                    // Reserves a fresh OPUSID of the business type from the main web service. If
                    // the row is dropped, CancelChanges or Business_RowDeleting hands the ID back.
                    DataRow dr = OpusGlobal.Instance().MainWebService.GetNewOPUSID((byte)OPUS.Main.OPUSIDType.Business, (byte)OPUS.Main.OPUSIDType.None, (byte)OPUS.Main.OPUSIDType.None).Tables["OPUSID"].Rows[0];

                    newDr["BusinessOPUSID"] = dr["OPUSID"];
                    // An empty name is written because ChangeLicense makes BusinessName
                    // non-nullable, and adding the row would fail without a value.
                    newDr["BusinessName"] = "";

                    _dsLicenseProfileXml.Tables["BusinessInt"].Rows.Add(newDr);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
		}

		public void ChangeEmployee()
		{
            try
            {
                if (_dsLicenseProfileXml == null)
                {
                    return;
                }

				DataTable dt = _dsLicenseProfileXml.Tables["EmployeeInt"];

                // Same add-row test as in ChangeBusiness, applied to the employee grid.
                if (dt.Rows.Count - 1 < frmLicenseProfile.gridEmployee.CurrentRowIndex)
                {
                    //Add new employee
                    DataRow newDr = dt.NewRow();

                    // Only the employee slot of the request asks for an ID. The other columns need
                    // no value here: the names and title allow DBNull, and EmployeeType and
                    // LicenseProfileInt_ID take the defaults set in ChangeLicense.
                    DataRow dr = OpusGlobal.Instance().MainWebService.GetNewOPUSID((byte)OPUS.Main.OPUSIDType.None, (byte)OPUS.Main.OPUSIDType.Employee, (byte)OPUS.Main.OPUSIDType.None).Tables["OPUSID"].Rows[0];

					newDr["EmployeeOPUSID"] = dr["OPUSID"];

					_dsLicenseProfileXml.Tables["EmployeeInt"].Rows.Add(newDr);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
		}

		/// <summary>
		/// Has the server save the dataset and generate a new license XML version, downloads that
		/// version's bytes and offers to save them as a .lic file. Afterwards the customer is
		/// reloaded, whether or not a file was written.
		/// </summary>
		public void CreateLicense(int version)
		{
			try
			{
				_dsLicenseProfileXml = OpusGlobalInt.InstanceInt().InternalWebService.UpdateLicenseProfileAndGenerateXml(_dsLicenseProfileXml, 
                                                    OpusGlobal.Instance().ActiveUser.UserID, 
                                                    frmLicenseProfile.txtNotes.Text);

				// A null result from the server skips both the export and the reload.
				if(_dsLicenseProfileXml != null)
                {
                    UnicodeEncoding uni = new UnicodeEncoding();

					// Version 0 (current version shown) means the new ID is taken from the first
					// LicenseProfileXMLInt row of the dataset just returned.
					if (version == 0)
					{
						version = (int)_dsLicenseProfileXml.Tables["LicenseProfileXMLInt"].Rows[0]["LicenseProfileXMLIntID"];
					}

					byte[] licenseByteFile = OpusGlobalInt.InstanceInt().InternalWebService.GetLicenseProfileXmlString(version);

					uni.GetString(licenseByteFile);
                    
					// The default file name is the customer's first and last name joined without a
					// separator. The cast requires the active customer to be a Patient; otherwise
					// the exception goes to HandleError.
					string name = string.Format("{0}{1}.lic",
						((OPUS.Data.Main.Patient)OpusGlobal.Instance().ActiveCustomer).FirstName,
						((OPUS.Data.Main.Patient)OpusGlobal.Instance().ActiveCustomer).LastName
						);
                    
					// Any "/" is removed because it would be read as a path separator.
					frmLicenseProfile.saveFileDialog.FileName = (name.Replace("/", ""));

					// Show the dialog and get result
					if (frmLicenseProfile.saveFileDialog.ShowDialog(frmLicenseProfile) == DialogResult.Cancel)
					{}
					else
					{
						string filePathName = frmLicenseProfile.saveFileDialog.FileName;

						string DirectoryName = Path.GetDirectoryName(filePathName);
						// The chosen folder is created if it is missing. File.Create then replaces
						// any file of that name with the downloaded bytes, written unchanged.
						if (!Directory.Exists(DirectoryName))
							Directory.CreateDirectory(DirectoryName);

						FileStream fsTempFile = File.Create(filePathName);
						fsTempFile.Write(licenseByteFile, 0, licenseByteFile.Length);
		      			
						fsTempFile.Flush();
						fsTempFile.Close();
					}

					// Reloading also brings the newly generated version into the version list.
					ChangePatient(OpusGlobal.Instance().ActiveCustomer.ActorID);
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		#endregion

		#region Form prepare
		
		/// <summary>
		/// Wires every form event to its handler, subscribes to the global customer events that
		/// frmLicenseProfile_Closing later removes, and builds both grid layouts. The later -=
		/// calls find these handlers even though new delegate instances are used, because delegates
		/// compare equal by target and method.
		/// </summary>
		private void InitializeComponent()
		{
			// Form buttons
			frmLicenseProfile.Version_SelectedIndexChanged += new System.EventHandler(this.lstVersion_SelectedIndexChanged);
			frmLicenseProfile.Close_Click += new System.EventHandler(this.cmdClose_Click);
			frmLicenseProfile.Save_Click += new System.EventHandler(this.cmdSave_Click);
			frmLicenseProfile.CurrentVersion_Click += new System.EventHandler(this.cmdCurrentVersion_Click);
			frmLicenseProfile.CreateLicense_Click += new System.EventHandler(this.cmdCreateLicense_Click);
			frmLicenseProfile.Business_CurrentCellChanged += new System.EventHandler(this.gridBusiness_CurrentCellChanged);
			frmLicenseProfile.Employee_CurrentCellChanged += new System.EventHandler(this.gridEmployee_CurrentCellChanged);

			// Form closing
			frmLicenseProfile.Form_Closing += new CancelEventHandler(this.frmLicenseProfile_Closing);

			// General
			frmLicenseProfile.Country_SelectedIndexChanged +=new System.EventHandler(this.cboCountry_SelectedIndexChanged);
			frmLicenseProfile.Language_SelectedIndexChanged +=new System.EventHandler(this.cboLanguage_SelectedIndexChanged);
			frmLicenseProfile.Major_SelectedIndexChanged +=new System.EventHandler(this.cboMajor_SelectedIndexChanged);
			frmLicenseProfile.Economy_SelectedIndexChanged +=new System.EventHandler(this.cboEconomy_SelectedIndexChanged);
            
			frmLicenseProfile.Internal_Click +=new System.EventHandler(this.chkInternal_Click);
			frmLicenseProfile.Minor_ItemCheck +=new ItemCheckEventHandler(this.chkMinor_ItemCheck);

			frmLicenseProfile.Demo_Leave +=new System.EventHandler(this.txtDemo_Leave);
			frmLicenseProfile.Computers_Leave +=new System.EventHandler(this.txtComputers_Leave);
			frmLicenseProfile.Providers_Leave +=new System.EventHandler(this.txtMaxProviders_Leave);

			frmLicenseProfile.Classic_Click += new System.EventHandler(this.cmdClassic_Click);
			
			// Export
            frmLicenseProfile.Export_Click += new System.EventHandler(this.cmdExport_Click);
			frmLicenseProfile.Excel_Click += new System.EventHandler(this.cmdExcel_Click);

			// Global events
			OPUS.Global.OpusGlobal.Instance().OKToChangeActiveCustomer +=
				new System.ComponentModel.CancelEventHandler(OKToChangeActor);
			OPUS.Global.OpusGlobal.Instance().ActiveCustomerChanged +=
				new OPUS.Global.OpusGlobal.OpusCustomerChangedEventHandler(ActorChanged);
           
			// Grids
			IniBusinessGrid(); 
			IniEmployeeGrid();
		}
		            
		/// <summary>
		/// Replaces the business grid's table style with one mapped to BusinessInt. MappingName
		/// must equal the bound table's name, or the grid does not use this style.
		/// </summary>
		private void IniBusinessGrid()
		{
			frmLicenseProfile.gridBusiness.TableStyles.Clear();
            
			DataGridTableStyle gts;
                						            
			gts = new DataGridTableStyle();
			gts.MappingName = "BusinessInt";

			_colTypeBusiness.BusinessID = 0;
			_colTypeBusiness.BusinessName = 1;

			frmLicenseProfile.gridBusiness.OpusCreateTextBoxColumn(ref gts, "BusinessOPUSID", "OPUSID");
			frmLicenseProfile.gridBusiness.OpusCreateTextBoxColumn(ref gts, "BusinessName", "BusinessName");

			gts.RowHeadersVisible = true;
			gts.GridLineStyle = DataGridLineStyle.Solid;

			gts.GridColumnStyles[_colTypeBusiness.BusinessID].Width = 50;
			// The name column takes the remaining width, less 60 for the row header. For example,
			// a 500-wide grid gives 500 - 50 - 60 = 390.
			gts.GridColumnStyles[_colTypeBusiness.BusinessName].Width = frmLicenseProfile.gridBusiness.Width - gts.GridColumnStyles[_colTypeBusiness.BusinessID].Width - 60;

			frmLicenseProfile.gridBusiness.TableStyles.Add(gts);

			frmLicenseProfile.gridBusiness.CaptionText = "Business";	
			frmLicenseProfile.gridBusiness.ColumnHeadersVisible = true;
			frmLicenseProfile.gridBusiness.CaptionVisible = true;
			frmLicenseProfile.gridBusiness.RowHeadersVisible = true;			
		}

		/// <summary>
		/// Builds the employee table style with seven columns: text columns, a title column with
		/// alternatives, an employee-type combo and a date picker for RegQuitted.
		/// </summary>
		private void IniEmployeeGrid()
		{	

			frmLicenseProfile.gridEmployee.TableStyles.Clear();
            
			DataGridTableStyle gts;

			gts = new DataGridTableStyle();

			gts.MappingName = "EmployeeInt";

			_colTypeEmployee.EmployeeID = 0;
			_colTypeEmployee.EmployeeNo = 1;
			_colTypeEmployee.Title = 2;
			_colTypeEmployee.FirstName = 3;
			_colTypeEmployee.LastName = 4;
			_colTypeEmployee.EmployeeType = 5;
			_colTypeEmployee.RegQuitted = 6;
            
			frmLicenseProfile.gridEmployee.OpusCreateTextBoxColumn(ref gts, "EmployeeOPUSID", "OPUSID");
			frmLicenseProfile.gridEmployee.OpusCreateTextBoxColumn(ref gts, "EmployeeNo", "No");
			// Kept in a field so the title alternatives can be replaced later for each language.
			_comboBoxColumnTitle = frmLicenseProfile.gridEmployee.OpusCreateTextBoxColumnWithAlternatives(ref gts, "Title", "Title");			
			frmLicenseProfile.gridEmployee.OpusCreateTextBoxColumn(ref gts, "FirstName", "FirstName");
			frmLicenseProfile.gridEmployee.OpusCreateTextBoxColumn(ref gts, "LastName", "LastName");
			OPUS.UI.General.OpusDataGrid.DataGridComboBoxColumn cboColumn =  frmLicenseProfile.gridEmployee.OpusCreateComboBoxColumn(ref gts, "EmployeeType", "EmployeeType");
			frmLicenseProfile.gridEmployee.OpusCreateDateTimePickerColumn(ref gts, "RegQuitted", "RegQuitted");

			// Bind data to combo
			OPUS.UI.General.CboDataTableOpus employeeTypes = new OPUS.UI.General.CboDataTableOpus("EmployeeType", "ID", "Text", "EmployeeType", "System.Byte");
            
			
			// Each employee type is added with the same byte as both its ID and its value, so the
			// combo's ValueMember maps directly to the stored EmployeeType.
			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.Dentist, 
				(byte)OPUS.Main.EmployeeType.Dentist, 
				"Dentist");
            
			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.Specialist, 
				(byte)OPUS.Main.EmployeeType.Specialist, 
				"Specialist");
                            
			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.DentalNurse, 
				(byte)OPUS.Main.EmployeeType.DentalNurse, 
				"DentalNurse");
            
			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.DentalHygienist, 
				(byte)OPUS.Main.EmployeeType.DentalHygienist, 
				"DentalHygienist");

			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.Receptionist, 
				(byte)OPUS.Main.EmployeeType.Receptionist, 
				"Receptionist");

			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.Administrator, 
				(byte)OPUS.Main.EmployeeType.Administrator, 
				"Administrator");

			employeeTypes.AddRow((byte)OPUS.Main.EmployeeType.Student, 
				(byte)OPUS.Main.EmployeeType.Student, 
				"Student");			
            
			cboColumn.ComboBox.DataSource = employeeTypes.DataTable.DefaultView;
			cboColumn.ComboBox.DisplayMember = "Text";
			cboColumn.ComboBox.ValueMember = "EmployeeType";

			gts.RowHeadersVisible = true;
			gts.GridLineStyle = DataGridLineStyle.Solid;
			
			gts.GridColumnStyles[_colTypeEmployee.EmployeeID].Width = 50;
			gts.GridColumnStyles[_colTypeEmployee.EmployeeNo].Width = 40;
			gts.GridColumnStyles[_colTypeEmployee.Title].Width = 100;			
			gts.GridColumnStyles[_colTypeEmployee.EmployeeType].Width = 90;
			gts.GridColumnStyles[_colTypeEmployee.RegQuitted].Width = 100;

			// The two name columns share what is left after the fixed columns (50 + 40 + 100 + 90
			// + 100 = 380) and 60 for the row header. An 840-wide grid gives (840 - 440) / 2 = 200
			// each.
			int nameWidth = (frmLicenseProfile.gridEmployee.Width 
				- gts.GridColumnStyles[_colTypeEmployee.EmployeeID].Width
				- gts.GridColumnStyles[_colTypeEmployee.EmployeeNo].Width
				- gts.GridColumnStyles[_colTypeEmployee.Title].Width				
				- gts.GridColumnStyles[_colTypeEmployee.EmployeeType].Width				
				- gts.GridColumnStyles[_colTypeEmployee.RegQuitted].Width				
				- 60 // rowwise
				)/2;

			gts.GridColumnStyles[_colTypeEmployee.FirstName].Width = nameWidth;
			gts.GridColumnStyles[_colTypeEmployee.LastName].Width = nameWidth;

			frmLicenseProfile.gridEmployee.TableStyles.Add(gts);

			frmLicenseProfile.gridEmployee.CaptionText = "Employee";
			frmLicenseProfile.gridEmployee.ColumnHeadersVisible = true;
			frmLicenseProfile.gridEmployee.CaptionVisible = true;
			frmLicenseProfile.gridEmployee.RowHeadersVisible = true;
		}

		#endregion

		#region Data handling

		/// <summary>
		/// Binds _dsLicenseProfileXml to the grids and controls. It sets column defaults and
		/// nullability, hooks the row events, picks the notes to show and fills every setting
		/// control. Every caller in this class passes false and 0.
		/// </summary>
		public void ChangeLicense(bool fromClassicFile, int licenseID)
		{
			try
			{
				if (!fromClassicFile)
				{
					DataTable p = _dsLicenseProfile.Tables["LicenseProfileInt"];

					// Merges the current profile table into the license dataset, so SaveLicense
					// finds the LicenseProfileInt row there.
					_dsLicenseProfileXml.Merge(p);
					// Accepts every pending change in the dataset, not only the merged rows, so
					// nothing is pending after binding for OKToContinue or CancelChanges to see.
					_dsLicenseProfileXml.AcceptChanges();

          if (p.Rows.Count != 0)
          {
            // The profile row's ID overrides the licenseID argument.
            licenseID = (int)p.Rows[0]["LicenseProfileIntID"];
          }
				}

				_licenseID = licenseID;

				frmLicenseProfile.txtNotes.Text = "";
				
				// With a version selected, the notes come from that version's row; otherwise they
				// come from the profile row.
				if (_dsLicenseProfile.Tables["LicenseProfileXMLInt"].Rows.Count > 0)
				{
					int lpxID = 0;
					if (frmLicenseProfile.lstVersion.SelectedValue != null)
					{												
						lpxID = (int)frmLicenseProfile.lstVersion.SelectedValue;
						DataRow[] ds = _dsLicenseProfile.Tables["LicenseProfileXMLInt"].Select("LicenseProfileXMLIntID = " + lpxID.ToString());

						if (ds.Length > 0 && ds[0]["Notes"] != System.DBNull.Value)
						{														
							frmLicenseProfile.txtNotes.Text = ds[0]["Notes"].ToString();
						}                        
					}
					else
					{
						lpxID = (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"];
						DataRow[] ds = _dsLicenseProfile.Tables["LicenseProfileInt"].Select("LicenseProfileIntID = " + lpxID.ToString());

						if (ds.Length > 0 && ds[0]["Notes"] != System.DBNull.Value)
						{														
							frmLicenseProfile.txtNotes.Text = ds[0]["Notes"].ToString();
						}
					}
				}

				// Handle business
				DataTable dt = _dsLicenseProfileXml.Tables["BusinessInt"];
				// Deleting a business row hands its OPUSID back through Business_RowDeleting.
				dt.RowDeleting += new DataRowChangeEventHandler(Business_RowDeleting);

				// Rows added through the grid take the profile ID from this default.
				dt.Columns["LicenseProfileInt_ID"].DefaultValue = _licenseID;

				// Business names are required, which is why ChangeBusiness writes an empty name
				// into new rows.
				dt.Columns["BusinessName"].AllowDBNull = false;
				dt.Columns["CheckSum"].AllowDBNull = true;
                
				frmLicenseProfile.gridBusiness.DataSource = dt;

				// Handle employee
				DataTable dt2 = _dsLicenseProfileXml.Tables["EmployeeInt"];
				dt2.RowDeleting += new DataRowChangeEventHandler(Employee_RowDeleting);
				// Every edit of an existing employee row runs the checks in employee_RowChanging.
				dt2.RowChanging += new DataRowChangeEventHandler(employee_RowChanging);

				dt2.Columns["LicenseProfileInt_ID"].DefaultValue = _licenseID;

				dt2.Columns["Title"].AllowDBNull = true;
				dt2.Columns["FirstName"].AllowDBNull = true;
				dt2.Columns["LastName"].AllowDBNull = true;
				// New employees default to Dentist, and the type can never be empty.
				dt2.Columns["EmployeeType"].DefaultValue = OPUS.Main.EmployeeType.Dentist;
				dt2.Columns["EmployeeType"].AllowDBNull = false;
				dt2.Columns["RegQuitted"].AllowDBNull = true;
				dt2.Columns["CheckSum"].AllowDBNull = true;
				frmLicenseProfile.gridEmployee.DataSource = dt2;

				//General
				_loading = true;
				// _loading stays set while the controls are filled, so the change events they
				// raise reach ChangeSetting and return without writing anything back.
				SetProviders();
				SetComputers();
				SetDemo();
				SetInternal();
				SetCountry();
				SetLanguage();
				SetMajor();
				SetMinor();
				SetEconomy();

				_loading = false;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}

		}

		/// <summary>
		/// Validates an edited employee row before the edit is committed, rebuilding RowError from
		/// scratch each time. The error is only reported and the edit is not cancelled. Only
		/// DataRowAction.Change is checked, so a freshly added row is first validated when it is
		/// edited.
		/// </summary>
		private void employee_RowChanging(object sender, DataRowChangeEventArgs e)
		{
			if (e.Action == DataRowAction.Change)
			{
				e.Row.RowError = "";

				if (e.Row["EmployeeOPUSID"].ToString() != "")
				{
					int opusOrg = int.Parse(e.Row["EmployeeOPUSID"].ToString());
					// The row's own EmployeeINTID is excluded, so only another row with the same
					// OPUSID counts as a duplicate.
					DataRow[] drArr = _dsLicenseProfileXml.Tables["EmployeeInt"].Select("EmployeeOPUSID = " + opusOrg.ToString() + " AND EmployeeINTID <> " + e.Row["EmployeeINTID"].ToString());
					if (drArr.Length > 0)
					{
						e.Row.RowError = "OPUSID är inte unikt\n";
					}
				}
				else
				{
					e.Row.RowError = "Skärpning, ange OPUSID\n";
				}

				if (e.Row["EmployeeNo"].ToString() != "")
				{
					// Employee numbers must also be unique within this dataset. Each problem
					// appends its own line, so several problems can be reported at once.
					int beh = int.Parse(e.Row["EmployeeNo"].ToString());
					DataRow[] drArr = _dsLicenseProfileXml.Tables["EmployeeInt"].Select("EmployeeNo = " + beh.ToString() + " AND EmployeeINTID <> " + e.Row["EmployeeINTID"].ToString());
					if (drArr.Length > 0)
					{
						e.Row.RowError += "Behandlarnummret (" + beh.ToString() + ") är inte unikt\n";
					}
				}
				else
				{
					e.Row.RowError += "Skärpning, ange ett bahandlarnummer!!\n";
				}

				// Title, first name and last name are each required and each adds its own line
				// when empty.
				if (e.Row["Title"].ToString() == "")
				{
					e.Row.RowError += "Skärpning, ange titel!!\n";
				}

				if (e.Row["Firstname"].ToString() == "")
				{
					e.Row.RowError += "Skärpning, ange förnamn!!\n";
				}

				if (e.Row["Lastname"].ToString() == "")
				{
					e.Row.RowError += "Skärpning, ange efternamn!!\n";
				}
			}
		}

		/// <summary>
		/// Copies the row being deleted into a standalone one-table dataset with the same schema,
		/// while its values are still readable. That copy goes to UpdateOPUSID with 0, the same
		/// call CancelChanges makes for unsaved added rows.
		/// </summary>
		protected void Business_RowDeleting(object sender, DataRowChangeEventArgs e)
		{
			DataSet ds = new DataSet();
			ds.Tables.Add(_dsLicenseProfileXml.Tables["BusinessInt"].Clone());
			ds.Tables["BusinessInt"].ImportRow(e.Row);
			if (ds != null)
			{
              OpusGlobal.Instance().MainWebService.UpdateOPUSID(ds, (byte)0);
			}
		}

		protected void Employee_RowDeleting(object sender, DataRowChangeEventArgs e)
		{
			DataSet ds = new DataSet();
			ds.Tables.Add(_dsLicenseProfileXml.Tables["EmployeeInt"].Clone());
			ds.Tables["EmployeeInt"].ImportRow(e.Row);

			// The ID is read from the copy. The check below skips permission rows that have no
			// employee (DBNull Employee_ID).
			int empID = int.Parse(ds.Tables["EmployeeInt"].Rows[0]["EmployeeIntID"].ToString());

			// Delete all permissions on that employee
			foreach (DataRow dr in _dsLicenseProfileXml.Tables["PermissionInt"].Rows)
			{
				if (dr["Employee_ID"] != System.DBNull.Value && int.Parse(dr["Employee_ID"].ToString()) == empID)
				{
					// Marks each permission row of the deleted employee for deletion, so the saved
					// dataset carries no permissions for that employee.
					dr.Delete();
				}
			}
            			
			if (ds != null)
            {
              OpusGlobal.Instance().MainWebService.UpdateOPUSID(ds, (byte)0);
			}
		}

		/// <summary>
		/// Hands back OPUSIDs reserved for rows added since the last AcceptChanges, by passing
		/// those rows to UpdateOPUSID with 0. The rows themselves are left in the dataset.
		/// </summary>
		private void CancelChanges()
		{
			try
			{
				if (_dsLicenseProfileXml != null)
				{
					// GetChanges returns null when nothing was added, and the check below handles
					// that case.
					DataSet ds1 = _dsLicenseProfileXml.GetChanges(DataRowState.Added);
					if (ds1 != null)
					{
						// Only added datasets needs the opusid to be returned if cancel
                        OpusGlobal.Instance().MainWebService.UpdateOPUSID(ds1, (byte)0);						
					}
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		#endregion

		#region Dataset - Settings
		
		# region Description

		// SettingCode ,  I-Box name  ,  Description
		//
		// 1 ,  Settings >General Tav ,  Country >General ID
		// 2 ,  Settings >General Tav ,  Internal/Service firmtype ID
		// 3 ,  Settings >General Tav ,  Major ID
		// 4 ,  Settings >General Tav ,  Minor ID
		// 5 ,  Settings >General Tav ,  Economy ID
		// 6 ,  Settings >General Tav ,  Demo count ID
		// 7 ,  Settings >General Tav ,  Language ID
		// 8 ,  Settings >General Tav ,  No. of computers ID
		// 9 ,  Settings >General Tav ,  Max no. of providers ID

		# endregion

		[Serializable]
		[Flags]
		private enum SettingCode
		{
			/// <summary>
			/// These values match the SettingCode column of the Setting master table; the Set*
			/// methods and ChangeSetting select rows by them.
			/// </summary>
			Country = 1,
			Internal = 2,
			Major = 3,
			Minor = 4,
			Economy = 5,
			Demo = 6,
			Language = 7,
			Computers = 8,
			Providers = 9
		} 
        
		/// <summary>
		/// Fills the fixed choice lists. Each item carries the numeric ID that is stored as the
		/// setting value, and DisplayMember and ValueMember name CboItemOpus properties.
		/// </summary>
		private void IniSettings()
		{
			// Inti setting combos
			frmLicenseProfile.cboCountry.Items.Clear();
			frmLicenseProfile.cboLanguage.Items.Clear();
			frmLicenseProfile.cboMajor.Items.Clear();
			frmLicenseProfile.cboEconomy.Items.Clear();
			frmLicenseProfile.chkMinor.Items.Clear();

			// Country
			frmLicenseProfile.cboCountry.Items.Add(new OPUS.UI.General.CboItemOpus(1, "Default"));
			frmLicenseProfile.cboCountry.Items.Add(new OPUS.UI.General.CboItemOpus(4, "Norway"));
			frmLicenseProfile.cboCountry.Items.Add(new OPUS.UI.General.CboItemOpus(8, "Sweden"));
			frmLicenseProfile.cboCountry.Items.Add(new OPUS.UI.General.CboItemOpus(16, "Denmark"));
			frmLicenseProfile.cboCountry.Items.Add(new OPUS.UI.General.CboItemOpus(32, "Finland"));
			frmLicenseProfile.cboCountry.Items.Add(new OPUS.UI.General.CboItemOpus(64, "Iceland"));
			frmLicenseProfile.cboCountry.DisplayMember = "DisplayedName";
			frmLicenseProfile.cboCountry.ValueMember = "ID";

			// Language
			frmLicenseProfile.cboLanguage.Items.Add(new OPUS.UI.General.CboItemOpus(1, "Default"));
			frmLicenseProfile.cboLanguage.Items.Add(new OPUS.UI.General.CboItemOpus(4, "Norway"));
			frmLicenseProfile.cboLanguage.Items.Add(new OPUS.UI.General.CboItemOpus(8, "Sweden"));
			frmLicenseProfile.cboLanguage.Items.Add(new OPUS.UI.General.CboItemOpus(16, "Denmark"));
			frmLicenseProfile.cboLanguage.Items.Add(new OPUS.UI.General.CboItemOpus(32, "Finland"));
			frmLicenseProfile.cboLanguage.Items.Add(new OPUS.UI.General.CboItemOpus(64, "Iceland"));
			frmLicenseProfile.cboLanguage.DisplayMember = "DisplayedName";
			frmLicenseProfile.cboLanguage.ValueMember = "ID";

			// Major
			frmLicenseProfile.cboMajor.Items.Add(new OPUS.UI.General.CboItemOpus(1, "Private"));
			frmLicenseProfile.cboMajor.Items.Add(new OPUS.UI.General.CboItemOpus(2, "The public sector"));
			frmLicenseProfile.cboMajor.DisplayMember = "DisplayedName";
			frmLicenseProfile.cboMajor.ValueMember = "ID";

			// Economy
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(0, "None"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(1, "daTax"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(2, "micro80"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(3, "EasyRegn"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(4, "Evlevan Privat"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(5, "Evlevan Offentlig"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(6, "Galbemex"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(7, "SIE"));
			// Items are not in ID order (10 comes before 8), so SetEconomy matches by ID rather
			// than by position.
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(10, "IntelliCount"));
			frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(8, "Oracle"));
            frmLicenseProfile.cboEconomy.Items.Add(new OPUS.UI.General.CboItemOpus(11, "Agresso (KI)"));
			frmLicenseProfile.cboEconomy.DisplayMember = "DisplayedName";
			frmLicenseProfile.cboEconomy.ValueMember = "ID";

			// Minor
			frmLicenseProfile.chkMinor.Items.Add(new OPUS.UI.General.CboItemOpus(1, "University"));
            frmLicenseProfile.chkMinor.Items.Add(new OPUS.UI.General.CboItemOpus(2, "Military"));
			frmLicenseProfile.chkMinor.DisplayMember = "DisplayedName";
			frmLicenseProfile.chkMinor.ValueMember = "ID";
			
			// Get setting master data
            _dsSettings = OpusGlobal.Instance().MainWebService.GetSettingDynamicBySettingGroup((int)OPUS.Main.SettingGroup.LicenseSettings);
		}

		/// <summary>
		/// Shows the license's own value when RegSettingInt has a row for the setting's SettingID,
		/// and the master DefaultValue otherwise. With no master row for the code, the text box
		/// keeps its previous text.
		/// </summary>
		public void SetDemo()
		{   
			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Demo).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				// The SettingID object is concatenated, so its ToString puts the plain number into
				// the filter.
				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
					frmLicenseProfile.txtDemo.Text = drLp["SettingValue"].ToString();
				}
				else
				{
					frmLicenseProfile.txtDemo.Text = dr["DefaultValue"].ToString();
				}
			}
		}

		/// <summary>
		/// Same lookup as SetDemo, for the computer count.
		/// </summary>
		public void SetComputers()
		{
			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Computers).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
					frmLicenseProfile.txtComputers.Text = drLp["SettingValue"].ToString();
				}
				else
				{
					frmLicenseProfile.txtComputers.Text = dr["DefaultValue"].ToString();
				}
			}
		}

		/// <summary>
		/// Same lookup as SetDemo, for the maximum number of providers.
		/// </summary>
		public void SetProviders()
		{   
			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Providers).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
					frmLicenseProfile.txtMaxProviders.Text = drLp["SettingValue"].ToString();
				}
				else
				{
					frmLicenseProfile.txtMaxProviders.Text = dr["DefaultValue"].ToString();
				}
			}
		}

		/// <summary>
		/// Any non-zero value, stored or default, checks the box; 0 clears it.
		/// </summary>
		public void SetInternal()
		{
			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Internal).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
					
					if (System.Convert.ToInt32(drLp["SettingValue"]) == 0)
					{
						frmLicenseProfile.chkInternal.Checked = false;
					}
					else
					{
						frmLicenseProfile.chkInternal.Checked = true;
					}
				}
				else
				{
					if (System.Convert.ToInt32(dr["DefaultValue"]) == 0)
					{
						frmLicenseProfile.chkInternal.Checked = false;
					}
					else
					{
						frmLicenseProfile.chkInternal.Checked = true;
					}
				}
			}
		}

		/// <summary>
		/// Selects the combo item whose ID equals the stored or default value. value stays 0
		/// without a master row. When no item matches, index stays 0 and the first item is
		/// selected; a value of 16, for example, selects the fourth item.
		/// </summary>
		public void SetCountry()
		{
			// Get default value
			int value = 0;

			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Country).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
				
					value = System.Convert.ToInt32(drLp["SettingValue"]);
				}
				else
				{
					value = System.Convert.ToInt32(dr["DefaultValue"]);
				}
			}

			// Set combo
			int index = 0;
			int i = 0;

			if (frmLicenseProfile.cboCountry.Items.Count > 0)
			{
				index = 0;
				i = 0;
				foreach (object o in frmLicenseProfile.cboCountry.Items)
				{
					if (((OPUS.UI.General.CboItemOpus)o).ID == value)
					{
						index = i;
					}
					i++;
				}

				frmLicenseProfile.cboCountry.SelectedIndex = index;
			}
		}

		/// <summary>
		/// Same lookup as SetCountry. Changing the selected index also rebinds the employee titles
		/// through cboLanguage_SelectedIndexChanged.
		/// </summary>
		public void SetLanguage()
		{
			// Get default value
			int value = 0;

			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Language).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
				
					value = System.Convert.ToInt32(drLp["SettingValue"]);
				}
				else
				{
					value = System.Convert.ToInt32(dr["DefaultValue"]);
				}
			}

			// Set combo
			int index = 0;
			int i = 0;

			if (frmLicenseProfile.cboLanguage.Items.Count > 0)
			{
				index = 0;
				i = 0;
				foreach (object o in frmLicenseProfile.cboLanguage.Items)
				{
					if (((OPUS.UI.General.CboItemOpus)o).ID == value)
					{
						index = i;
					}
					i++;
				}

				frmLicenseProfile.cboLanguage.SelectedIndex = index;
			}
		}

		/// <summary>
		/// Same lookup as SetCountry, against the two Major items.
		/// </summary>
		public void SetMajor()
		{
			// Get default value
			int value = 0;

			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Major).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
				
					value = System.Convert.ToInt32(drLp["SettingValue"]);
				}
				else
				{
					value = System.Convert.ToInt32(dr["DefaultValue"]);
				}
			}

			// Set combo
			int index = 0;
			int i = 0;

			if (frmLicenseProfile.cboMajor.Items.Count > 0)
			{
				index = 0;
				i = 0;
				foreach (object o in frmLicenseProfile.cboMajor.Items)
				{
					if (((OPUS.UI.General.CboItemOpus)o).ID == value)
					{
						index = i;
					}
					i++;
				}

				frmLicenseProfile.cboMajor.SelectedIndex = index;
			}
		}

		/// <summary>
		/// Same lookup by ID. A stored 8 selects index 9, because 10 sits before 8 in the list.
		/// </summary>
		public void SetEconomy()
		{
			// Get default value
			int value = 0;

			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Economy).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
				
					value = System.Convert.ToInt32(drLp["SettingValue"]);
				}
				else
				{
					value = System.Convert.ToInt32(dr["DefaultValue"]);
				}
			}

			// Set combo
			int index = 0;
			int i = 0;

			if (frmLicenseProfile.cboEconomy.Items.Count > 0)
			{
				index = 0;
				i = 0;
				foreach (object o in frmLicenseProfile.cboEconomy.Items)
				{
					if (((OPUS.UI.General.CboItemOpus)o).ID == value)
					{
						index = i;
					}
					i++;
				}

				frmLicenseProfile.cboEconomy.SelectedIndex = index;
			}
		}

		/// <summary>
		/// Decodes the stored Minor value bit by bit and checks every item whose ID is one of its
		/// set bits. Items whose bit is absent keep their current state, and a value of 0 skips
		/// decoding.
		/// </summary>
		public void SetMinor()
		{
			// Get default value
			int value = 0;

			DataRow[] drArr = _dsSettings.Tables["Setting"].Select("SettingCode = " + ((int)SettingCode.Minor).ToString());

			if (drArr.Length > 0)
			{
				DataRow dr = drArr[0];

				DataRow[] drArrLp = _dsLicenseProfileXml.Tables["RegSettingInt"].Select("Setting_ID = " + dr["SettingID"]);

				if (drArrLp.Length > 0)
				{
					DataRow drLp = drArrLp[0];
				
					value = System.Convert.ToInt32(drLp["SettingValue"]);
				}
				else
				{
					value = System.Convert.ToInt32(dr["DefaultValue"]);
				}
			}

			// Set combo
			int i = 0;

			if (frmLicenseProfile.chkMinor.Items.Count > 0 && value != 0)
			{
				i = 0;

				// Go trough all items
				for(int j = 0; j < frmLicenseProfile.chkMinor.Items.Count; j++)
				{
					OPUS.UI.General.CboItemOpus live = (OPUS.UI.General.CboItemOpus)frmLicenseProfile.chkMinor.Items[j];
					// Walks the 16 bit values from 32768 down to 1, subtracting each one found.
					// For value 3 it finds 2 and then 1, so both items end up checked.
					int current = 32768;
					int use = value;

					// Find out what is checked (binary)
					for (int k = 16; k >= 1; k--)
					{
						if (use / current == 1)
						{
							if (current == live.ID)
							{
								// Set checked
								frmLicenseProfile.chkMinor.SetItemChecked(i, true);
							}
							use = use - current;
						}
						current = current / 2;
					}
					
					i++;
				}
			}
		}

		#region EventHandlers
		// Settings

		public void cboCountry_SelectedIndexChanged(Object sender, EventArgs e)
		{
			// Fix data
			int val = ((OPUS.UI.General.CboItemOpus)frmLicenseProfile.cboCountry.SelectedItem).ID;
	
			// While _loading is set, ChangeSetting ignores this call, so only choices made by the
			// user are written.
			ChangeSetting((int)SettingCode.Country, val);
		}

		public void cboLanguage_SelectedIndexChanged(Object sender, EventArgs e)
		{
			// Fix data
			int val = ((OPUS.UI.General.CboItemOpus)frmLicenseProfile.cboLanguage.SelectedItem).ID;
	
            ChangeSetting((int)SettingCode.Language, val);

            // Runs even while loading, so the title choices follow whatever language a loaded
            // license selects.
            RebindEmployeeTitles(sender);
		}

        /// <summary>
        /// Picks the title list by the combo's position, not the item ID. Position 1 gives the
        /// Norwegian list, 2 the Swedish list, and 0 or 3 to 5 the default list; -1 (no selection)
        /// changes nothing. The sender must be the language ComboBox.
        /// </summary>
        private void RebindEmployeeTitles(object sender)
        {
            switch ((sender as ComboBox).SelectedIndex)
            {
                case 1:
                    AddNorwegianTitles();
                    break;

                case 2:
                    AddSwedeishTitles();
                    break;

                case 0:
                case 3:
                case 4:
                case 5:
                    AddDeafultTitles();
                    break;

                default:
                    break;
            }
        }

        /// <summary>Add default combo choices for employee title</summary>
        private void AddDeafultTitles()
        {
            // Clearing first keeps titles from piling up across language changes.
            _comboBoxColumnTitle.ComboBox.Items.Clear();
            string[] options = { "Dentist", "hygienist", "dental nurse", "Oral surgeon", "Orthodontist" };
            _comboBoxColumnTitle.AddOptionsToCombo(options);

        }

        /// <summary>Add Swedish combo choices for employee title</summary>
        private void AddSwedeishTitles()
        {
            _comboBoxColumnTitle.ComboBox.Items.Clear();
            string[] options = { "Tandläkare", "Tandhygienist", "Tandsköterska", "Käkirurg", "Orthodontist" };
            _comboBoxColumnTitle.AddOptionsToCombo(options);
        }

        /// <summary>Add Norwegian combo choices for employee title</summary>
        private void AddNorwegianTitles()
        {
            _comboBoxColumnTitle.ComboBox.Items.Clear();
            string[] options = { "Tannlege", "Tannpleier", "Kjeveortoped", "Oralkirurg" };
            _comboBoxColumnTitle.AddOptionsToCombo(options);
        }

		public void cboMajor_SelectedIndexChanged(Object sender, EventArgs e)
		{
			// Fix data
			int val = ((OPUS.UI.General.CboItemOpus)frmLicenseProfile.cboMajor.SelectedItem).ID;
	
			ChangeSetting((int)SettingCode.Major, val);
		}

		public void cboEconomy_SelectedIndexChanged(Object sender, EventArgs e)
		{
			// Fix data
			int val = ((OPUS.UI.General.CboItemOpus)frmLicenseProfile.cboEconomy.SelectedItem).ID;
	
			ChangeSetting((int)SettingCode.Economy, val);
		}				

		public void txtDemo_Leave(Object sender, EventArgs e)
		{
			// Fix data
			int val = 50;
	
			// A blank box stores 50, not 0. Text that is not an integer makes Convert.ToInt32
			// throw out of this handler.
			if (frmLicenseProfile.txtDemo.Text.Length != 0)
			{
				val = System.Convert.ToInt32(frmLicenseProfile.txtDemo.Text);
			}

			ChangeSetting((int)SettingCode.Demo, val);
		}
		
		public void txtComputers_Leave(Object sender, EventArgs e)
		{
			// Fix data
			int val = 0;
	
			// A blank box stores 0 computers.
			if (frmLicenseProfile.txtComputers.Text.Length != 0)
			{
				val = System.Convert.ToInt32(frmLicenseProfile.txtComputers.Text);
			}

			ChangeSetting((int)SettingCode.Computers, val);
		}

		public void txtMaxProviders_Leave(Object sender, EventArgs e)
		{
			// Fix data
			int val = 0;
	
			// A blank box stores 0 providers.
			if (frmLicenseProfile.txtMaxProviders.Text.Length != 0)
			{
				val = System.Convert.ToInt32(frmLicenseProfile.txtMaxProviders.Text);
			}

			ChangeSetting((int)SettingCode.Providers, val);
		}
		
		public void chkInternal_Click(Object sender, EventArgs e)
		{
			// Fix data
			int val = 0;
			
			// A checked box stores 1 and an unchecked box 0, which matches how SetInternal reads
			// the value.
			if (frmLicenseProfile.chkInternal.Checked)
			{
				val = 1;
			}

			ChangeSetting((int)SettingCode.Internal, val);
		}

		public void chkMinor_ItemCheck(Object sender, ItemCheckEventArgs e)
		{
			// Fix data
			// Use value in ID because that is the same as the check dig ID value
			int val = 0;

			// ItemCheck fires before the state changes, so CurrentValue is the old state and
			// NewValue the new one. The item's ID is its bit in the Minor sum.
			val = ((OPUS.UI.General.CboItemOpus)frmLicenseProfile.chkMinor.Items[e.Index]).ID;
			
			// Checking passes +ID and unchecking passes -ID, and ChangeSetting adds that amount to
			// the stored sum. With 1 stored, checking ID 2 gives 3; unchecking ID 1 then gives 2.
			if (e.NewValue == CheckState.Checked && e.CurrentValue == 0)
			{
				ChangeSetting((int)SettingCode.Minor, val);
			}
			else if (e.NewValue == 0 && e.CurrentValue == CheckState.Checked)
			{
				ChangeSetting((int)SettingCode.Minor, val * -1);
			}
		}

		// Private methods
		public void ChangeSetting(int settingCode, int newValue)
		{
			// Writes one setting into RegSettingInt. It does nothing while loading, before a
			// dataset exists, when the code has no master row, or when that row's SettingID is
			// DBNull.
			if (!_loading && _dsLicenseProfileXml != null)
			{				
				// Get setting info from _dsSetting
				DataRow[] dr = _dsSettings.Tables["Setting"].Select("SettingCode = " + settingCode.ToString());

				if (dr.Length > 0)
				{
					DataRow drSetting = dr[0];

					DataTable dtRegInt = _dsLicenseProfileXml.Tables["RegSettingInt"];

					string where = "Setting_ID = ";

					if (drSetting["SettingID"] != System.DBNull.Value)
					{
						int SettingID = (int)drSetting["SettingID"];

						where = where + SettingID.ToString();
                        
						// See if setting already exist
						DataRow[] drArr = dtRegInt.Select(where);

						if (drArr.Length > 0)
						{
							DataRow drCur = drArr[0];

							// Change existing setting
							if (settingCode == (int)SettingCode.Minor)
							{
								// Minor holds a bit sum, so the incoming value is added to it;
								// every other setting is overwritten.
								drCur["SettingValue"] = System.Convert.ToInt32(drCur["SettingValue"]) + newValue;
							}
							else
							{								
								drCur["SettingValue"] = newValue;
							}
						}
						else
						{
							// Add setting RegSetting
							DataRow drNew = _dsLicenseProfileXml.Tables["RegSettingInt"].NewRow();
							
							// A new row links the master setting to the loaded profile. For Minor
							// the first change stores the amount itself, so checking ID 2 with no
							// row stores 2.
							drNew["Setting_ID"] = SettingID;
							drNew["LicenseProfileInt_ID"] = _licenseID;
							drNew["SettingValue"] = newValue;

							_dsLicenseProfileXml.Tables["RegSettingInt"].Rows.Add(drNew);
						}
					}
				}
			}
		}
		
		/// <summary>
		/// Returns whether the caller may leave the current data. Pending changes prompt
		/// Yes/No/Cancel: Yes saves and continues, No drops the edits and continues, and Cancel
		/// stops. Because _dirty is not reset here, every later call prompts again.
		/// </summary>
		public bool OKToContinue()
		{
			if (!_dirty && _dsLicenseProfileXml != null)
			{
				if (_dsLicenseProfileXml.HasChanges())
				{
					_dirty = true;
				}
			}
			
			if (_dirty)
			{
				//ask user about changes to document
				DialogResult msgResult = OPUS.UI.General.UserMessage.ShowWarningQuestionCancel
					(this.frmLicenseProfile,OPUS.UI.General.Properties.Resources.ResText_SaveChanges);

				if (msgResult == DialogResult.Yes)
				{
					SaveLicense();
					return true;
				}
				else if (msgResult == DialogResult.No)
				{
					// Reject changes to this document.
					_dsLicenseProfileXml.RejectChanges();
					// RejectChanges restores the fetched values, and AcceptChanges afterwards
					// leaves no row pending.
					_dsLicenseProfileXml.AcceptChanges();
					return true;
				}
				else if (msgResult == DialogResult.Cancel)
				{
					// By returning false, we are canceling the process.
					return false;
				}
			}
			// Reached when nothing was dirty, or when the dialog returned a result other than the
			// three handled, in which case it returns false.
			return !_dirty;
		}

		private void OKToChangeActor(object sender, CancelEventArgs e)
		{
			// An earlier cancel from another subscriber is left alone, and the user is only asked
			// while the switch is still allowed.
			if (!e.Cancel)
			{
				e.Cancel = !OKToContinue();
			}
		}

		private void ActorChanged(object sender, EventArgs e)
		{
			// The customer has changed, so the profile of the new active customer is loaded.
			ChangePatient(OpusGlobal.Instance().ActiveCustomer.ActorID);
		}
		#endregion

		#endregion

		#region Other

		public void cmdClassic_Click(Object sender, EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;

			// The button's Tag selects the import; in this method only "Lic" starts anything.
			if (((Button)sender).Tag.ToString() == "Bin")
			{
				// The classic .bin import (ShowFileDialog) waits in LicenseProfileUI.Waiting.cs.
			}
			else if (((Button)sender).Tag.ToString() == "Lic")
			{
				OpenLicFileDialog();
			}

			Cursor.Current = Cursors.Default;
		}

		//Open .lic file
		private void OpenLicensFileFromFile(System.IO.Stream stream, string licenseFilePathName)
		{
			OpusGlobal opusGlobal = OpusGlobal.Instance();
            
			//Get the filesize and allocate a byte array of the correct size.
			System.IO.FileInfo fInfo = new System.IO.FileInfo(licenseFilePathName);
			// The buffer is sized from the file's length on disk and filled from the stream the
			// dialog opened for the same file.
			int fileLength = (int)fInfo.Length;
			byte[] decByte = new byte[fileLength];
            
			//Read from the file into eatch array.
			stream.Read(decByte, 0, fileLength);

			// The main web service turns the file bytes into a license dataset that replaces the
			// one on screen. ChangeLicense then merges the current profile row in, so a later save
			// stores the imported content under this customer's profile.
			_dsLicenseProfileXml = OPUS.Global.OpusGlobal.Instance().MainWebService.GetLicenseProfileDataSet(decByte);
            
			ChangeLicense(false, 0);

			// The permission controls get ID 0 together with the current customer's _permissionDS.
			frmLicenseProfile.ctrlPermissionApplication.Init(0, OPUS.Main.PermissionOwnerType.Application, _permissionDS, _dsLicenseProfileXml);
			frmLicenseProfile.ctrlPermissionBusiness.Init(0, OPUS.Main.PermissionOwnerType.Business, _permissionDS, _dsLicenseProfileXml);
			frmLicenseProfile.ctrlPermissionEmployee.Init(0, OPUS.Main.PermissionOwnerType.Employee, _permissionDS, _dsLicenseProfileXml);
		}

		private DialogResult OpenLicFileDialog()
		{
			OpenFileDialog openFileDialog1 = new OpenFileDialog();

			openFileDialog1.Title = "Import License Profile";
			openFileDialog1.Filter = "License files (*.lic)|*.lic|All files (*.*)|*.*";
    
			// The dialog is owned by the application's main form, not by the license window.
			if (openFileDialog1.ShowDialog(OpusGlobal.Instance().App.MainForm) != DialogResult.Cancel)
			{
				OpenLicensFileFromFile(openFileDialog1.OpenFile(), openFileDialog1.FileName);
                // License creation stays disabled until SaveLicense stores the import and enables
                // it again.
                frmLicenseProfile.cmdCreateLicense.Enabled = false;
				return DialogResult.OK;
			}
			return DialogResult.Cancel;
		}

		#endregion

        		
		#region Xml & Excel
		
		public void cmdExport_Click(object sender, EventArgs e)
		{
			// Counts grid rows through the grid's currency manager. Each selected grid row i is
			// read as row i of the bound DataTable.
			int length = this.frmLicenseProfile.gridBusiness.BindingContext[this.frmLicenseProfile.gridBusiness.DataSource, this.frmLicenseProfile.gridBusiness.DataMember].Count;

			List<string> busIdList = new List<string>();
			
            int busSum = 0;
			for (int i = 0; i < length; i++)
			{
				if (this.frmLicenseProfile.gridBusiness.IsSelected(i))
				{
					busSum++;
					busIdList.Add(((DataTable)this.frmLicenseProfile.gridBusiness.DataSource).Rows[i]["BusinessIntID"].ToString());
				}
			}

			length = this.frmLicenseProfile.gridEmployee.BindingContext[this.frmLicenseProfile.gridEmployee.DataSource, this.frmLicenseProfile.gridEmployee.DataMember].Count;

			List<string> empIdList = new List<string>();
			int empSum = 0;
			for (int i = 0; i < length; i++)
			{
				if (this.frmLicenseProfile.gridEmployee.IsSelected(i))
				{
					empSum++;
					empIdList.Add(((DataTable)this.frmLicenseProfile.gridEmployee.DataSource).Rows[i]["EmployeeIntID"].ToString());
				}
			}

			// The user picks the target service firm; only an OK result continues.
			CustomerSearchResult CNT = OPUS.Global.OpusGlobal.Instance().OpenCustomerSearchWindow
										(sender, 
										 OPUS.Data.Main.ActorType.ServiceFirm, 
										 false, false, 
										 "", 
										 "",
										 OPUS.Global.SearchType.Navn);

			if (CNT.DialogResult == DialogResult.OK)
			{
				StringBuilder sbFromSql = new StringBuilder();
				sbFromSql.Append("SELECT * \n");
				sbFromSql.Append("FROM   LicenseProfileInt \n");
				sbFromSql.Append("       INNER JOIN MainActor \n");
				sbFromSql.Append("         ON LicenseProfileInt.Patient_ID = MainActor.ActorID \n");
				// Reads the target customer's profile row joined to its actor to get the displayed
				// name; only the first row is used.
				sbFromSql.Append("WHERE  Patient_ID =  " + CNT.CustomerID.ToString());

				DataSet dsTo = DatabaseFactory.ExecuteDataSet(sbFromSql.ToString());

				// The confirmation shows the business and employee counts and the target's name.
				// Each confirmed ID is then copied inside the database by CopyBusiness or
				// CopyEmployee.
				if (OPUS.UI.General.UserMessage.ShowQuestion(string.Format(Resources.InternalExportBusinessEmployee, busSum, empSum, dsTo.Tables[0].Rows[0]["DisplayedName"].ToString())) == DialogResult.Yes)
				{
					foreach (string bi in busIdList)
					{
						CopyBusiness(bi, dsTo.Tables[0].Rows[0]["LicenseProfileIntID"].ToString());
					}

					foreach (string em in empIdList)
					{
						CopyEmployee(em, dsTo.Tables[0].Rows[0]["LicenseProfileIntID"].ToString());
					}

					// Set RegQuitted
					if (OPUS.UI.General.UserMessage.ShowQuestion(Resources.RegQuittedOnExported) == DialogResult.Yes)
                    {
						for (int i = 0; i < length; i++)
						{
							// Set date
                            if (this.frmLicenseProfile.gridEmployee.IsSelected(i) && ((DataTable)this.frmLicenseProfile.gridEmployee.DataSource).Rows[i]["RegQuitted"].ToString() == "")
							{
								((DataTable)this.frmLicenseProfile.gridEmployee.DataSource).Rows[i]["RegQuitted"] = DateTime.Now;
							}
						}

						// Save		
						SaveLicense();

						// Create license from this			
						cmdCreateLicense_Click(sender, e);
					}
				}
			}
		}

		public void cmdExcel_Click(Object sender, EventArgs e)
		{
			DataSet ds = new DataSet();
			// Works on copies, so removing columns does not touch the tables bound to the grids.
			ds.Tables.Add(((DataTable)frmLicenseProfile.gridBusiness.DataSource).Copy());

			// The primary key is cleared first, because a column that belongs to the key cannot be
			// removed.
			ds.Tables[0].PrimaryKey = null;
			ds.Tables[0].Columns.Remove("BusinessIntID");
			ds.Tables[0].Columns.Remove("LicenseProfileInt_ID");
			ds.Tables[0].Columns.Remove("CheckSum");
						
			ds.Tables.Add(((DataTable)frmLicenseProfile.gridEmployee.DataSource).Copy());

			ds.Tables[1].PrimaryKey = null;
			ds.Tables[1].Columns.Remove("EmployeeIntID");
			ds.Tables[1].Columns.Remove("LicenseProfileInt_ID");
			ds.Tables[1].Columns.Remove("EmployeeType");
            ds.Tables[1].Columns.Remove("CheckSum");

			SaveFileDialog objSaveFileDlg = new SaveFileDialog();
			objSaveFileDlg.Filter = "Excel XML|*.xml";
			// The save dialog suggests the active customer's displayed name as the file name.
			objSaveFileDlg.FileName = OpusGlobal.Instance().ActiveCustomer.DisplayedName;
			if (objSaveFileDlg.ShowDialog() == DialogResult.OK)
			{
				// ExcelHelper receives both the file name and a StreamWriter already opened on
				// that file.
				OPUS.BusinessLogic.Helpers.ExcelHelper.ToExcel(ds, objSaveFileDlg.FileName, new StreamWriter(objSaveFileDlg.FileName));
			}
		}

		//------------------------
		private void CopyEmployee(string emp, string LicenseProfileIntID)
		{
			// Only numeric ids are put into the statements
			emp = int.Parse(emp).ToString();
			// Round-tripping through int.Parse leaves only an integer in each string placed into
			// the SQL. Any other text throws FormatException before a statement runs.
			LicenseProfileIntID = int.Parse(LicenseProfileIntID).ToString();

			StringBuilder sbSql = new StringBuilder();
			sbSql.Append("INSERT INTO EmployeeInt \n");
			sbSql.Append("            (LicenseProfileInt_ID, \n");
			sbSql.Append("             EmployeeOPUSID, \n");
			sbSql.Append("             EmployeeNo, \n");
			sbSql.Append("             EmployeeType, \n");
			sbSql.Append("             RegQuitted, \n");
			sbSql.Append("             Title, \n");
			sbSql.Append("             FirstName, \n");
			sbSql.Append("             LastName) \n");
			sbSql.Append("SELECT " + LicenseProfileIntID + ", \n");
			sbSql.Append("       EmployeeOPUSID, \n");
			// The copy enters the target profile with EmployeeNo 1 for now. @@IDENTITY, in the
			// same batch, returns the new row's key.
			sbSql.Append("       1, \n");
			sbSql.Append("       EmployeeType, \n");
			sbSql.Append("       RegQuitted, \n");
			sbSql.Append("       Title, \n");
			sbSql.Append("       FirstName, \n");
			sbSql.Append("       LastName \n");
			sbSql.Append("FROM   EmployeeInt \n");
			sbSql.Append("WHERE  EmployeeIntID = " + emp);            
			sbSql.Append("; SELECT @@IDENTITY");

			string str;
			
			int inID;
			str = DatabaseFactory.ExecuteDataSet(sbSql.ToString()).Tables[0].Rows[0][0].ToString();
			inID = int.Parse(str);

			StringBuilder sbSql2 = new StringBuilder();
			sbSql2.Append("UPDATE EmployeeInt \n");
			// Renumbers the copy to one above the highest number in the target profile, the copy
			// included. If the target held only the copy, MAX is 1 and the copy becomes 2; with an
			// existing 7 it becomes 8.
			sbSql2.Append("SET    EmployeeNo = (SELECT Max(EmployeeNo) + 1 \n");
			sbSql2.Append("                     FROM   EmployeeInt \n");
			sbSql2.Append("                     WHERE  LicenseProfileInt_ID = " + LicenseProfileIntID + ") \n");
			sbSql2.Append("WHERE  EmployeeIntID = " + inID.ToString());
			DatabaseFactory.ExecuteNonQuery(sbSql2.ToString());

			// Permissions
			// permissions on employee
			StringBuilder sbSql3 = new StringBuilder();
			// Copies every permission row of the source employee onto the new employee's ID.
			sbSql3.Append("INSERT INTO PermissionInt \n");
			sbSql3.Append("            (PermissionEntity_ID, \n");
			sbSql3.Append("             Employee_ID, \n");
			sbSql3.Append("             Permission) \n");
			sbSql3.Append("SELECT PermissionEntity_ID, \n");
			sbSql3.Append("       " + inID.ToString() + ", \n");
			sbSql3.Append("       Permission \n");
			sbSql3.Append("FROM   PermissionInt \n");
			sbSql3.Append("WHERE  Employee_ID = " + emp);
			DatabaseFactory.ExecuteNonQuery(sbSql3.ToString());
		}

		private void CopyBusiness(string bus, string LicenseProfileIntID)
		{
			// Only numeric ids are put into the statements
			bus = int.Parse(bus).ToString();
			// Same integer check as in CopyEmployee before building the SQL.
			LicenseProfileIntID = int.Parse(LicenseProfileIntID).ToString();

			StringBuilder sbSql = new StringBuilder();
			sbSql.Append("INSERT INTO BusinessInt \n");
			sbSql.Append("            (LicenseProfileInt_ID, \n");
			sbSql.Append("             BusinessOPUSID, \n");
			sbSql.Append("             BusinessName) \n");
			sbSql.Append("SELECT " + LicenseProfileIntID + ", \n");
			sbSql.Append("       BusinessOPUSID, \n");
			sbSql.Append("       BusinessName \n");
			sbSql.Append("FROM   BusinessInt \n");
			sbSql.Append("WHERE  BusinessIntID = " + bus);
			sbSql.Append("; SELECT @@IDENTITY");

			int inID;
			// Copies the business into the target profile and reads the new key from @@IDENTITY in
			// the same batch; no renumbering is needed here.
			inID = int.Parse(DatabaseFactory.ExecuteDataSet(sbSql.ToString()).Tables[0].Rows[0][0].ToString());

			// Permissions
			// permissions on business
			StringBuilder sbSql3 = new StringBuilder();
			// Copies every permission row of the source business onto the new business's ID.
			sbSql3.Append("INSERT INTO PermissionInt \n");
			sbSql3.Append("            (PermissionEntity_ID, \n");
			sbSql3.Append("             Business_ID, \n");
			sbSql3.Append("             Permission) \n");
			sbSql3.Append("SELECT PermissionEntity_ID, \n");
			sbSql3.Append("       " + inID.ToString() + ", \n");
			sbSql3.Append("       Permission \n");
			sbSql3.Append("FROM   PermissionInt \n");
			sbSql3.Append("WHERE  Business_ID = " + bus);
			DatabaseFactory.ExecuteNonQuery(sbSql3.ToString());
		}

		#endregion
	}
}
#endregion
