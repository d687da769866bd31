/*
 * Loads all medicaments from the dental web service into a DataSet and binds its Medicament table
 * to a grid that a search box filters by name prefix. The user can add a name, delete the selected
 * row, tick the Active checkbox or undo pending changes. Edits are staged in the DataSet, sent to
 * the web service as the change set from GetChanges, and then accepted locally. SetModified
 * switches between browse mode and edit mode, and _updatingData stops the TextChanged handlers
 * from running while Initialize resets the filter. Closing while Save is enabled asks whether to
 * save, discard or cancel.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Text;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;

namespace OPUS.UI.Dental
{
	public partial class frmMedicineManager : OPUS.UI.General.frmBase
	{
		#region Fields

		/// <summary>
		/// Holds the Medicament table fetched in Initialize; the grid binds to it, and add, delete
		/// and save all rely on its row change tracking.
		/// </summary>
		private DataSet _medicamentDS;
		/// <summary>
		/// AddNew gives each new row the current value and then decrements it, so the first new row
		/// gets -1 and the second -2; Save later removes rows whose ID is zero or below.
		/// </summary>
		private int _newMedicamentID = -1;					// negative numbering until saved to database.
        /// <summary>
        /// True while Initialize runs, so the TextChanged handlers neither refilter nor enter edit
        /// mode in the meantime.
        /// </summary>
        private bool _updatingData = false;

		/// <summary>
		/// Localized message texts, filled by Translate; they stay empty if Translate throws before
		/// reaching them.
		/// </summary>
		string _resSaveFailed = "";
		string _resDeleteFailed = "";
		string _resUndoFailed = "";
		string _resSaveChangesQuestion = "";

		#endregion

		#region Constructors

		/// <summary>
		/// Translate and SetPermissions use controls made by InitializeComponent, so they run after
		/// it; data is loaded later, in Load.
		/// </summary>
		public frmMedicineManager()
		{
			InitializeComponent();
			Translate();
			SetPermissions();
        }

		#endregion

		private void frmMedicineManager_Load(object sender, System.EventArgs e)
		{
            Initialize();
		}



        #region Public methods

		/// <summary>
		/// Gets data from db and shows it on the medicine grid.
		/// </summary>
		private void Initialize()
		{
			// Clearing txtFilter would otherwise fire txtFilter_TextChanged, which would call
			// FillMedicineList before _medicamentDS has been assigned.
			_updatingData = true;
			txtFilter.Text = "";

			OpusGlobal global = OpusGlobal.Instance();

			// Replaces the whole DataSet, so any earlier local changes are dropped.
			_medicamentDS = global.DentalWebService.GetAllMedicament();

			// Columns are appended with Columns.Add, not replaced, so each call adds another set
			// of three.
			InitializeGrid();
			FillMedicineList();
			SetModified(false);
			_updatingData = false;

		}

		private void InitializeGrid()
		{
			// With auto-generation off, only the three columns defined here are shown, each tied
			// to a table column through DataPropertyName.
			gridMedicines.AutoGenerateColumns = false;
            gridMedicines.Columns.Add("MedicamentID", "MedicamentID");
            gridMedicines.Columns.Add("MedicamentName", "MedicamentName");
            
            // The false argument makes a two-state checkbox with no indeterminate value.
            DataGridViewCheckBoxColumn chkColumn = new DataGridViewCheckBoxColumn(false);
            chkColumn.Name = "Active";
            gridMedicines.Columns.Add(chkColumn);

            gridMedicines.Columns["MedicamentID"].Visible = false;
            gridMedicines.Columns["MedicamentID"].ValueType = typeof(int);
            gridMedicines.Columns["MedicamentID"].DataPropertyName = "MedicamentID";

            // Only Active can be edited in the grid; gridMedicines_CurrentCellDirtyStateChanged
            // sends each change to the server at once.
            gridMedicines.Columns["MedicamentName"].ReadOnly = true;
            gridMedicines.Columns["MedicamentName"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            gridMedicines.Columns["MedicamentName"].DataPropertyName = "MedicamentName";
            gridMedicines.Columns["MedicamentName"].SortMode = DataGridViewColumnSortMode.Automatic;


            gridMedicines.Columns["Active"].ReadOnly = false;
            gridMedicines.Columns["Active"].DataPropertyName = "Active";
            gridMedicines.Columns["Active"].ValueType = typeof(bool);
            gridMedicines.Columns["Active"].Width = 60;
            
            gridMedicines.Columns["Active"].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            gridMedicines.CellBorderStyle = DataGridViewCellBorderStyle.None;

            gridMedicines.RowTemplate.Height = 17;
            gridMedicines.ColumnHeadersVisible = false;




		}

		/// <summary>
		/// Keeps the form open when OkToLeave returns false, that is when the user cancels or the
		/// save fails.
		/// </summary>
		private void frmMedicineManager_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
		{
			if(!OkToLeave())
			{
				e.Cancel = true;
			}
		}


		/// <summary>
		/// Filters the med managertable with txtFilter textbox text.
		/// </summary>
		private void FillMedicineList()
		{
			try
			{
				if(txtFilter.Text.Trim() != "")
				{
					// Example: a search of "asp" gives the filter MedicamentName like 'asp%', a
					// prefix match.
					string filterExpression = string.Format("MedicamentName like '{0}%'", EscapeLikeValue(txtFilter.Text.Trim()));
					FillMedicineList(filterExpression);
				}
				else
				{
					FillMedicineList("");
				}
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Fills the med  manager table with given filterexpression
		/// </summary>
		/// <param name="filterExpression"></param>
		private void FillMedicineList(string filterExpression)
		{
			// The filter applies to the DefaultView, which the grid shows when bound to the table;
			// the list is sorted by name ascending after each rebind.
			_medicamentDS.Tables["Medicament"].DefaultView.RowFilter = filterExpression;
			gridMedicines.DataSource = _medicamentDS.Tables["Medicament"];
			gridMedicines.Sort(gridMedicines.Columns["MedicamentName"], ListSortDirection.Ascending);
		}

		/// <summary>
		/// Makes text literal inside a DataColumn LIKE expression: *, %, [ and ] are wrapped in
		/// brackets and a quote is doubled. Example: "50%" becomes "50[%]" and "O'x" becomes
		/// "O''x".
		/// </summary>
		private static string EscapeLikeValue(string value)
		{
			StringBuilder sb = new StringBuilder();
			foreach (char c in value)
			{
				if (c == '*' || c == '%' || c == '[' || c == ']')
					sb.Append('[').Append(c).Append(']');
				else if (c == '\'')
					sb.Append("''");
				else
					sb.Append(c);
			}
			return sb.ToString();
		}

		#endregion

		#region Event handlers

		private void txtFilter_TextChanged(object sender, EventArgs e)
		{
			if(!this._updatingData)
				FillMedicineList();
		}

		private void txtMedicineName_TextChanged(object sender, EventArgs e)
		{
			if(!this._updatingData)
				SetModified(true);
		}

		private void cmdNew_Click(object sender, EventArgs e)
		{
			New();
		}

		private void cmdDelete_Click(object sender, EventArgs e)
		{
			Delete();
		}

		private void cmdSave_Click(object sender, EventArgs e)
		{
			Save();
		}

		private void cmdUndo_Click(object sender, EventArgs e)
		{
			Undo();
		}

		private void cmdClose_Click(object sender, EventArgs e)
		{
			// Close raises FormClosing, so unsaved changes still pass through OkToLeave.
			DialogResult = DialogResult.OK;
			this.Close();
		}
		
		#endregion

		#region Actions

		private void New()
		{
			txtMedicineName.Text = "";
			SetModified(true);
			txtMedicineName.Focus();
		}

		private void Delete()
		{
			// With nothing selected there is nothing to delete and no prompt is shown.
			if (gridMedicines.SelectedRows.Count < 1)
			{
				return;
			}

		
        	try
			{
				string message = "";
				if (gridMedicines.SelectedRows.Count == 1)
				{
					string medicamentName = gridMedicines.SelectedRows[0].Cells["MedicamentName"].Value.ToString();

					message = string.Format(OPUS.UI.Dental.Properties.Resources.frmMedicine_msgDeleteMedicine, medicamentName);
				}
				else
				{
					message = string.Format(OPUS.UI.Dental.Properties.Resources.frmMedicine_msgDeleteMedicine1, gridMedicines.SelectedRows.Count );
				}

				if (UserMessage.ShowWarningQuestion(this, message) == DialogResult.Yes)
				{
					// The bound rows are collected first, because deleting while iterating
					// SelectedRows would change that collection.
					List<DataRowView> rows = new List<DataRowView>();
					for (int i = 0; i < gridMedicines.SelectedRows.Count; i++)
					{
						rows.Add((DataRowView)gridMedicines.SelectedRows[i].DataBoundItem);
					}
					for (int i = 0; i < rows.Count; i++)
					{
						rows[i].Delete();
					}

				}
				else
				{
					return;
				}

				// Every pending change in the DataSet is sent to DeleteMedicament; the returned
				// set is not used, and AcceptChanges then drops the deleted rows locally.
				if (_medicamentDS.HasChanges())
				{
					DataSet dsChanges = _medicamentDS.GetChanges();

					if (dsChanges != null)
					{
						dsChanges = OpusGlobal.Instance().DentalWebService.DeleteMedicament(dsChanges);
						_medicamentDS.AcceptChanges();
						FillMedicineList();
					}
				}


				return;
			}
			catch(Exception exc)
			{
				Trace.WriteLine("Exception: " + exc.Message);
				// Undo rejects all pending changes, so the rows marked for deletion come back
				// before the list is refilled.
				this.Undo();
				this.FillMedicineList();
				string error = _resDeleteFailed;
				error += "\n" + OPUS.UI.Dental.Properties.Resources.frmMedicine_msgDeleteMedicine2;
				UserMessage.ShowError(this, error);
			}
		}

		/// <summary>
		/// Returns true only when validation, the duplicate check in AddNew and the web call all
		/// succeed; OkToLeave uses the result to decide whether the form may close.
		/// </summary>
		private bool Save()
		{
			bool bSuccess = false;
			Cursor oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
			try
			{
				OpusGlobal global = OpusGlobal.Instance();

				if (errorProvider.Validate())
				{
					if (AddNew())
					{
						if (_medicamentDS.HasChanges())
						{
							DataTable dataChanges = _medicamentDS.Tables["Medicament"];
							DataSet dsChanges = _medicamentDS.GetChanges();
							if (dsChanges != null)
							{
								dsChanges = global.DentalWebService.SaveMedicament(dsChanges);
								// The local changes are accepted first, then the returned set is
								// merged without preserving local changes, then the placeholder
								// rows with IDs of zero or below are removed outright.
								dataChanges.AcceptChanges();
								_medicamentDS.Merge(dsChanges, false);

								foreach (DataRow dr in dataChanges.Select("MedicamentID <= 0"))
								{
									dataChanges.Rows.Remove(dr);
								}

								// Commits whatever row states Merge carried over, so HasChanges is
								// false afterwards.
								_medicamentDS.AcceptChanges();
							}
						}

						txtMedicineName.Text = "";
						SetModified(false);
						FillMedicineList();
						bSuccess = true;
					}
				}

			}
			catch(Exception ex)
			{
				HandleError(ex, this._resSaveFailed);
				bSuccess = false;
			}
			finally
			{
				Cursor.Current = oldCursor;
			}

			return bSuccess;
		}
		
		#endregion	

		#region Public methods

		///<summary>
		///Creates new row to med manager DataTable.
		///</summary>
		///<returns>Returns <c>true</c> if new medicine added,
		///otherwise <c>false</c></returns>
		public bool AddNew()
		{
			bool bRet = false;
		
			// Validates again, so the method also works when called outside Save.
			if(errorProvider.Validate())
			{
				string medicineName = txtMedicineName.Text.Trim();
				// Looks only at the loaded table, including rows hidden by the current search,
				// since Select ignores the view's filter.
				if(!CheckIfNameExistInDB(medicineName))
				{
					DataTable dt = _medicamentDS.Tables["Medicament"];
					DataRow dr = dt.NewRow();
					dr["MedicamentID"] = _newMedicamentID;
					dr["MedicamentName"] = medicineName;
                    dr["Active"] = 1;
					dt.Rows.Add(dr);
					_newMedicamentID--;
					bRet = true;

				}
				else
				{
					UserMessage.ShowWarning(OPUS.UI.Dental.Properties.Resources.frmMedicine_ErrMsg_MedicineAlreadyExists);
				}
			}
			return bRet;
		}

		public bool CheckIfNameExistInDB(string medicamentName)
		{
			DataTable table = _medicamentDS.Tables["Medicament"];
            // Quotes are doubled, so O'Neil becomes 'O''Neil'; a null name is treated as an empty
            // string.
            string filterExpression = string.Format("MedicamentName = '{0}'", (medicamentName ?? "").Replace("'", "''"));
			return table.Select(filterExpression).Length != 0;
		}

		private void Undo()
		{
			try
			{
				// Discards every pending change, including rows added but not saved; the name box
				// keeps its text but is disabled by SetModified.
				_medicamentDS.RejectChanges();
		        errorProvider.Clear();
				errorProvider.ClearErrors();
				SetModified(false);
			}
			catch(Exception ex)
			{
				HandleError(ex, this._resUndoFailed);
			}
		}

		/// <summary>
		/// The enabled state of Save serves as the dirty flag. Yes saves, No undoes, and any other
		/// answer keeps the form open. An exception leaves the result true, so the form closes.
		/// </summary>
		private bool OkToLeave()
		{
			bool retVal = true;
			try
			{
				if(cmdSave.Enabled)
				{
					DialogResult dr = UserMessage.ShowWarningQuestionCancel(this, _resSaveChangesQuestion);

					if(dr == DialogResult.Yes)
					{
						retVal = this.Save();
					}
					else if(dr == DialogResult.No)
					{
						Undo();
					}
					else
					{
						retVal = false;
					}				
				}
			}
			catch(Exception ex)
			{
				HandleError(ex);
			}

			return retVal;
		}


		/// <summary>
		/// Edit mode turns on the name box, Save and Undo and turns off New; browse mode does the
		/// reverse. New and Save go through permissionProvider and ApplyPermissions rather than
		/// setting Enabled directly.
		/// </summary>
		private void SetModified(bool modified)
		{
			txtMedicineName.Enabled = modified;
			permissionProvider.SetState(cmdNew, !modified);
			permissionProvider.SetState(cmdSave, modified);
			cmdUndo.Enabled = modified;
			permissionProvider.ApplyPermissions();
		}

		/// <summary>
		/// All three buttons share one entity, gated by Read, Create and Delete permission
		/// respectively.
		/// </summary>
		private void SetPermissions()
		{
			permissionProvider.SetEntity(cmdNew, Entity.MEDICINE_BUTTONS_NEW);
			permissionProvider.SetPermission(cmdNew, Permission.Read);
			permissionProvider.SetState(cmdNew, true);

			permissionProvider.SetEntity(cmdSave, Entity.MEDICINE_BUTTONS_NEW);
			permissionProvider.SetPermission(cmdSave, Permission.Create);
			permissionProvider.SetState(cmdSave, false);

			permissionProvider.SetEntity(cmdDelete, Entity.MEDICINE_BUTTONS_NEW);
			permissionProvider.SetPermission(cmdDelete, Permission.Delete);
			permissionProvider.SetState(cmdDelete, true);
		}
		#endregion

		#region Translate

		public override void Translate()
		{
			try
			{
				this.Text			= Properties.Resources.frmMedicine_Text;
				lblFilter.Text		= Properties.Resources.frmMedicine_lblFilter_Text + ":";
				lblMedicineName.Text = OPUS.UI.General.Properties.Resources.ResText_Name + ":";
				cmdClose.Text		= OPUS.UI.General.Properties.Resources.cmdClose_Text;

				toolTip.SetToolTip(cmdNew,		OPUS.UI.General.Properties.Resources.cmdNew_Text);
				toolTip.SetToolTip(cmdSave,		OPUS.UI.General.Properties.Resources.cmdSave_Text);
				toolTip.SetToolTip(cmdDelete,	OPUS.UI.General.Properties.Resources.cmdDelete_Text);
				toolTip.SetToolTip(cmdUndo,		OPUS.UI.General.Properties.Resources.cmdUndo_Text);

				_resSaveFailed		= OPUS.UI.General.Properties.Resources.ResText_SaveFailed;
				_resDeleteFailed	= OPUS.UI.General.Properties.Resources.ResText_DeleteFailed;
				_resUndoFailed		= OPUS.UI.General.Properties.Resources.ResText_UndoFailed;
				// The resource holds the newline as a literal backslash-n, which is turned into a
				// real newline here.
				_resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");

			}
			catch(Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#endregion

        private void gridMedicines_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            try
            {
                if (gridMedicines.CurrentCell.IsInEditMode)
                {
                    // Moving the current cell to row 0, column 1 ends the checkbox edit and
                    // commits its value to the DataRow, so UpdateRowActiveStatus sees it as a
                    // pending change.
                    gridMedicines.CurrentCell = gridMedicines[1, 0];//This will commit the change - without this the change will have to be committed again manually
                    UpdateRowActiveStatus();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex, this._resSaveFailed);
            }
        }

        /// <summary>
        /// Sends all pending changes to SaveMedicament straight away and merges the result; unlike
        /// Save, it removes no rows with non-positive IDs.
        /// </summary>
        private void UpdateRowActiveStatus()
        {
            OpusGlobal global = OpusGlobal.Instance();

            if (_medicamentDS.HasChanges())
            {
                DataTable dataChanges = _medicamentDS.Tables["Medicament"];
                DataSet dsChanges = _medicamentDS.GetChanges();
                if (dsChanges != null)
                {
                    dsChanges = global.DentalWebService.SaveMedicament(dsChanges);
                    _medicamentDS.Merge(dsChanges, false);
                    _medicamentDS.AcceptChanges();
                }
            }
        }
    }
}    
