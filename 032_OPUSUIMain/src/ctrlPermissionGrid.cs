/*
 * Shows a permission matrix for one owner kind (business, employee or application) in a data grid
 * and records cell toggles as rows of a license data set. Init stores the license id, owner kind
 * and both data sets, then builds the grid. Each permission view row of the matching owner type
 * becomes one boolean column, the owner rows come from the license tables, and existing
 * "PermissionInt" rows set the check states. A mouse click on a permission cell flips the grid
 * value and writes it into "PermissionInt", adding a row when none matches. Save sends only the
 * pending changes of the permission data set to the main web service and merges the answer back,
 * while the employee layout also keeps four counter boxes under the grid up to date.
 */
namespace OPUS.UI.Main
{
	using System;
	using System.Windows.Forms;
	using OPUS.UI.General;
	using OPUS.Global;
	using OPUS.Main;
	using OPUS.Data.Main;
	using System.Data;

	public class ctrlPermissionGrid : ctrlBase
	{
		//---------------------------------------------
		//-	Member variables
		//
		private OPUS.Main.PermissionOwnerType ownerType;
		/// <summary>
		/// Written into Application_ID of "PermissionInt" rows when an application permission cell
		/// is clicked.
		/// </summary>
		protected int licenseId = 0;
		/// <summary>
		/// Supplies the permission definitions in PermissionView that become the boolean columns;
		/// Save sends its pending changes.
		/// </summary>
		private OPUS.Data.Main.PermissionDS dsPermission;
		/// <summary>
		/// Supplies the owner tables "BusinessInt" and "EmployeeInt" and the "PermissionInt" table
		/// that the grid is loaded from and that clicks write into.
		/// </summary>
		private DataSet dsLicense;
		/// <summary>
		/// PermissionID for the next application permission row a click adds; it starts at -1 and
		/// drops by one per added row, so the first two rows get -1 and -2.
		/// </summary>
		int _index = -1;
		//------------------------------------------------
		//-	Controls
		//-
		internal OPUS.UI.General.OpusDataGrid gridPermission;
		/// <summary>
		/// These four counter boxes start hidden; only IniEmployeeGrid fills, places and shows
		/// them.
		/// </summary>
		private OPUS.UI.General.OpusTextBox txtOrthodontist;
		private OPUS.UI.General.OpusTextBox txtDentalSurgeon;
		private OPUS.UI.General.OpusTextBox txtCertificate;
		private OPUS.UI.General.OpusTextBox txtNotQuitted;
		private System.ComponentModel.Container components = null;

