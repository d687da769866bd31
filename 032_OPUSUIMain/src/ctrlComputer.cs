/*
 * A WinForms user control that edits one row of the Computer table in a data set fetched through
 * the main web service, with name, alias, room and description bound to the current row of a
 * currency manager. Init loads and binds the data, InitRoomCombo supplies the rooms, and
 * RebindDataSet obtains the currency manager; Save, Delete and validation act on a row only once
 * that manager exists. Edits enable Save and Undo. Save checks names locally, sends only the
 * changed rows to UpdateComputer and merges the server result back. Outside wizard mode, Delete
 * opens a menu to inactivate the computer, and Activate reverses that through the Active column.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using SqlClient = System.Data.SqlClient;
using Util = OPUS.General.Functions;
using OPUS.UI.General;
using Prop = OPUS.UI.General.Properties.Resources;
using OpusMain = OPUS.UI.Main.Properties.Resources;
using OPUS.Global;

namespace OPUS.UI.Main
{
	public class ctrlComputer : ctrlOfficeBase
	{

		#region Private data

		private OpusGroupBox groupDetail;
		private OpusLabel lblAliasName;
		private OpusLabel lblDescription;
		private OpusTextBox txtDescription;
		private OpusLabel lblRoom;
		private OpusComboBox cboRoom;
		private OpusButton cmdDelete;
		private OpusButton cmdSave;
		private OpusLabel lblComputerName;
		private OpusTextBox txtComputerName;
		private OpusTextBox txtAliasName;
		private OpusTextBox txtComputerID;
		private OpusButton cmdUndo;
		private DataSet _dataSetRoom;
		private DataView _dataViewRoom;
		/// <summary>
		/// Office whose rooms the room list is currently filtered to; 0 means no filter.
		/// </summary>
		private int _officeId;

		// Nye felter påkrævet til inaktivering af computer
		private OpusButton btnClearAllSettings;
		private OpusButton btnActivate;
		private OpusContextMenu mnuInactivateComputer;
		private MenuItem mnuInactivateOnly;
		private MenuItem mnuInactivateAndClearSettings;

		// Resources from resource files.
		string _resOfficeItem = "";
		string _resDeleteOfficeItemQuestion = "";
		string _resDeleteOfficeItemFailed = "";
		string _resNotValidEmptyComputerName = "";
		string _resNotValidEmptyAliasName = "";
		string _resNotUniqueComputerName = "";
		string _resNotUniqueAliasName = "";

		/// <summary>
		/// Wizard mode hides Activate and Clear all settings, skips the Active bindings and makes
		/// the Delete button do nothing.
		/// </summary>
		private bool _isWizard = true;
		#endregion

		#region Init and dispose

		/// <summary>
		/// Translate must run after InitializeComponent, because it writes into the controls that
		/// method creates.
		/// </summary>
		public ctrlComputer(bool isWizard = true)
		{
			_isWizard = isWizard;
			InitializeComponent();
			Translate();
		}

		private void ctrlComputer_Load(object sender, System.EventArgs e)
		{
			SetModified(false);

			txtComputerID.Text = "";
			txtComputerID.Visible = false;
			// The txtComputerID reset above and this read-only name run before the bound row is
			// filled in below.
			txtComputerName.ReadOnly = true;

			OpusGlobal global = OpusGlobal.Instance();

			bool newComputerName = false;

			string locPcName = Util.GetComputerName();
			string fullPcName = OPUS.General.Functions.GetFullComputerName();

			// The automatic fill-in below runs only when the web service returns no Computer row
			// for this machine's full name.
			if (global.MainWebService.GetComputerByName(fullPcName).Tables["Computer"].Rows.Count > 0)
			{
				newComputerName = true;
			}
			else
			{
				newComputerName = false;
			}
			// only do this if the computer configuration is totally new, name doesn't already exist.
			if (!newComputerName)
			{
				bool newEmptyComputer = false;
				// An empty name takes the machine's full name, and WriteValue pushes it into the
				// bound row at once rather than waiting for validation.
				if (txtComputerName.Text == "")
				{
					txtComputerName.Text = fullPcName;
					Binding computerNameBind = txtComputerName.DataBindings["Text"];
					if (computerNameBind != null)
					{
						computerNameBind.WriteValue();
						// A hidden Delete button is the signal that this row should be saved as
						// soon as it has been filled in.
						if (HideDelete)
						{
							newEmptyComputer = true;
						}
					}
				}
				// An empty alias takes the short local machine name in the same way.
				if (txtAliasName.Text == "")
				{
					txtAliasName.Text = locPcName;
					Binding aliasNameBind = txtAliasName.DataBindings["Text"];
					if (aliasNameBind != null)
					{
						aliasNameBind.WriteValue();
						if (HideDelete)
						{
							newEmptyComputer = true;
						}
					}
				}

				// hvis der er hentet tomme navne og vi er helt bagefter, så må vi gemme
				if (newEmptyComputer)
				{
					Save();
				}
			}
		}

		public void Init()
		{
			// The list is fetched only once, so a data set already set on the control is kept.
			if (_dataSet == null)
			{
				// get the initial dataset on Computer

				_dataSet = OpusGlobal.Instance().MainWebService.GetComputerList(true);
			}
			if(_isWizard){
				btnActivate.Visible = false;
				btnClearAllSettings.Visible = false;
			}
			// Bindings are rebuilt on every call, so Init may be repeated without duplicating
			// them.
			SetDataBoundControls();
		}

		public bool DisableDelete
		{
			get {return !cmdDelete.Enabled;}
			set {cmdDelete.Enabled = !value;}
		}

		public bool HideDelete
		{
			get { return !cmdDelete.Visible; }
			set { cmdDelete.Visible = !value; }
		}

		public bool DisableRoom
		{
			get {return !cboRoom.Enabled;}
			set {cboRoom.Enabled = !value;}
		}
		#endregion

		#region Binding and combo functions

		/// <summary>
		/// Inverts a bound bool in both directions, so a control property can show the negation of
		/// a column.
		/// </summary>
		private void SwitchBool(object sender, ConvertEventArgs e)
		{
			e.Value = !((bool)e.Value);
		}

		protected virtual void SetDataBoundControls()
		{
			txtComputerID.DataBindings.Clear();
			txtComputerID.DataBindings.Add("Text", _dataSet, "Computer.ComputerID");
			txtComputerName.DataBindings.Clear();
			txtComputerName.DataBindings.Add("Text", _dataSet, "Computer.ComputerName");
			txtAliasName.DataBindings.Clear();
			txtAliasName.DataBindings.Add("Text", _dataSet, "Computer.AliasName");
			cboRoom.DataBindings.Clear();
			cboRoom.DataBindings.Add("SelectedValue", _dataSet, "Computer.Room_ID");
			txtDescription.DataBindings.Clear();
			txtDescription.DataBindings.Add("Text", _dataSet, "Computer.Description");
			
			if (!_isWizard) {
				btnActivate.DataBindings.Clear();
				// Activate is enabled only while Computer.Active is false, and Delete (below) only
				// while it is true. Writing either Enabled back changes the Active column.
				Binding b0 = new Binding("Enabled", _dataSet, "Computer.Active");
				b0.Format += new ConvertEventHandler(SwitchBool);
				b0.Parse += new ConvertEventHandler(SwitchBool);
				btnActivate.DataBindings.Add(b0);

				cmdDelete.DataBindings.Clear();
				cmdDelete.DataBindings.Add("Enabled", _dataSet, "Computer.Active");
			}
		}

		public void InitRoomCombo(DataSet dataSetRoom)
		{
			_dataSetRoom = dataSetRoom;
			DataTable tableRoom = dataSetRoom.Tables["Room"];

			// The combo reads from a DataView so that ReloadRoomDropDown can later filter it by
			// office without touching the Room table itself.
			_dataViewRoom = new DataView(tableRoom);

			cboRoom.DataSource = _dataViewRoom;
			cboRoom.DisplayMember = "RoomName";
			cboRoom.ValueMember = "RoomID";
		}

		#endregion

		#region Save, delete and undo functions

		public override bool Save()
		{
			bool success = false;
			Cursor currentCursor = Cursor.Current;
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				// ValidateFields runs first and returns false when there is no current row, so the
				// casts of _bindingManager.Current below always have a row.
				if (ValidateFields() && ErrorProvider.Validate())
				{
					// EndCurrentEdit commits pending control values into the row, so HasChanges
					// and GetChanges see them.
					this._bindingManager.EndCurrentEdit();
					if (_dataSet.HasChanges())
					{
						OpusGlobal appl = OpusGlobal.Instance();

						DataSet changes = _dataSet.GetChanges();
						DataSet resultSet = appl.MainWebService.UpdateComputer(changes);
						// The server's result is merged before AcceptChanges, so values it
						// assigns, such as a new ComputerID, replace the local ones.
						_dataSet.Merge(resultSet);
						_dataSet.AcceptChanges();

						int computerID = (int)((DataRowView)this._bindingManager.Current)["ComputerID"];
						// An ID of -1 means the row still has no server ID after the merge, so
						// there is nothing to refresh.
						if (computerID != -1)
						{
							appl.RefreshActiveComputer(this, computerID);
						}
					}

					OnSaveFinished(this);

					SetModified(false);
					success = true;
				}
				else
				{
					success = false;
				}
			}
			catch (ConstraintException ex)
			{
				UserMessage.ShowError(this, ex.Message);
			}
			catch (Exception ex)
			{
				HandleError(ex);
				success = false;
			}
			finally
			{
				Cursor.Current = currentCursor;
			}
			return success;
		}

		public void Delete()
		{
			Cursor.Current = Cursors.WaitCursor;
			int oldPos = 0;
			try
			{
                if (this._bindingManager.Position != -1)
                {
                    oldPos = _bindingManager.Position;
                    _bindingManager.EndCurrentEdit();
                    DataRowView row = (DataRowView)this._bindingManager.Current;
                    if (row == null)
                        return;

                    string msg = string.Format(_resDeleteOfficeItemQuestion,
                        _resOfficeItem, txtComputerName.Text);
                    if (UserMessage.ShowQuestion(this, msg) == DialogResult.Yes)
                    {
                        // A row added locally and never saved is simply removed, with no server
                        // call.
                        if (row.Row.RowState == DataRowState.Added)
                        {
                            row.Row.Table.Rows.Remove(row.Row);
                        }
                        else
                        {
                            row.Delete();

                            // The row is marked deleted before the changes go to UpdateComputer,
                            // which sends only that deletion.
                            EndCurrentUpdate();

                            DataSet resultSet = OpusGlobal.Instance().MainWebService.UpdateComputer(_dataSet.GetChanges());
                            _dataSet.Merge(resultSet);
                            _dataSet.AcceptChanges();
                        }

                        OnDeleteFinished(this);

                        SetModified(false);
                    }
                }
            }
			catch (SqlClient.SqlException ex)
			{
				// On any failure all pending changes are rejected and the list is put back on the
				// row that was current.
				this._dataSet.RejectChanges();
				this._bindingManager.Position = oldPos;
				// SQL Server error 547 is a constraint conflict, shown here as the
				// item-could-not-be-deleted message.
				if (ex.Number == 547)	// Constraint Error
				{
					string msg = string.Format(_resDeleteOfficeItemFailed,
						_resOfficeItem, txtComputerName.Text);
					UserMessage.ShowError(this, msg);
				}
				else
				{
					HandleError(ex);
				}
			}
			catch (Exception ex)
			{
				this._dataSet.RejectChanges();
				this._bindingManager.Position = oldPos;
				HandleError(ex);
			}
			finally
			{
				Cursor.Current = Cursors.Default;
			}
		}

		public override void Undo()
		{
			try
			{
				base.Undo();
				OnUndoFinished(this);
				SetModified(false);
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Creates the currency manager for the Computer table once, or again when alwaysUpdate is
		/// true, then syncs the room list to the current row at once.
		/// </summary>
		public void RebindDataSet(bool alwaysUpdate = false)
		{
			if (alwaysUpdate || this._bindingManager == null)
			{
				this._bindingManager = (CurrencyManager)this.BindingContext[_dataSet, "Computer"];
				this._bindingManager.CurrentChanged += new System.EventHandler(CurrentChanged);
				CurrentChanged();
			}
		}

		private void CurrentChanged(object sender, System.EventArgs e)
		{
			CurrentChanged();
		}

		/// <summary>
		/// Runs on each row change: the room list is refiltered and Save and Undo are disabled,
		/// because the new row has no edits yet.
		/// </summary>
		private void CurrentChanged()
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				ReloadRoomDropDown();
				SetModified(false);
				this.txtAliasName.Focus();
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
			finally
			{
				Cursor.Current = Cursors.Default;
			}
		}

		public void ReloadRoomDropDown()
		{
			// With no manager or no current row, nothing changes.
			if (_bindingManager != null && this._bindingManager.Position != -1)
			{
				DataRowView row = (DataRowView)this._bindingManager.Current;

				if (this._dataViewRoom != null)
				{
					// Room_ID may be DBNull, which counts as no room.
					int? roomId = (row["Room_ID"] == DBNull.Value ? null : (int)row["Room_ID"]);

					if (roomId.HasValue)
					{
						// Rows.Find needs a primary key on the Room table.
						DataRow roomRow = this._dataViewRoom.Table.Rows.Find(roomId);
						if (roomRow != null)
						{
							int roomOfficeId = (int)roomRow["Office_ID"];
							// Example: the current room belongs to office 3 while _officeId is 0,
							// so the view is filtered to "Office_ID = 3" and sorted by name. A
							// later row in office 3 skips this work.
							if (roomOfficeId != this._officeId)
							{
								this._officeId = roomOfficeId;

								this._dataViewRoom.RowFilter = string.Format("Office_ID = {0}", this._officeId);
								this._dataViewRoom.Sort = "RoomName";

								//Opdater bindingen explicit for at sikre superbruger kan se listen
								this.cboRoom.DataBindings.Clear();
								this.cboRoom.DataBindings.Add("SelectedValue", _dataSet, "Computer.Room_ID");
							}
						}
					}
					else
					{
						// A row with no room shows every room unfiltered.
						this._dataViewRoom.RowFilter = "";
						this._officeId = 0;
					}
				}
			}
		}
		#endregion

		#region Event handlers

		private void cmdSave_Click(object sender, System.EventArgs e)
		{
			Save();
		}

		private void cmdDelete_Click(object sender, System.EventArgs e)
		{
			// In wizard mode the Delete button does nothing here. Otherwise it opens the
			// inactivate menu at the button's top-right corner.
			if (!_isWizard)
			{
				mnuInactivateComputer.Show(cmdDelete, new Point(cmdDelete.Width, 0));
			}
		}

		private void cmdUndo_Click(object sender, System.EventArgs e)
		{
			Undo();
		}

		private void txtComputerName_TextChanged(object sender, System.EventArgs e)
		{
			if (IsTextChanged(txtComputerName.Text, "Computer", "ComputerName"))
			{
				SetModified(true);
			}
		}

		private void txtAliasName_TextChanged(object sender, System.EventArgs e)
		{
			if (IsTextChanged(txtAliasName.Text, "Computer", "AliasName"))
			{
				SetModified(true);
			}
		}

		private void cboRoom_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// The type check guards the cast, so a SelectedValue that is not an int never marks
			// the form modified.
			if (this.cboRoom.SelectedValue != null &&
                this.cboRoom.SelectedValue.GetType().Name == "Int32" && 
                IsIntChanged((int)this.cboRoom.SelectedValue, "Computer", "Room_ID"))
			{
				SetModified(true);
			}
		}

		private void txtDescription_TextChanged(object sender, System.EventArgs e)
		{
			if (IsTextChanged(txtDescription.Text, "Computer", "Description"))
			{
				SetModified(true);
			}
		}
		#endregion

		#region Validation and modified marking

		private bool ValidateFields()
		{
			bool isOk = false;

			string computerName = txtComputerName.Text;
			string aliasName = txtAliasName.Text;

			// With no manager, no rows or no current row, validation fails and no error text is
			// set.
			if (this._bindingManager != null && this._bindingManager.Count != 0 && this._bindingManager.Position != -1)
			{
				int currentID = (int)((DataRowView)this._bindingManager.Current).Row["ComputerID"];

				// Use case insensitive search for Name
				DataTable table = this._dataSet.Tables["Computer"];
				// Select then matches names whatever their case, so "PC1" and "pc1" count as
				// duplicates.
				if (table.CaseSensitive)
					table.CaseSensitive = false;

				DataRow[] foundRows = null;
				DataRow computerRow = null;
				int computerID = 0;

				// Single quotes are doubled to fit the filter syntax. For example, O'Neil becomes
				// ComputerName = 'O''Neil'.
				string expr = string.Format("ComputerName = '{0}'", computerName.Replace("'", "''"));
				foundRows = table.Select(expr);
				if (foundRows.Length > 0)
				{
					// Only the first matching row is compared with the current row's ID.
					computerRow = foundRows[0];
					computerID = (int)computerRow["ComputerID"];
				}

				DataRow aliasRow = null;
				int aliasID = 0;

				expr = string.Format("AliasName = '{0}'", aliasName.Replace("'", "''"));
				foundRows = table.Select(expr);
				if (foundRows.Length > 0)
				{
					aliasRow = foundRows[0];
					aliasID = (int)aliasRow["ComputerID"];
				}

				// Checks run in this order, and the first failure sets one error and stops: empty
				// name, empty alias, name used by another row, alias used by another row.
				if (computerName == "")
				{
					this.errorProvider.SetError(txtComputerName, this._resNotValidEmptyComputerName);
					isOk = false;
				}
				else if (aliasName == "")
				{
					this.errorProvider.SetError(txtAliasName, this._resNotValidEmptyAliasName);
					isOk = false;
				}
				else if (computerRow != null && computerID != currentID)
				{
					this.errorProvider.SetError(txtComputerName,
						string.Format(this._resNotUniqueComputerName, computerName));
					isOk = false;
				}
				else if (aliasRow != null && aliasID != currentID)
				{
					this.errorProvider.SetError(txtAliasName,
						string.Format(this._resNotUniqueAliasName, aliasName));
					isOk = false;
				}
				else
				{
					// Both error marks are cleared only when every check passes.
					this.errorProvider.SetError(txtComputerName, "");
					this.errorProvider.SetError(txtAliasName, "");
					isOk = true;
				}
			}
			else
			{
				isOk = false;
			}

			return isOk;
		}

		/// <summary>
		/// Save and Undo share one enabled state. It is set by the change handlers and cleared
		/// after save, undo, delete and row change.
		/// </summary>
		private void SetModified(bool modified)
		{
			this.cmdSave.Enabled = modified;
			this.cmdUndo.Enabled = modified;
		}
		#endregion

		/// <summary>
		/// Besides the captions, this fills the message templates used by Delete and
		/// ValidateFields. Those templates stay empty until it succeeds.
		/// </summary>
		public override void Translate()
		{
			try
			{
				this.groupDetail.Text = Prop.ResText_Computer;
				this.lblComputerName.Text = Prop.ResText_ComputerName + ":";
				this.lblAliasName.Text = OpusMain.ctrlComputer_lblAliasName_Text + ":";
				this.lblDescription.Text = Prop.ResText_Description + ":";
				this.lblRoom.Text = OpusMain.ResText_Room + ":";
				this.btnActivate.Text = OpusMain.ctrlComputer_Activate;
				this.btnClearAllSettings.Text = OpusMain.ctrlComputer_ClearAllSettings;


				this.toolTip.SetToolTip(btnActivate, OpusMain.ctrlComputer_Activate_ToolTip);
				this.toolTip.SetToolTip(btnClearAllSettings, OpusMain.ctrlComputer_ClearAllSettings_ToolTip);
				this.toolTip.SetToolTip(this.cmdSave, Prop.cmdSave_Text);
				this.toolTip.SetToolTip(this.cmdUndo, Prop.cmdUndo_Text);

				if (!_isWizard)
				{
					this.toolTip.SetToolTip(this.cmdDelete, OpusMain.ctrlComputer_Delete_ToolTip);
				}
				else {
					this.toolTip.SetToolTip(this.cmdDelete, Prop.cmdDelete_Text);
				}

				this.mnuInactivateOnly.Text = OpusMain.ctrlComputer_Delete_ToolTip;
				this.mnuInactivateAndClearSettings.Text = OpusMain.ctrlComputer_InactivateAndClearSettings;

				// Resources from resource files.
				_resOfficeItem = Prop.ResText_Computer.ToLower();
				// Resource text holds a literal backslash-n, which is turned into a real line
				// break here.
				_resDeleteOfficeItemQuestion = OpusMain.ResText_DeleteOfficeItemQuestion.Replace("\\n", "\n");
				_resDeleteOfficeItemFailed = OpusMain.ResText_DeleteOfficeItemFailed.Replace("\\n", "\n");
				_resNotValidEmptyComputerName = OpusMain.ctrlComputer_NotValidEmptyComputerName;
				_resNotValidEmptyAliasName = OpusMain.ctrlComputer_NotValidEmptyAliasName;
				_resNotUniqueComputerName = OpusMain.ctrlComputer_NotUniqueComputerName;
				_resNotUniqueAliasName = OpusMain.ctrlComputer_NotUniqueAliasName;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		#region InactivateComputer

		private void mnuInactivateOnly_Click(object sender, EventArgs e)
		{
			if (OkToInactivateOrClearSettings())
			{
				// cmdDelete.Enabled is bound to Computer.Active outside wizard mode. Clearing it
				// is how the row becomes inactive before Save sends it.
				this.cmdDelete.Enabled = false;
				this.Save();
			}
		}

		private void mnuInactivateAndClearSettings_Click(object sender, EventArgs e)
		{
			if (OkToInactivateOrClearSettings())
			{
				// Settings are deleted on the server first, and the row is then saved as inactive.
				ClearAllSettings();
				this.cmdDelete.Enabled = false;
				this.Save();
			}
		}

		private void btnActivate_Click(object sender, EventArgs e)
		{
			// Through the inverted binding, disabling Activate sets Computer.Active to true before
			// Save.
			this.btnActivate.Enabled = false;
			this.Save();
		}

		private void btnClearAllSettings_Click(object sender, EventArgs e)
		{
			if (OkToInactivateOrClearSettings())
			{
				ClearAllSettings();
			}
		}

		private bool OkToInactivateOrClearSettings()
		{
			// A single warning prompt, filled with the computer name, guards all three inactivate
			// and clear actions; only OK proceeds.
			string msg = String.Format(OpusMain.ctrlComputer_OkToInactivateOrClearSettings, txtComputerName.Text);
			return UserMessage.ShowWarningQuestionOKCancel(this, msg) == DialogResult.OK;
		}

		private void ClearAllSettings()
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				// This needs a current row; an exception lands in HandleError.
				int computerId = (int)((DataRowView)this._bindingManager.Current)["ComputerID"];
				// Only IDs greater than zero are sent, so rows without a positive server ID are
				// skipped.
				if (computerId > 0)
				{
					OpusGlobal.Instance().MainWebService.DeleteComputerSettings(computerId);
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
			finally
			{
				Cursor.Current = Cursors.Default;
			}
		}
		#endregion

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlComputer));
            this.groupDetail = new OPUS.UI.General.OpusGroupBox();
            this.btnActivate = new OPUS.UI.General.OpusButton();
            this.btnClearAllSettings = new OPUS.UI.General.OpusButton();
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.txtComputerID = new OPUS.UI.General.OpusTextBox();
            this.lblAliasName = new OPUS.UI.General.OpusLabel();
            this.txtAliasName = new OPUS.UI.General.OpusTextBox();
            this.lblDescription = new OPUS.UI.General.OpusLabel();
            this.txtDescription = new OPUS.UI.General.OpusTextBox();
            this.lblRoom = new OPUS.UI.General.OpusLabel();
            this.cboRoom = new OPUS.UI.General.OpusComboBox();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            this.lblComputerName = new OPUS.UI.General.OpusLabel();
            this.txtComputerName = new OPUS.UI.General.OpusTextBox();
            this.mnuInactivateComputer = new OPUS.UI.General.OpusContextMenu();
            this.mnuInactivateOnly = new System.Windows.Forms.MenuItem();
            this.mnuInactivateAndClearSettings = new System.Windows.Forms.MenuItem();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupDetail.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupDetail
            // 
            this.groupDetail.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupDetail.Controls.Add(this.btnActivate);
            this.groupDetail.Controls.Add(this.btnClearAllSettings);
            this.groupDetail.Controls.Add(this.cmdUndo);
            this.groupDetail.Controls.Add(this.txtComputerID);
            this.groupDetail.Controls.Add(this.lblAliasName);
            this.groupDetail.Controls.Add(this.txtAliasName);
            this.groupDetail.Controls.Add(this.lblDescription);
            this.groupDetail.Controls.Add(this.txtDescription);
            this.groupDetail.Controls.Add(this.lblRoom);
            this.groupDetail.Controls.Add(this.cboRoom);
            this.groupDetail.Controls.Add(this.cmdDelete);
            this.groupDetail.Controls.Add(this.cmdSave);
            this.groupDetail.Controls.Add(this.lblComputerName);
            this.groupDetail.Controls.Add(this.txtComputerName);
            this.groupDetail.Location = new System.Drawing.Point(8, 8);
            this.groupDetail.Name = "groupDetail";
            this.groupDetail.Size = new System.Drawing.Size(346, 224);
            this.groupDetail.TabIndex = 0;
            this.groupDetail.TabStop = false;
            this.groupDetail.Text = "Computer";
            // 
            // btnActivate
            // 
            this.btnActivate.DockingControl = null;
            this.btnActivate.Location = new System.Drawing.Point(3, 186);
            this.btnActivate.Name = "btnActivate";
            this.btnActivate.Size = new System.Drawing.Size(75, 32);
            this.btnActivate.TabIndex = 13;
            this.btnActivate.Text = "Activate";
            this.btnActivate.UseVisualStyleBackColor = true;
            this.btnActivate.Click += new System.EventHandler(this.btnActivate_Click);
            // 
            // btnClearAllSettings
            // 
            this.btnClearAllSettings.DockingControl = null;
            this.btnClearAllSettings.Location = new System.Drawing.Point(80, 186);
            this.btnClearAllSettings.Name = "btnClearAllSettings";
            this.btnClearAllSettings.Size = new System.Drawing.Size(141, 32);
            this.btnClearAllSettings.TabIndex = 12;
            this.btnClearAllSettings.Text = "Clear all settings";
            this.btnClearAllSettings.UseVisualStyleBackColor = true;
            this.btnClearAllSettings.Click += new System.EventHandler(this.btnClearAllSettings_Click);
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Image = ((System.Drawing.Image)(resources.GetObject("cmdUndo.Image")));
            this.cmdUndo.Location = new System.Drawing.Point(308, 186);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 11;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // txtComputerID
            // 
            this.errorProvider.SetAllowEmpty(this.txtComputerID, true);
            this.txtComputerID.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtComputerID, OPUS.UI.General.FieldType.Number);
            this.txtComputerID.Location = new System.Drawing.Point(96, 1);
            this.errorProvider.SetMaxSize(this.txtComputerID, 20);
            this.errorProvider.SetMinSize(this.txtComputerID, 0);
            this.txtComputerID.Name = "txtComputerID";
            this.txtComputerID.ReadOnly = true;
            this.txtComputerID.Size = new System.Drawing.Size(30, 20);
            this.txtComputerID.TabIndex = 0;
            this.txtComputerID.TabStop = false;
            this.txtComputerID.Text = "<ID>";
            this.txtComputerID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip.SetToolTip(this.txtComputerID, "ComputerID (Debug only)");
            // 
            // lblAliasName
            // 
            this.lblAliasName.BorderColor = System.Drawing.Color.Black;
            this.lblAliasName.BorderWidth = 1;
            this.lblAliasName.Location = new System.Drawing.Point(8, 59);
            this.lblAliasName.Name = "lblAliasName";
            this.lblAliasName.Size = new System.Drawing.Size(82, 16);
            this.lblAliasName.TabIndex = 3;
            this.lblAliasName.Text = "Alias name:";
            // 
            // txtAliasName
            // 
            this.errorProvider.SetAllowEmpty(this.txtAliasName, false);
            this.txtAliasName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtAliasName, OPUS.UI.General.FieldType.String);
            this.txtAliasName.Location = new System.Drawing.Point(96, 57);
            this.txtAliasName.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtAliasName, 20);
            this.errorProvider.SetMinSize(this.txtAliasName, 0);
            this.txtAliasName.Name = "txtAliasName";
            this.txtAliasName.Size = new System.Drawing.Size(235, 20);
            this.txtAliasName.TabIndex = 4;
            this.txtAliasName.TextChanged += new System.EventHandler(this.txtAliasName_TextChanged);
            // 
            // lblDescription
            // 
            this.lblDescription.BorderColor = System.Drawing.Color.Black;
            this.lblDescription.BorderWidth = 1;
            this.lblDescription.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblDescription.Font = new System.Drawing.Font("Arial", 8F);
            this.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblDescription.Location = new System.Drawing.Point(8, 119);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblDescription.Size = new System.Drawing.Size(81, 16);
            this.lblDescription.TabIndex = 7;
            this.lblDescription.Text = "Description:";
            // 
            // txtDescription
            // 
            this.txtDescription.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtDescription, true);
            this.txtDescription.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtDescription.BackColor = System.Drawing.SystemColors.Window;
            this.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtDescription, OPUS.UI.General.FieldType.String);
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
            this.txtDescription.Size = new System.Drawing.Size(245, 60);
            this.txtDescription.TabIndex = 8;
            this.txtDescription.TextChanged += new System.EventHandler(this.txtDescription_TextChanged);
            // 
            // lblRoom
            // 
            this.lblRoom.BorderColor = System.Drawing.Color.Black;
            this.lblRoom.BorderWidth = 1;
            this.lblRoom.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblRoom.Font = new System.Drawing.Font("Arial", 8F);
            this.lblRoom.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblRoom.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblRoom.Location = new System.Drawing.Point(8, 89);
            this.lblRoom.Name = "lblRoom";
            this.lblRoom.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblRoom.Size = new System.Drawing.Size(81, 16);
            this.lblRoom.TabIndex = 5;
            this.lblRoom.Text = "Room:";
            // 
            // cboRoom
            // 
            this.errorProvider.SetAllowEmpty(this.cboRoom, false);
            this.cboRoom.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboRoom, OPUS.UI.General.FieldType.Select);
            this.cboRoom.IntegralHeight = false;
            this.cboRoom.Location = new System.Drawing.Point(95, 87);
            this.errorProvider.SetMaxSize(this.cboRoom, 0);
            this.errorProvider.SetMinSize(this.cboRoom, 0);
            this.cboRoom.Name = "cboRoom";
            this.cboRoom.Size = new System.Drawing.Size(245, 21);
            this.cboRoom.TabIndex = 6;
            this.cboRoom.SelectedIndexChanged += new System.EventHandler(this.cboRoom_SelectedIndexChanged);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(270, 186);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 10;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSave.DockingControl = null;
            this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSave.Location = new System.Drawing.Point(232, 186);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 9;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // lblComputerName
            // 
            this.lblComputerName.BorderColor = System.Drawing.Color.Black;
            this.lblComputerName.BorderWidth = 1;
            this.lblComputerName.Location = new System.Drawing.Point(8, 29);
            this.lblComputerName.Name = "lblComputerName";
            this.lblComputerName.Size = new System.Drawing.Size(87, 16);
            this.lblComputerName.TabIndex = 1;
            this.lblComputerName.Text = "Computer name:";
            // 
            // txtComputerName
            // 
            this.errorProvider.SetAllowEmpty(this.txtComputerName, false);
            this.txtComputerName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtComputerName, OPUS.UI.General.FieldType.String);
            this.txtComputerName.Location = new System.Drawing.Point(96, 27);
            this.txtComputerName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtComputerName, 50);
            this.errorProvider.SetMinSize(this.txtComputerName, 0);
            this.txtComputerName.Name = "txtComputerName";
            this.txtComputerName.Size = new System.Drawing.Size(235, 20);
            this.txtComputerName.TabIndex = 2;
            this.txtComputerName.TextChanged += new System.EventHandler(this.txtComputerName_TextChanged);
            // 
            // mnuInactivateComputer
            // 
            this.mnuInactivateComputer.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuInactivateOnly,
            this.mnuInactivateAndClearSettings});
            // 
            // mnuInactivateOnly
            // 
            this.mnuInactivateOnly.Index = 0;
            this.mnuInactivateOnly.Text = "Inactivate computer";
            this.mnuInactivateOnly.Click += new System.EventHandler(this.mnuInactivateOnly_Click);
            // 
            // mnuInactivateAndClearSettings
            // 
            this.mnuInactivateAndClearSettings.Index = 1;
            this.mnuInactivateAndClearSettings.Text = "Inactivate computer and clear all settings";
            this.mnuInactivateAndClearSettings.Click += new System.EventHandler(this.mnuInactivateAndClearSettings_Click);
            // 
            // ctrlComputer
            // 
            this.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
            this.CausesValidation = false;
            this.Controls.Add(this.groupDetail);
            this.Name = "ctrlComputer";
            this.Load += new System.EventHandler(this.ctrlComputer_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupDetail.ResumeLayout(false);
            this.groupDetail.PerformLayout();
            this.ResumeLayout(false);
        }
		#endregion

    }
}
