/*
 * A user control that edits one Room row at a time from a DataSet, binding the name, office and
 * description controls to the "Room" table and sending edits through the main web service. Init
 * loads the room list when no data set exists and adds the bindings, RebindDataSet creates the
 * binding manager that Save and Delete rely on, and InitOfficeCombo fills the office list. Save
 * and Delete send only GetChanges() to UpdateRoom, merge the result and accept changes. Change
 * handlers compare edits with the stored row to enable Save and Undo, and SetModified turns both
 * off again after each save, delete, undo or record move.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;

using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public class ctrlRoom : ctrlOfficeBase
	{
		#region Fields

		private DataSet _dsOffice = null;
		private OpusGroupBox groupDetail;
		private OpusLabel label1;
		private OpusTextBox txtDescription;
		private OpusLabel lblOffice;
		private OpusComboBox cboOffice;
		private OpusButton cmdDelete;
		private OpusButton cmdSave;
		private OpusLabel lblRoomName;
		private OpusTextBox txtRoomName;
		private OpusTextBox txtRoomID;
		private OpusButton cmdUndo;
		private string _resOfficeItem = "";
		private string _resDeleteOfficeItemQuestion = "";
		private string _resDeleteOfficeItemFailed = "";

		#endregion Fields

		#region Constructors

		public ctrlRoom()
		{
			// This call is required by the Windows Form Designer.
			this.InitializeComponent();

			// Translate all display text var.
			this.Translate();
		}

		#endregion Constructors

		#region Eventhandlers

		private void ctrlRoom_Load(object sender, System.EventArgs e)
		{
			// Save and Undo start disabled; the ID box stays bound but is hidden.
			this.SetModified(false);
			txtRoomID.Text = "";
			txtRoomID.Visible = false;
		}

		#endregion Eventhandlers

		#region General Methods

		public void Init()
		{
			// Get office info
			OpusGlobal global = OpusGlobal.Instance();
			// A data set that is already assigned is kept; the room list is fetched only when none
			// exists.
			if (_dataSet == null)
				_dataSet = global.MainWebService.GetRoomList();

			// Set binding
			this.SetDataBoundControls();
		}

		public bool DisableDelete
		{
			// The property is the inverse of the button state: setting it to true disables Delete.
			get { return !cmdDelete.Enabled; }
			set { cmdDelete.Enabled = !value; }
		}

		public void InitOfficeCombo(DataSet dsOffice)
		{
			_dsOffice = dsOffice;

			//Make a special view for combo
			DataView viewOffice = new DataView(_dsOffice.Tables["Office"]);
			// The sorted view lists offices by name, while SelectedValue carries OfficeID, which
			// the Room.Office_ID binding reads and writes.
			viewOffice.Sort = "OfficeName";

			cboOffice.DataSource = viewOffice;
			cboOffice.DisplayMember = "OfficeName";
			cboOffice.ValueMember = "OfficeID";
		}

		protected virtual void SetDataBoundControls()
		{
			// Set Binding
			txtRoomID.DataBindings.Add("Text", _dataSet, "Room.RoomID");
			txtRoomName.DataBindings.Add("Text", _dataSet, "Room.RoomName");
			cboOffice.DataBindings.Add("SelectedValue", _dataSet, "Room.Office_ID");
			txtDescription.DataBindings.Add("Text", _dataSet, "Room.Description");
		}

		public override bool Save()
		{
			Boolean success = false;
			Cursor savedCursor = Cursor.Current;
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				OpusGlobal global = OpusGlobal.Instance();
				// If validation fails, false is returned and the data set is left untouched.
				if (base.ErrorProvider.Validate())
				{
					//Ends the current edit
					EndCurrentUpdate();

					//Updates database
					if (_dataSet.HasChanges())
					{
						// Only changed rows go to the service, and the returned set is merged back
						// so its values replace the local ones before AcceptChanges clears the
						// pending state.
						DataSet dsChanges = _dataSet.GetChanges();
						DataSet dsUpdated = global.MainWebService.UpdateRoom(dsChanges);

						DataTable dt = _dataSet.Tables["Room"];
						_dataSet.Merge(dsUpdated);
						_dataSet.AcceptChanges();
						// The RoomID of the current row is passed on so the active room can be
						// refreshed.
						int i =(int) ((DataRowView)_bindingManager.Current)["RoomID"];
						global.RefreshActiveRoom(this, i);
					}

					//Raise event for save
					this.OnSaveFinished(this);

					//Update contextmenu
					SetModified(false);

					//Order was saved
					success = true;
				}
				else
				{
					success = false;
				}
			}
			catch (Exception e)
			{
				// Any exception, including one from the web service, goes to HandleError and Save
				// returns false; if it happens before AcceptChanges, the local edits stay pending.
				HandleError(e);
				success = false;
			}
			finally
			{
				Cursor.Current = savedCursor;
			}

			return success;
		}

		public void Delete()
		{
			Cursor.Current = Cursors.WaitCursor;
			int curPos = 0;

			try
			{
				OpusGlobal global = OpusGlobal.Instance();
				// Position -1 means there is no current row, so nothing is deleted.
				if (_bindingManager.Position != -1)
				{
					curPos = _bindingManager.Position;

					// Terminates any edit
					_bindingManager.EndCurrentEdit();

					// Gets the current record
					DataRowView viewRow = (DataRowView) _bindingManager.Current;
					if (viewRow == null)
					{
						return;
					}

					// Delete item ?
					string message = string.Format(_resDeleteOfficeItemQuestion, _resOfficeItem, txtRoomName.Text);
					if (UserMessage.ShowQuestion(this, message) == DialogResult.Yes)
					{
						// Just remove a new record
						if (viewRow.Row.RowState == DataRowState.Added)
						{
							// A row that was added locally and never saved is simply removed, with
							// no service call.
							viewRow.Row.Table.Rows.Remove(viewRow.Row);
						}
						else
						{
							// Mark record for deleting and update database
							viewRow.Delete();
							// An existing row is marked Deleted, so its deletion is the change
							// that GetChanges sends to UpdateRoom.
							EndCurrentUpdate();

							DataSet dsChanges = _dataSet.GetChanges();
							DataSet dsUpdated = global.MainWebService.UpdateRoom(dsChanges);
							_dataSet.Merge(dsUpdated);
							_dataSet.AcceptChanges();
						}
						//Raise event for delete
						this.OnDeleteFinished(this);

						// Update contextmenu
						SetModified(false);
					}
				}
			}
			catch (SqlException sqlEx)
			{
				// RejectChanges rolls back every pending change in the data set, not only the
				// delete, and the saved position brings back the same record.
				_dataSet.RejectChanges();
				_bindingManager.Position = curPos;

				// SQL Server error 547 is a constraint conflict, meaning the room is still
				// referenced, so the user sees the "delete failed" text instead of the generic
				// handler.
				if (sqlEx.Number == 547)
				{
					// Item is used and can't be deleted 
					string message = string.Format(_resDeleteOfficeItemFailed, _resOfficeItem, txtRoomName.Text);
					UserMessage.ShowError(this, message);
				}
				else
				{
					HandleError(sqlEx);
				}
			}
			catch (Exception e)
			{
				_dataSet.RejectChanges();
				_bindingManager.Position = curPos;

				HandleError(e);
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

				//Raise event for undo
				this.OnUndoFinished(this);

				//Update contextmenu
				SetModified(false);
			}
			catch (Exception e)
			{
				// Undo failures are only traced; the user gets no message and the buttons keep
				// their state.
				Trace.WriteLine("Exception: " + e.Message);
			}
		}

		public void RebindDataSet()
		{
			//New data set has been assigned.
			//We will create a new bindningmanagaer 
			//for the base dataset in this base class.
			if (_bindingManager == null)
			{
				//Create a new bindningmanagaer
				_bindingManager = this.BindingContext[_dataSet, "Room"];
				_bindingManager.CurrentChanged += new EventHandler(CurrentChanged);
				this.CurrentChanged();
			}
		}

		#endregion General Methods

		#region Private methods and eventhandlers

		private void CurrentChanged(object sender, System.EventArgs e)
		{
			this.CurrentChanged();
		}
		private void CurrentChanged()
		{
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				// On each record move the modified state is cleared and focus goes to the name
				// box.
				SetModified(false);
				txtRoomName.Focus();
			}
			catch (Exception e)
			{
				HandleError(e);
			}
			finally
			{
				Cursor.Current = Cursors.Default;
			}
		}

		private void cmdSave_Click(object sender, System.EventArgs e)
		{
			this.Save();
		}

		private void cmdDelete_Click(object sender, System.EventArgs e)
		{
			this.Delete();
		}

		private void cmdUndo_Click(object sender, System.EventArgs e)
		{
			this.Undo();
		}

		private void txtRoomName_TextChanged(object sender, System.EventArgs e)
		{
			if (IsTextChanged(txtRoomName.Text, "Room", "RoomName"))
			{
				SetModified(true);
			}
		}

		private void cboOffice_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// While the combo is being filled, SelectedValue may be null or not yet an int, so
			// only an Int32 is compared with the stored Office_ID.
			if (cboOffice.SelectedValue != null &&
				cboOffice.SelectedValue.GetType().Name == "Int32" && 
				IsIntChanged((int) cboOffice.SelectedValue, "Room", "Office_ID"))
			{
				SetModified(true);
			}
		}

		private void txtDescription_TextChanged(object sender, System.EventArgs e)
		{
			if (IsTextChanged(txtDescription.Text, "Room", "Description"))
			{
				SetModified(true);
			}
		}

		private void SetModified(bool modified)
		{
			// Save and Undo always switch together; Delete is controlled only through
			// DisableDelete.
			cmdSave.Enabled = modified;
			cmdUndo.Enabled = modified;
		}

		private void Translate() 
		{
			try
			{
				groupDetail.Text = OPUS.UI.Main.Properties.Resources.ResText_Room;
				label1.Text = OPUS.UI.General.Properties.Resources.ResText_Description + ":";
				lblOffice.Text = OPUS.UI.General.Properties.Resources.ResText_Office + ":";

				toolTip.SetToolTip(this.cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
				toolTip.SetToolTip(this.cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
				toolTip.SetToolTip(this.cmdUndo, OPUS.UI.General.Properties.Resources.cmdUndo_Text);
				lblRoomName.Text = OPUS.UI.Main.Properties.Resources.ctrlRoom_lblRoomName_Text + ":";


				// Get resource strings
				_resOfficeItem = OPUS.UI.Main.Properties.Resources.ResText_Room.ToLower();
				// The resource texts hold line breaks as the two characters backslash and n, and
				// these are turned into real newlines for the message boxes.
				_resDeleteOfficeItemQuestion = OPUS.UI.Main.Properties.Resources.ResText_DeleteOfficeItemQuestion.Replace("\\n", "\n");
				_resDeleteOfficeItemFailed = OPUS.UI.Main.Properties.Resources.ResText_DeleteOfficeItemFailed.Replace("\\n", "\n");
			}
			catch (Exception e)
			{
				// If a resource lookup fails, the error is only traced and the remaining controls
				// keep their designer texts.
				Trace.WriteLine("Exception: " + e.Message);
			}
		}

		#endregion Private methods and eventhandlers

		#region Component Designer generated code

		/// <summary>
		/// The error provider rules set below make the room name and office required, while ID and
		/// description may be empty.
		/// </summary>
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(ctrlRoom));
			this.groupDetail = new OpusGroupBox();
			this.cmdUndo = new OpusButton();
			this.txtRoomID = new OpusTextBox();
			this.label1 = new OpusLabel();
			this.txtDescription = new OpusTextBox();
			this.lblOffice = new OpusLabel();
			this.cboOffice = new OpusComboBox();
			this.cmdDelete = new OpusButton();
			this.cmdSave = new OpusButton();
			this.lblRoomName = new OpusLabel();
			this.txtRoomName = new OpusTextBox();
			((ISupportInitialize)(this.errorProvider)).BeginInit();
			this.groupDetail.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupDetail
			// 
			this.groupDetail.Anchor = ((AnchorStyles)((((AnchorStyles.Top | AnchorStyles.Bottom) | AnchorStyles.Left) | AnchorStyles.Right)));
			this.groupDetail.Controls.Add(this.cmdUndo);
			this.groupDetail.Controls.Add(this.txtRoomID);
			this.groupDetail.Controls.Add(this.label1);
			this.groupDetail.Controls.Add(this.txtDescription);
			this.groupDetail.Controls.Add(this.lblOffice);
			this.groupDetail.Controls.Add(this.cboOffice);
			this.groupDetail.Controls.Add(this.cmdDelete);
			this.groupDetail.Controls.Add(this.cmdSave);
			this.groupDetail.Controls.Add(this.lblRoomName);
			this.groupDetail.Controls.Add(this.txtRoomName);
			this.groupDetail.Location = new Point(8, 8);
			this.groupDetail.Name = "groupDetail";
			this.groupDetail.Size = new Size(346, 224);
			this.groupDetail.TabIndex = 1;
			this.groupDetail.TabStop = false;
			this.groupDetail.Text = "Room";
			// 
			// cmdUndo
			// 
			this.cmdUndo.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdUndo.BackColor = Color.Transparent;
			this.cmdUndo.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdUndo, OPUS.Main.Entity.None);
			this.cmdUndo.HasAccess = true;
			this.cmdUndo.Image = ((Image)(resources.GetObject("cmdUndo.Image")));
			this.cmdUndo.Location = new Point(308, 186);
			this.cmdUndo.Name = "cmdUndo";
			this.permissionProvider.SetPermission(this.cmdUndo, OPUS.Main.Permission.None);
			this.cmdUndo.Size = new Size(32, 32);
			this.cmdUndo.TabIndex = 38;
			this.cmdUndo.UseVisualStyleBackColor = false;
			this.cmdUndo.Click += new EventHandler(this.cmdUndo_Click);
			// 
			// txtRoomID
			// 
			this.errorProvider.SetAllowEmpty(this.txtRoomID, true);
			this.txtRoomID.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtRoomID, FieldType.Integer);
			this.txtRoomID.Location = new Point(95, 0);
			this.errorProvider.SetMaxSize(this.txtRoomID, 20);
			this.errorProvider.SetMinSize(this.txtRoomID, 0);
			this.txtRoomID.Name = "txtRoomID";
			this.txtRoomID.ReadOnly = true;
			this.txtRoomID.Size = new Size(30, 20);
			this.txtRoomID.TabIndex = 3;
			this.txtRoomID.TabStop = false;
			this.txtRoomID.Text = "<ID>";
			this.txtRoomID.TextAlign = HorizontalAlignment.Right;
			this.toolTip.SetToolTip(this.txtRoomID, "RoomID (Debug only)");
			// 
			// label1
			// 
			this.label1.BorderColor = Color.Black;
			this.label1.BorderWidth = 1;
			this.label1.Cursor = Cursors.Default;
			this.label1.Font = new Font("Arial", 8F);
			this.label1.ForeColor = SystemColors.ControlText;
			this.label1.ImeMode = ImeMode.NoControl;
			this.label1.Location = new Point(8, 89);
			this.label1.Name = "label1";
			this.label1.RightToLeft = RightToLeft.No;
			this.label1.Size = new Size(82, 16);
			this.label1.TabIndex = 37;
			this.label1.Text = "Description:";
			// 
			// txtDescription
			// 
			this.txtDescription.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtDescription, true);
			this.txtDescription.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right)));
			this.txtDescription.BackColor = SystemColors.Window;
			this.txtDescription.Cursor = Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtDescription, FieldType.String);
			this.txtDescription.Font = new Font("Arial", 8F);
			this.txtDescription.ForeColor = SystemColors.WindowText;
			this.txtDescription.Location = new Point(95, 87);
			this.txtDescription.MaxLength = 300;
			this.errorProvider.SetMaxSize(this.txtDescription, 500);
			this.errorProvider.SetMinSize(this.txtDescription, 0);
			this.txtDescription.Multiline = true;
			this.txtDescription.Name = "txtDescription";
			this.txtDescription.RightToLeft = RightToLeft.No;
			this.txtDescription.ScrollBars = ScrollBars.Vertical;
			this.txtDescription.Size = new Size(245, 90);
			this.txtDescription.TabIndex = 2;
			this.txtDescription.TextChanged += new EventHandler(this.txtDescription_TextChanged);
			// 
			// lblOffice
			// 
			this.lblOffice.BorderColor = Color.Black;
			this.lblOffice.BorderWidth = 1;
			this.lblOffice.Cursor = Cursors.Default;
			this.lblOffice.Font = new Font("Arial", 8F);
			this.lblOffice.ForeColor = SystemColors.ControlText;
			this.lblOffice.ImeMode = ImeMode.NoControl;
			this.lblOffice.Location = new Point(8, 59);
			this.lblOffice.Name = "lblOffice";
			this.lblOffice.RightToLeft = RightToLeft.No;
			this.lblOffice.Size = new Size(81, 16);
			this.lblOffice.TabIndex = 36;
			this.lblOffice.Text = "Office:";
			// 
			// cboOffice
			// 
			this.errorProvider.SetAllowEmpty(this.cboOffice, false);
			this.cboOffice.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right)));
			this.cboOffice.DropDownStyle = ComboBoxStyle.DropDownList;
			this.errorProvider.SetFieldType(this.cboOffice, FieldType.Combo);
			this.cboOffice.IntegralHeight = false;
			this.cboOffice.Location = new Point(95, 57);
			this.errorProvider.SetMaxSize(this.cboOffice, 0);
			this.errorProvider.SetMinSize(this.cboOffice, 0);
			this.cboOffice.Name = "cboOffice";
			this.cboOffice.Size = new Size(245, 21);
			this.cboOffice.TabIndex = 1;
			this.cboOffice.SelectedIndexChanged += new EventHandler(this.cboOffice_SelectedIndexChanged);
			// 
			// cmdDelete
			// 
			this.cmdDelete.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdDelete.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdDelete, OPUS.Main.Entity.None);
			this.cmdDelete.HasAccess = true;
			this.cmdDelete.Image = OPUS.UI.Main.Properties.Resources.Delete;
			this.cmdDelete.ImeMode = ImeMode.NoControl;
			this.cmdDelete.Location = new Point(270, 186);
			this.cmdDelete.Name = "cmdDelete";
			this.permissionProvider.SetPermission(this.cmdDelete, OPUS.Main.Permission.None);
			this.cmdDelete.Size = new Size(32, 32);
			this.cmdDelete.TabIndex = 4;
			this.cmdDelete.Click += new EventHandler(this.cmdDelete_Click);
			// 
			// cmdSave
			// 
			this.cmdSave.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
			this.cmdSave.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdSave, OPUS.Main.Entity.None);
			this.cmdSave.HasAccess = true;
			this.cmdSave.Image = OPUS.UI.Main.Properties.Resources.Save;
			this.cmdSave.ImeMode = ImeMode.NoControl;
			this.cmdSave.Location = new Point(232, 186);
			this.cmdSave.Name = "cmdSave";
			this.permissionProvider.SetPermission(this.cmdSave, OPUS.Main.Permission.None);
			this.cmdSave.Size = new Size(32, 32);
			this.cmdSave.TabIndex = 3;
			this.cmdSave.Click += new EventHandler(this.cmdSave_Click);
			// 
			// lblRoomName
			// 
			this.lblRoomName.BorderColor = Color.Black;
			this.lblRoomName.BorderWidth = 1;
			this.lblRoomName.Location = new Point(8, 29);
			this.lblRoomName.Name = "lblRoomName";
			this.lblRoomName.Size = new Size(82, 16);
			this.lblRoomName.TabIndex = 1;
			this.lblRoomName.Text = "Room name:";
			// 
			// txtRoomName
			// 
			this.errorProvider.SetAllowEmpty(this.txtRoomName, false);
			this.txtRoomName.Anchor = ((AnchorStyles)(((AnchorStyles.Top | AnchorStyles.Left) | AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtRoomName, FieldType.String);
			this.txtRoomName.Location = new Point(96, 27);
			this.errorProvider.SetMaxSize(this.txtRoomName, 20);
			this.errorProvider.SetMinSize(this.txtRoomName, 0);
			this.txtRoomName.Name = "txtRoomName";
			this.txtRoomName.Size = new Size(245, 20);
			this.txtRoomName.TabIndex = 0;
			this.txtRoomName.TextChanged += new EventHandler(this.txtRoomName_TextChanged);
			// 
			// ctrlRoom
			// 
			this.AutoValidate = AutoValidate.Disable;
			this.CausesValidation = false;
			this.Controls.Add(this.groupDetail);
			this.Name = "ctrlRoom";
			this.Load += new EventHandler(this.ctrlRoom_Load);
			((ISupportInitialize)(this.errorProvider)).EndInit();
			this.groupDetail.ResumeLayout(false);
			this.groupDetail.PerformLayout();
			this.ResumeLayout(false);
		}

		#endregion Component Designer generated code
	}
}