		//------------------------------------------------
		//-	Control Generierung
		//-
		public ctrlPermissionGrid()
		{
			InitializeComponent();			
		}
	

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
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
			this.gridPermission = new OPUS.UI.General.OpusDataGrid();
			this.txtOrthodontist = new OPUS.UI.General.OpusTextBox();
			this.txtDentalSurgeon = new OPUS.UI.General.OpusTextBox();
			this.txtCertificate = new OPUS.UI.General.OpusTextBox();
			this.txtNotQuitted = new OPUS.UI.General.OpusTextBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.gridPermission)).BeginInit();
			this.SuspendLayout();
			// 
			// gridPermission
			// 
			this.gridPermission.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.gridPermission.CaptionVisible = false;
			this.gridPermission.DataMember = "";
			this.gridPermission.HeaderForeColor = System.Drawing.SystemColors.ControlText;
			this.gridPermission.Location = new System.Drawing.Point(0, 5);
			this.gridPermission.Name = "gridPermission";
			this.gridPermission.Size = new System.Drawing.Size(465, 230);
			this.gridPermission.TabIndex = 76;
			this.gridPermission.MouseUp += new System.Windows.Forms.MouseEventHandler(this.gridPermission_MouseUp);
			// 
			// txtOrthodontist
			// 
			this.errorProvider.SetAllowEmpty(this.txtOrthodontist, true);
			this.txtOrthodontist.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtOrthodontist, OPUS.UI.General.FieldType.NumericField);
			this.txtOrthodontist.Location = new System.Drawing.Point(204, 211);
			this.errorProvider.SetMaxSize(this.txtOrthodontist, 0);
			this.errorProvider.SetMinSize(this.txtOrthodontist, 0);
			this.txtOrthodontist.Name = "txtOrthodontist";
			this.txtOrthodontist.Size = new System.Drawing.Size(82, 20);
			this.txtOrthodontist.TabIndex = 79;
			this.txtOrthodontist.Visible = false;
			// 
			// txtDentalSurgeon
			// 
			this.errorProvider.SetAllowEmpty(this.txtDentalSurgeon, true);
			this.txtDentalSurgeon.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtDentalSurgeon, OPUS.UI.General.FieldType.NumericField);
			this.txtDentalSurgeon.Location = new System.Drawing.Point(292, 211);
			this.errorProvider.SetMaxSize(this.txtDentalSurgeon, 0);
			this.errorProvider.SetMinSize(this.txtDentalSurgeon, 0);
			this.txtDentalSurgeon.Name = "txtDentalSurgeon";
			this.txtDentalSurgeon.Size = new System.Drawing.Size(82, 20);
			this.txtDentalSurgeon.TabIndex = 78;
			this.txtDentalSurgeon.Visible = false;
			// 
			// txtCertificate
			// 
			this.errorProvider.SetAllowEmpty(this.txtCertificate, true);
			this.txtCertificate.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtCertificate, OPUS.UI.General.FieldType.NumericField);
			this.txtCertificate.Location = new System.Drawing.Point(380, 211);
			this.errorProvider.SetMaxSize(this.txtCertificate, 0);
			this.errorProvider.SetMinSize(this.txtCertificate, 0);
			this.txtCertificate.Name = "txtCertificate";
			this.txtCertificate.Size = new System.Drawing.Size(82, 20);
			this.txtCertificate.TabIndex = 77;
			this.txtCertificate.Visible = false;
			// 
			// txtNotQuitted
			// 
			this.errorProvider.SetAllowEmpty(this.txtNotQuitted, true);
			this.txtNotQuitted.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtNotQuitted, OPUS.UI.General.FieldType.NumericField);
			this.txtNotQuitted.Location = new System.Drawing.Point(116, 211);
			this.errorProvider.SetMaxSize(this.txtNotQuitted, 0);
			this.errorProvider.SetMinSize(this.txtNotQuitted, 0);
			this.txtNotQuitted.Name = "txtNotQuitted";
			this.txtNotQuitted.Size = new System.Drawing.Size(82, 20);
			this.txtNotQuitted.TabIndex = 80;
			this.txtNotQuitted.Visible = false;
			// 
			// ctrlPermissionGrid
			// 
			this.Controls.Add(this.txtNotQuitted);
			this.Controls.Add(this.txtOrthodontist);
			this.Controls.Add(this.txtDentalSurgeon);
			this.Controls.Add(this.txtCertificate);
			this.Controls.Add(this.gridPermission);
			this.Name = "ctrlPermissionGrid";
			this.Size = new System.Drawing.Size(465, 238);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.gridPermission)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion

		/// <summary>
		/// These accessors only store values; the grid is built only from Init, so setting them
		/// afterwards leaves the shown columns and rows as they were.
		/// </summary>
		public int LicenseId
		{
			get
			{
				return this.licenseId;
			}
			set
			{
				this.licenseId = value;
			}
		}

		public PermissionOwnerType OwnerType
		{
			get
			{
				return ownerType;
			}
			set
			{
				ownerType = value;
			}
		}

		public PermissionDS PermissionDS
		{
			get
			{
				return dsPermission;
			}
			set
			{
				dsPermission = value;
			}
		}

		public DataSet DsLicense
		{
			get
			{
				return dsLicense;
			}
			set
			{
				dsLicense = value;
			}
		}

		/// <summary>
		/// Without a default value, cells of rows created later stay DBNull until assigned.
		/// </summary>
		private void AddDataColumn(DataTable table, string columnName, Type datatype)
		{
			DataColumn newColumn = new DataColumn(columnName, datatype);
			table.Columns.Add(newColumn);
		}

		/// <summary>
		/// The default fills every row created afterwards with NewRow, which is why the builders
		/// add permission columns before creating owner rows: each row then starts at the entity's
		/// default permission.
		/// </summary>
		private void AddDataColumn(DataTable table, string columnName, Type datatype, bool defaultValue)
		{
			DataColumn newColumn = new DataColumn(columnName, datatype);
			newColumn.DefaultValue = defaultValue;
			table.Columns.Add(newColumn);
		}

		//---------------------------------------------
		//	Init
		public void Init(int licenseId, PermissionOwnerType ownerType, PermissionDS dsPermission, DataSet dsLicense)
		{
			this.licenseId = licenseId;
			this.ownerType = ownerType;
			this.dsPermission = dsPermission;
			this.dsLicense = dsLicense;

			// Must run after the fields above are set, since the builders read them; an owner type
			// other than the three handled ones hits the default case and leaves the grid as it
			// was.
			IniPermissionGrid();
		}

		protected virtual PermissionDS SavePermissions()
		{
			// GetChanges yields only added, changed or deleted rows; Save calls this only after
			// HasChanges is true. Being virtual, a derived control can replace where the changes
			// are sent.
			PermissionDS dsChanges = (PermissionDS) dsPermission.GetChanges();

			PermissionDS result = OpusGlobal.Instance().MainWebService.UpdatePermission(dsChanges);

			return result;
		}

		//---------------------------------------------
		//	Save
		public void Save()
		{
			try
			{
				// After a successful call the returned rows are merged in and AcceptChanges clears
				// the pending state, so the next Save sends nothing until new edits; an exception
				// before AcceptChanges leaves the changes pending and goes to HandleError.
				if (dsPermission.HasChanges())
				{
					PermissionDS permissionDS = SavePermissions();					

					dsPermission.Merge(permissionDS);
					dsPermission.AcceptChanges();
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		#region Permission grid

		private void IniPermissionGrid()
		{
			switch (this.ownerType)
			{
				case OPUS.Main.PermissionOwnerType.Business:
				{
					IniBusinessGrid();
					break;
				}
				case OPUS.Main.PermissionOwnerType.Employee:
				{
					IniEmployeeGrid();
					break;
				}
				case OPUS.Main.PermissionOwnerType.Application:
				{
					IniApplicationGrid();
					break;
				}
				default:
					break;
			}
		}

		private void IniBusinessGrid()
		{
			// Clearing first keeps old styles out when Init builds again. Layout: 0 OPUSID, 1
			// name, 2 Business_ID, then one boolean column per business permission entity from
			// index 3; the click handler reads Business_ID at position 2.
			gridPermission.TableStyles.Clear();
			DataGridTableStyle ts = new DataGridTableStyle();
			ts.MappingName = "PermissionBusiness";
			
			gridPermission.OpusCreateTextBoxColumn(ref ts, "BusinessOPUSID","OPUSID");
			gridPermission.OpusCreateTextBoxColumn(ref ts, "BusinessName","Business");

			//intern ID für Select auf Datatable
			gridPermission.OpusCreateTextBoxColumn(ref ts, "Business_ID","Business_ID");
			ts.GridColumnStyles[0].Width = 50;
			ts.GridColumnStyles[1].Width = 150;

			DataTable dt = new DataTable("PermissionBusiness");
			dt.DefaultView.AllowNew = false;
			AddDataColumn(dt, "BusinessOPUSID", Type.GetType("System.Int32"));
			AddDataColumn(dt, "BusinessName", Type.GetType("System.String"));

			//intern ID für Select auf Datatable
			AddDataColumn(dt, "Business_ID", Type.GetType("System.Int32"));
			// Width 0 keeps the internal id column out of sight while it stays available for
			// lookups.
			ts.GridColumnStyles["Business_ID"].Width = 0;

			int index = 2;
			// Nach Permission Owner filtern
			foreach (PermissionDS.PermissionViewRow prvRow in dsPermission.PermissionView.Select("PermissionOwnerType = " + (int)OPUS.Main.PermissionOwnerType.Business))
			{
				// Both the column style and the data column are named by the entity id as text, so
				// loading can address a cell by PermissionEntity_ID and the click handler can turn
				// the mapping name back into the id.
				gridPermission.OpusCreateBoolColumn(ref ts, prvRow["PermissionEntityID"].ToString(), prvRow["Name"].ToString());

				// Default Permission
				bool defPerm = false;
				// DefaultPermission is read as a short; only a value equal to Permission.Yes gives
				// a default of true.
				if ((short)prvRow["DefaultPermission"] == (int)Permission.Yes)
				{
					defPerm = true;
				}
				AddDataColumn(dt, prvRow["PermissionEntityID"].ToString(), Type.GetType("System.Boolean"), defPerm);
				index++;
			}

			// Daten aus StammSync einlesen!
			foreach (DataRow row in dsLicense.Tables["BusinessInt"].Rows)
			{
				// BusinessIntID is copied into Business_ID, the key that permission rows are
				// matched on.
				DataRow newRow = dt.NewRow();
				newRow["BusinessOPUSID"] = row["BusinessOPUSID"];
				newRow["BusinessName"] = row["BusinessName"];
				newRow["Business_ID"] = row["BusinessIntID"];
				dt.Rows.Add(newRow);
			}

			// Permission einlesen
			DataRow[] dataRows = dsLicense.Tables["PermissionInt"].Select("NOT Business_ID IS NULL");
			if (dataRows.Length > 0)
			{
				foreach (DataRow dr in dataRows)
				{
					// Sorting the view on Business_ID lets Find locate the owner row; Find returns
					// -1 when no business has that id, and the permission row is skipped. Example:
					// a row with Business_ID 7, entity 12 and Permission Yes sets column "12" of
					// business 7 to true.
					DataView dv = new DataView(dt, "", "Business_ID", DataViewRowState.CurrentRows);
					int foundIndex = dv.Find(dr["Business_ID"]);
					if (foundIndex >= 0)
					{
						DataRowView drv = dv[foundIndex];
						// An entity id with no column in this table makes the indexer throw, as
						// does a Permission value that is not a short; the empty catch skips that
						// row and loading goes on.
						try
						{
							if ((short)dr["Permission"] == (int)Permission.Yes)
							{
								drv[dr["PermissionEntity_ID"].ToString()] = true;
							}
							else
							{
								drv[dr["PermissionEntity_ID"].ToString()] = false;
							}
						}
						catch
						{}
					}
				}
			}

			// The style's MappingName equals the table name "PermissionBusiness", which is what
			// makes the grid apply it to the bound table.
			gridPermission.DataSource = dt;
			ts.RowHeadersVisible = false;
			ts.GridLineStyle = DataGridLineStyle.Solid;
			gridPermission.TableStyles.Add(ts);


			// Headers anzeigen, und Größe anpassen
			this.gridPermission.ColumnHeadersVisible = true;
			gridPermission.CaptionVisible = false;
			gridPermission.RowHeadersVisible = false;

			// The loop starts at 2 and so also autosizes the Business_ID column; its width is set
			// back to 0 afterwards to hide it again.
			for (int i=2; i < ts.GridColumnStyles.Count; i++)
			{
				gridPermission.AutoSizeColumnHeaderWidth(i);
			}
			ts.GridColumnStyles["Business_ID"].Width = 0;
		}

		private void IniEmployeeGrid()
		{
			// Layout: 0 OPUSID, 1 number, 2 title, 3 first name, 4 last name, 5 hidden
			// Employee_ID, 6 RegQuitted, then boolean permission columns from 7. The click handler
			// reads Employee_ID at 5 and toggles from 7, and the counter boxes use positions 6 to
			// 9.
			gridPermission.TableStyles.Clear();
			DataGridTableStyle ts = new DataGridTableStyle();
			ts.MappingName = "PermissionEmployee";

			gridPermission.OpusCreateTextBoxColumn(ref ts, "EmployeeOPUSID","OPUSID");
			gridPermission.OpusCreateTextBoxColumn(ref ts, "EmployeeNo","No");
			gridPermission.OpusCreateTextBoxColumn(ref ts, "Title","Title");
			gridPermission.OpusCreateTextBoxColumn(ref ts, "FirstName","FirstName");
			gridPermission.OpusCreateTextBoxColumn(ref ts, "LastName","LastName");
			//intern ID für Select auf Datatable
			gridPermission.OpusCreateTextBoxColumn(ref ts, "Employee_ID","Employee_ID");
			gridPermission.OpusCreateTextBoxColumn(ref ts, "RegQuitted","RegQuitted");

			DataTable dt = new DataTable("PermissionEmployee");
			dt.DefaultView.AllowNew = false;
			AddDataColumn(dt, "EmployeeOPUSID", Type.GetType("System.Int32"));
			AddDataColumn(dt, "EmployeeNo", Type.GetType("System.String"));
			AddDataColumn(dt, "Title", Type.GetType("System.String"));
			AddDataColumn(dt, "FirstName", Type.GetType("System.String"));
			AddDataColumn(dt, "LastName", Type.GetType("System.String"));
			//intern ID für Select auf Datatable
			AddDataColumn(dt, "Employee_ID", Type.GetType("System.Int32"));
			AddDataColumn(dt, "RegQuitted", Type.GetType("System.DateTime"));

			ts.GridColumnStyles[0].Width = 50;
			ts.GridColumnStyles[1].Width = 100;
			ts.GridColumnStyles[2].Width = 100;
			ts.GridColumnStyles[3].Width = 100;
			ts.GridColumnStyles["Employee_ID"].Width = 0;
			ts.GridColumnStyles["RegQuitted"].Width = 100;

			// The name, number and date columns are read only, leaving the permission cells as the
			// editable ones.
			ts.GridColumnStyles[0].ReadOnly = true;
			ts.GridColumnStyles[1].ReadOnly = true;
			ts.GridColumnStyles[2].ReadOnly = true;
			ts.GridColumnStyles[3].ReadOnly = true;
			ts.GridColumnStyles[4].ReadOnly = true;
			ts.GridColumnStyles["RegQuitted"].ReadOnly = true;

			int index = 6;
			foreach (PermissionDS.PermissionViewRow prvRow in dsPermission.PermissionView.Select("PermissionOwnerType = " + (int)OPUS.Main.PermissionOwnerType.Employee))
			{
				gridPermission.OpusCreateBoolColumn(ref ts, prvRow["PermissionEntityID"].ToString(), prvRow["Name"].ToString());

				// Default Permission
				bool defPerm = false;
				if ((short)prvRow["DefaultPermission"] == (int)Permission.Yes)
				{
					defPerm = true;
				}
				AddDataColumn(dt, prvRow["PermissionEntityID"].ToString(), Type.GetType("System.Boolean"), defPerm);
				index++;
			}
			
			// Daten aus StammSync einlesen!
			foreach(DataRow row in dsLicense.Tables["EmployeeInt"].Rows)
			{
				DataRow newRow = dt.NewRow();
				newRow["EmployeeOPUSID"] = row["EmployeeOPUSID"];
				newRow["Title"] = row["Title"];
				newRow["EmployeeNo"] = row["EmployeeNo"];
				newRow["FirstName"] = row["FirstName"];
				newRow["LastName"] = row["LastName"];
				newRow["Employee_ID"] = row["EmployeeIntID"];
				newRow["RegQuitted"] = row["RegQuitted"];
				dt.Rows.Add(newRow);
			}
			

			// Permission einlesen
			int certificate = 0;
			int orthodontist = 0;
			int dentalSurgeon = 0;
			// Counts employees with no RegQuitted date, independent of any permission.
			int notQuitted = dsLicense.Tables["EmployeeInt"].Select("RegQuitted IS NULL").Length;
			DataRow[] dataRows = dsLicense.Tables["PermissionInt"].Select("NOT Employee_ID IS NULL");
			if (dataRows.Length > 0)
			{
				foreach (DataRow dr in dataRows)
				{
					DataView dv = new DataView(dt, "", "Employee_ID", DataViewRowState.CurrentRows);
					int foundIndex = dv.Find(dr["Employee_ID"]);
					if (foundIndex >= 0)
					{
						DataRowView drv = dv[foundIndex];
						try
						{
							if ((short)dr["Permission"] == (int)Permission.Yes)
							{
								drv[dr["PermissionEntity_ID"].ToString()] = true;
								// The cell is assigned before counting, so a row skipped by the
								// catch is not counted. Only granted permissions of employees
								// present in the grid add to the three counters; a refusal only
								// clears the cell.
								if ((int)dr["PermissionEntity_ID"] == (int)Entity.Certificate)
								{
									certificate++;
								}
								else if ((int)dr["PermissionEntity_ID"] == (int)Entity.OTandlaege)
								{
									dentalSurgeon++;
								}
								else if ((int)dr["PermissionEntity_ID"] == (int)Entity.OOrtho)
								{
									orthodontist++;
								}
							}
							else
							{
								drv[dr["PermissionEntity_ID"].ToString()] = false;
							}
						}
						catch
						{}
					}
				}
			}

			gridPermission.DataSource = dt;
			ts.RowHeadersVisible = false;
			ts.GridLineStyle = DataGridLineStyle.Solid;
			gridPermission.TableStyles.Add(ts); 


			// Headers anzeigen, und Größe anpassen
			this.gridPermission.ColumnHeadersVisible = true;
			gridPermission.CaptionVisible = false;
			gridPermission.RowHeadersVisible = false;

			// Starting at 4 leaves the widths set above for columns 0 to 3 untouched; Employee_ID
			// is widened by the loop and reset to 0 after it.
			for (int i=4; i < ts.GridColumnStyles.Count; i++)
			{
				gridPermission.AutoSizeColumnHeaderWidth(i);
			}
			ts.GridColumnStyles["Employee_ID"].Width = 0;

			#region Textboxen anpassen

			// Permission Gridgröße verändert sich abhängig ob Textboxen angezeigt werden
			gridPermission.Height = this.Height-this.txtCertificate.Height-10;

			// Counts are stored as text because the click handler parses them back and adds or
			// subtracts one.
			txtNotQuitted.Text = notQuitted.ToString();
			txtOrthodontist.Text = orthodontist.ToString();
			txtDentalSurgeon.Text = dentalSurgeon.ToString();
			txtCertificate.Text = certificate.ToString();

			txtNotQuitted.TextAlign = HorizontalAlignment.Center;
			txtOrthodontist.TextAlign = HorizontalAlignment.Center;
			txtDentalSurgeon.TextAlign = HorizontalAlignment.Center;
			txtCertificate.TextAlign = HorizontalAlignment.Center;

			// Each box is one pixel wider than the column above it: NotQuitted under RegQuitted at
			// 6, the others under permission columns 7, 8 and 9. These indexes need at least ten
			// column styles.
			txtNotQuitted.Width = ts.GridColumnStyles[6].Width+1;
			txtOrthodontist.Width = ts.GridColumnStyles[7].Width+1;
			txtDentalSurgeon.Width = ts.GridColumnStyles[8].Width+1;
			txtCertificate.Width = ts.GridColumnStyles[9].Width+1;

			// Sum of the widths of columns 0 to 5, with hidden Employee_ID adding 0; for 50, 100,
			// 100, 100 and an autosized last name of 80, the first box starts at 430.
			int notQuittedLeft = ts.GridColumnStyles[0].Width + ts.GridColumnStyles[1].Width + ts.GridColumnStyles[2].Width + ts.GridColumnStyles[3].Width + ts.GridColumnStyles[4].Width + ts.GridColumnStyles[5].Width;
			txtNotQuitted.Left = notQuittedLeft;
			// Each following box starts where the previous one ends, so the boxes line up with
			// consecutive columns.
			txtOrthodontist.Left = txtNotQuitted.Left + txtNotQuitted.Width;
			txtDentalSurgeon.Left = txtOrthodontist.Left + txtOrthodontist.Width;
			txtCertificate.Left = txtDentalSurgeon.Left + txtDentalSurgeon.Width;

			// Uses the grid height set above; at the designer size, 238 - 20 - 10 gives a grid 208
			// high and boxes at top 213, 5 pixels below it.
			txtNotQuitted.Top = gridPermission.Height + 5;
			txtOrthodontist.Top = gridPermission.Height + 5;
			txtDentalSurgeon.Top = gridPermission.Height + 5;
			txtCertificate.Top = gridPermission.Height + 5;

			txtNotQuitted.Visible = true;
			txtOrthodontist.Visible = true;
			txtDentalSurgeon.Visible = true;
			txtCertificate.Visible = true;
			#endregion
		}

		private void IniApplicationGrid()
		{
			// Layout: text column 0 labeled "Application", then boolean permission columns from
			// index 1, matching the click handler's check of column 1 or above.
			gridPermission.TableStyles.Clear();
			DataGridTableStyle ts = new DataGridTableStyle();
			ts.MappingName = "PermissionApplication";

			//intern ID für Select auf Datatable
			gridPermission.OpusCreateTextBoxColumn(ref ts, "Application","Application");

			DataTable dt = new DataTable("PermissionApplication");
			dt.DefaultView.AllowNew = false;
			//intern ID für Select auf Datatable
			AddDataColumn(dt, "Application", Type.GetType("System.String"));
			ts.GridColumnStyles[0].Width = 75;

			int index = 1;
			foreach (PermissionDS.PermissionViewRow prvRow in dsPermission.PermissionView.Select("PermissionOwnerType = " + (int)OPUS.Main.PermissionOwnerType.Application))
			{
				gridPermission.OpusCreateBoolColumn(ref ts, prvRow["PermissionEntityID"].ToString(), prvRow["Name"].ToString());

				// Default Permission
				bool defPerm = false;
				if ((short)prvRow["DefaultPermission"] == (int)Permission.Yes)
				{
					defPerm = true;
				}
				AddDataColumn(dt, prvRow["PermissionEntityID"].ToString(), Type.GetType("System.Boolean"), defPerm);
				index++;
			}

			// Neue Zeile fürs System anzeigen
			DataRow newRow = dt.NewRow();
			// This single row is the only one in the table; all application permissions are
			// applied to it.
			newRow["Application"] = "Application";
			dt.Rows.Add(newRow);

			// Permission einlesen
			DataRow[] dataRows = dsLicense.Tables["PermissionInt"].Select("NOT Application_ID IS NULL AND Application_ID <> 0");
			if (dataRows.Length > 0)
			{
				foreach (DataRow dr in dataRows)
				{
					DataView dv = dt.DefaultView;
					// Every matching permission row is applied to the row at position 0 of the
					// default view, the single application row.
					int foundIndex = 0;
					if (foundIndex >= 0)
					{
						DataRowView drv = dv[foundIndex];
						try
						{
							if ((short)dr["Permission"] == (int)Permission.Yes)
							{
								drv[dr["PermissionEntity_ID"].ToString()] = true;
							}
							else
							{
								drv[dr["PermissionEntity_ID"].ToString()] = false;
							}
						}
						catch
						{}
					}
				}
			}

			gridPermission.DataSource = dt;
			ts.RowHeadersVisible = false;
			ts.GridLineStyle = DataGridLineStyle.Solid;
			gridPermission.TableStyles.Add(ts);

			// Headers anzeigen, und Größe anpassen
			this.gridPermission.ColumnHeadersVisible = true;
			gridPermission.CaptionVisible = false;
			gridPermission.RowHeadersVisible = false;

			// The loop starts at 0, so column 0 is autosized as well.
			for (int i=0; i < ts.GridColumnStyles.Count; i++)
			{
				gridPermission.AutoSizeColumnHeaderWidth(i);
			}
		}

		#endregion

		#region Events

		private void gridPermission_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			try
			{
				DataGrid.HitTestInfo hti;
				// HitTest maps the mouse position to a row and column; only clicks on a cell go
				// further, so headers and empty area do nothing.
				hti = this.gridPermission.HitTest(e.X, e.Y);

				if (hti.Type== DataGrid.HitTestType.Cell)
				{
					switch (ownerType)
					{
						case OPUS.Main.PermissionOwnerType.Application:
						{
							if (hti.Column >= 1)
							{
								// The new value is the negation of the cell's current bool, and
								// the entity id comes from the column's mapping name, which the
								// builder set to the entity id.
								bool newValue = !(bool)this.gridPermission[hti.Row, hti.Column];
								int intID = Convert.ToInt32(this.gridPermission.TableStyles[0].GridColumnStyles[hti.Column].MappingName);

								// Application rows are matched on entity id alone; the first match
								// is updated and stamped with the current licenseId, otherwise a
								// new row with the next negative PermissionID is added.
								DataRow[] drSel = dsLicense.Tables["PermissionInt"].Select("PermissionEntity_ID = " + intID.ToString());
								if (drSel.Length > 0)
								{
									DataRow dr = drSel[0];
									dr["PermissionEntity_ID"] = intID;
									dr["Application_ID"] = licenseId;
									if (newValue)
									{
										dr["Permission"] = (short)Permission.Yes;
									}
									else
									{
										// A cleared cell stores 0 in Permission rather than
										// Permission.Yes.
										dr["Permission"] = 0;
									}
								}
								else
								{
									DataRow newRow = dsLicense.Tables["PermissionInt"].NewRow();
									newRow["PermissionID"] = _index;
									_index--;

									newRow["PermissionEntity_ID"] = intID;
									newRow["Application_ID"] = licenseId;
									if (newValue)
									{
										newRow["Permission"] = (short)Permission.Yes;
									}
									else
									{
										newRow["Permission"] = 0;
									}

									dsLicense.Tables["PermissionInt"].Rows.Add(newRow);
								}

								// Writing the cell after the data row keeps grid and
								// "PermissionInt" showing the same state.
								this.gridPermission[hti.Row, hti.Column] = newValue;
							}
							break;
						}
						case OPUS.Main.PermissionOwnerType.Business:
						{
							if (hti.Column >= 2)
							{
								bool newValue = !(bool)this.gridPermission[hti.Row, hti.Column];
								// Business_ID is read from column 2 of the clicked row so the
								// lookup targets the pair of business and entity.
								int businessIntID = (int)this.gridPermission[hti.Row, 2];
								int intID = Convert.ToInt32(this.gridPermission.TableStyles[0].GridColumnStyles[hti.Column].MappingName);

								DataRow[] drSel = dsLicense.Tables["PermissionInt"].Select("Business_ID = " + businessIntID.ToString() + " AND PermissionEntity_ID = " + intID.ToString());
								if (drSel.Length > 0)
								{
									DataRow dr = drSel[0];
									dr["PermissionEntity_ID"] = intID;
									dr["Business_ID"] = businessIntID;
									if (newValue)
									{
										dr["Permission"] = (short)Permission.Yes;
									}
									else
									{
										dr["Permission"] = 0;
									}
								}
								else
								{
									DataRow newRow = dsLicense.Tables["PermissionInt"].NewRow();

									newRow["PermissionEntity_ID"] = intID;
									newRow["Business_ID"] = businessIntID;
									if (newValue)
									{
										newRow["Permission"] = (short)Permission.Yes;
									}
									else
									{
										newRow["Permission"] = 0;
									}

									dsLicense.Tables["PermissionInt"].Rows.Add(newRow);
								}

								this.gridPermission[hti.Row, hti.Column] = newValue;
							}
							break;
						}
						case OPUS.Main.PermissionOwnerType.Employee:
						{
							if (hti.Column >= 7)
							{
								bool newValue = !(bool)this.gridPermission[hti.Row, hti.Column];
								// Employee_ID is read from hidden column 5 of the clicked row to
								// find or add the row for that employee and entity.
								int employeeIntID = (int)this.gridPermission[hti.Row, 5];
								int intID = Convert.ToInt32(this.gridPermission.TableStyles[0].GridColumnStyles[hti.Column].MappingName);

								DataRow[] drSel = dsLicense.Tables["PermissionInt"].Select("Employee_ID = " + employeeIntID.ToString() + " AND PermissionEntity_ID = " + intID.ToString());
								if (drSel.Length > 0)
								{
									DataRow dr = drSel[0];
									dr["PermissionEntity_ID"] = intID;
									dr["Employee_ID"] = employeeIntID;
									if (newValue)
									{
										dr["Permission"] = (short)Permission.Yes;
									}
									else
									{
										dr["Permission"] = 0;
									}
								}
								else
								{
									DataRow newRow = dsLicense.Tables["PermissionInt"].NewRow();

									newRow["PermissionEntity_ID"] = intID;
									newRow["Employee_ID"] = employeeIntID;
									if (newValue)
									{
										newRow["Permission"] = (short)Permission.Yes;
									}
									else
									{
										newRow["Permission"] = 0;
									}

									dsLicense.Tables["PermissionInt"].Rows.Add(newRow);
								}

								this.gridPermission[hti.Row, hti.Column] = newValue;

								// The counter moves one step in the clicked direction: granting a
								// certificate while its box shows 3 makes it 4, revoking makes it
								// 2. A box whose text does not parse starts from 0, and entities
								// other than the three counted ones change no box.
								int zaehler = 1;
								int current = 0;
								if (!newValue)
								{
									zaehler = -1;
								}
							
								if (intID == (int)Entity.Certificate)
								{
									int.TryParse(txtCertificate.Text, out current);
									txtCertificate.Text = (current + zaehler).ToString();						
								}
								else if (intID == (int)Entity.OTandlaege)
								{
									int.TryParse(txtDentalSurgeon.Text, out current);
									txtDentalSurgeon.Text = (current + zaehler).ToString();						
								}
								else if (intID == (int)Entity.OOrtho)
								{
									int.TryParse(txtOrthodontist.Text, out current);
									txtOrthodontist.Text = (current + zaehler).ToString();						
								}
							}
							break;
						}
						default:
							break;
					}

					// Refresh DataGrid
					gridPermission.CurrentCell = new DataGridCell(hti.Row, hti.Column);

				}//	hti.Type == DataGrid.HitTestType.Cell
			}
			catch (Exception exp)
			{
				// Any exception from the click, such as a failed cast of a cell or id, is passed
				// to HandleError instead of leaving the event handler.
				HandleError(exp);
			}
		}

		#endregion
	}
}
