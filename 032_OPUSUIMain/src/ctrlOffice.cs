/*
 * Edits one row of the Office table in a DataSet supplied through the base class, binding a hidden
 * ID box and a name box to it and enabling Save and Undo when the name differs from the stored
 * value. Save and Delete end the pending edit, send only the changed rows to the main web service
 * through SaveOfficeDynamic, merge the reply and accept it, so row states are unchanged
 * afterwards. The owner sets DataSet, then calls RebindDataSet to create the binding manager and
 * Init to add the bindings; Save, Delete and the change check read the current row through that
 * manager.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Diagnostics;

using OPUS.Global;
using OPUS.UI.General;
using System.Data.SqlClient;

namespace OPUS.UI.Main
{
	public class ctrlOffice : ctrlOfficeBase
	{
		#region Controls
		private OpusGroupBox groupDetail;
		private OpusLabel lblOfficeName;
		private OpusTextBox txtOfficeName;
		private OpusButton cmdDelete;
		private OpusButton cmdSave;
		private OpusTextBox txtOfficeID;
		private OpusButton cmdUndo;
		#endregion Controls

		#region Class variables
		/// <summary>
		/// Filled by Translate: the lower-cased office word and the two delete message formats,
		/// which take that word as {0} and the office name as {1}.
		/// </summary>
		string _resOfficeItem = "";
		string _resDeleteOfficeItemQuestion = "";
		string _resDeleteOfficeItemFailed = "";
		#endregion Class variables

		#region Constructor
		public ctrlOffice()
		{
			InitializeComponent();
			Translate();
		}
		#endregion Constructor

		#region Events
		private void ctrlOffice_Load(object sender, EventArgs e)
		{
			try
			{
				txtOfficeID.Text = "";
				txtOfficeID.Visible = false;

				SetModified(false);
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}		
		}
		
		private void groupDetail_VisibleChanged(object sender, EventArgs e)
		{
			txtOfficeName.Focus();
		}
		#endregion Events

		#region Init & databindings
		public void Init()
		{
			SetDataBoundControls();
		}

		private void ClearDataBoundControls()
		{
			ClearDataBoundControls(this.Controls);
		}

		protected virtual void SetDataBoundControls()
		{
			// Removing every existing binding first keeps repeated calls from binding the same
			// Text property twice, which WinForms rejects.
			ClearDataBoundControls();

			if (_dataSet != null)
			{
				txtOfficeID.DataBindings.Add("Text", _dataSet, "Office.OfficeID");
				txtOfficeName.DataBindings.Add("Text", _dataSet, "Office.OfficeName");
			}
		}
		#endregion Init & databindings

		#region Database save/update/delete
		public override bool Save()
		{
			bool retval = false;
			Cursor currentCursor = Cursor.Current;
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				OpusGlobal opusMain = OpusGlobal.Instance();

				// A validation failure or no current row returns false without saving; a valid
				// form with no pending changes still counts as a successful save.
				if (ErrorProvider.Validate())
				{
					if (_bindingManager != null &&
						_bindingManager.Position != -1)
					{
						// Pushes text still in the bound boxes into the row, so HasChanges sees
						// edits made since the last focus change.
						_bindingManager.EndCurrentEdit();
						
						if (_dataSet.HasChanges())
						{
							DataSet changesDataSet = _dataSet.GetChanges();

							DataSet returnedDataSet = opusMain.MainWebService.SaveOfficeDynamic(changesDataSet);

							// Merging the reply before AcceptChanges means the OfficeID read next
							// reflects what the service returned; AcceptChanges then marks every
							// row unchanged.
							_dataSet.Merge(returnedDataSet);
							_dataSet.AcceptChanges();
							int officeID = (int)((DataRowView)_bindingManager.Current)["OfficeID"];
							opusMain.RefreshActiveOffice(this, officeID);
							opusMain.RefreshOffices(this);
						}
												
						OnSaveFinished(this);
						SetModified(false);
						retval = true;
					}
					else
						retval = false;
				}
				else
					retval = false;

			}
			catch (Exception ex)
			{
				HandleError(ex);
				retval = false;
			}
			finally
			{
				Cursor.Current = currentCursor;
			}
			return retval;
		}

		public void Delete()
		{
			Cursor.Current = Cursors.WaitCursor;
			int currentPosition = 0;
			try
			{
				// Expects RebindDataSet to have created _bindingManager; with no current row
				// nothing happens.
				if ((_bindingManager.Position != -1))
				{
					currentPosition = _bindingManager.Position;
					_bindingManager.EndCurrentEdit();

					DataRowView rowView = (DataRowView) _bindingManager.Current;
					if (rowView == null)
						return;

					string msg = String.Format(_resDeleteOfficeItemQuestion, _resOfficeItem, txtOfficeName.Text);
					if (UserMessage.ShowQuestion(this, msg) == DialogResult.Yes)
					{
						// A row that was added and never saved has nothing on the server, so it is
						// dropped locally without calling the service; other rows are marked
						// deleted and the deletion is sent as a change set.
						if (rowView.Row.RowState == DataRowState.Added)
							rowView.Row.Table.Rows.Remove(rowView.Row);
						else
						{
							rowView.Delete();
							EndCurrentUpdate();

							DataSet returnedDataSet = OpusGlobal.Instance().MainWebService.SaveOfficeDynamic(_dataSet.GetChanges());
							_dataSet.Merge(returnedDataSet);
							_dataSet.AcceptChanges();
						}

						OnDeleteFinished(this);
						SetModified(false);
					}
				}
			}
			catch (SqlException ex)
			{
				//Row can only be deleted if not connected to any row in a child table
			
				_dataSet.RejectChanges(); 
				_bindingManager.Position = currentPosition; //Måste! för att uppdatera formerna med undone-data.

				// SQL Server error 547 is a constraint conflict; only that case gets the
				// delete-failed message, and any other SQL error goes to HandleError.
				if (ex.Number == 547)
				{
					string msg = String.Format(_resDeleteOfficeItemFailed, _resOfficeItem, txtOfficeName.Text);
					UserMessage.ShowError(this, msg);
				}
				else
				{
					HandleError(ex);
				}
			}
			catch (Exception ex)
			{
				_dataSet.RejectChanges(); 
				_bindingManager.Position = currentPosition; //Måste! för att uppdatera formerna med undone-data.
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
				// The base cancels the edit, rejects DataSet changes and clears errors, handling
				// its own failures, so the finished notice and button reset follow either way.
				base.Undo();

				OnUndoFinished(this);
				SetModified(false);
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		protected virtual void ClearDataBoundControls(ControlCollection controls)
		{
			foreach (Control ctrl in controls)
			{
				// Recurses into children first so bindings inside containers such as groupDetail
				// are removed too.
				ClearDataBoundControls(ctrl.Controls);
				ctrl.DataBindings.Clear();			
			}
		}
		#endregion Database save/update/delete
	
		#region Bind dataset
		public void RebindDataSet()
		{
			// Only the first call creates the binding manager and hooks CurrentChanged; later
			// calls do nothing even if DataSet was replaced.
			if (_bindingManager == null)
			{
				_bindingManager = this.BindingContext[_dataSet, "Office"];
				_bindingManager.CurrentChanged += new EventHandler(CurrentChanged);
				CurrentChanged();
			}
		}
		#endregion Bind dataset
		
		#region Rebind datasource column events
		private void CurrentChanged(object sender, EventArgs e)
		{
			CurrentChanged();
		}

		private void CurrentChanged()
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				txtOfficeName.Focus();
				
				// Moving to another row drops the modified state, so Save and Undo stay disabled
				// until the new row's name is edited.
				SetModified(false);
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
		#endregion Rebind datasource column events

		#region Toolbar events
		private void cmdSave_Click(object sender, EventArgs e)
		{
			Save();
		}

		private void cmdDelete_Click(object sender, EventArgs e)
		{
			Delete();
		}

		private void cmdUndo_Click(object sender, EventArgs e)
		{
			Undo();
		}
		#endregion Toolbar events
		
		#region Field events
		private void txtOfficeName_TextChanged(object sender, System.EventArgs e)
		{
			// Comparing with the row's stored value means text written by the binding itself
			// leaves the buttons disabled; only a real difference enables them.
			if (IsTextChanged(txtOfficeName.Text, "Office", "OfficeName"))
				SetModified(true);
		}		
		#endregion Field events

		#region Utility Methods
		private void SetModified(bool modified)
		{
			cmdSave.Enabled	 = modified;
			cmdUndo.Enabled	 = modified;
		}

		private void Translate()
		{
			try
			{
				groupDetail.Text		= OPUS.UI.General.Properties.Resources.ResText_Office;
				lblOfficeName.Text		= OPUS.UI.Main.Properties.Resources.ctrlOffice_lblOfficeName_Text + ":";

				toolTip.SetToolTip(cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
				toolTip.SetToolTip(cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
				toolTip.SetToolTip(cmdUndo, OPUS.UI.General.Properties.Resources.cmdUndo_Text);


				_resOfficeItem = OPUS.UI.General.Properties.Resources.ResText_Office.ToLower();
				// Literal backslash-n pairs in the resource text become real line breaks in the
				// message boxes.
				_resDeleteOfficeItemQuestion = OPUS.UI.Main.Properties.Resources.ResText_DeleteOfficeItemQuestion.Replace("\\n", "\n");
				_resDeleteOfficeItemFailed = OPUS.UI.Main.Properties.Resources.ResText_DeleteOfficeItemFailed.Replace("\\n", "\n");

			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#endregion Utility methods

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlOffice));
			this.groupDetail = new OPUS.UI.General.OpusGroupBox();
			this.cmdUndo = new OPUS.UI.General.OpusButton();
			this.txtOfficeID = new OPUS.UI.General.OpusTextBox();
			this.lblOfficeName = new OPUS.UI.General.OpusLabel();
			this.txtOfficeName = new OPUS.UI.General.OpusTextBox();
			this.cmdSave = new OPUS.UI.General.OpusButton();
			this.cmdDelete = new OPUS.UI.General.OpusButton();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.groupDetail.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupDetail
			// 
			this.groupDetail.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.groupDetail.Controls.Add(this.cmdUndo);
			this.groupDetail.Controls.Add(this.txtOfficeID);
			this.groupDetail.Controls.Add(this.lblOfficeName);
			this.groupDetail.Controls.Add(this.txtOfficeName);
			this.groupDetail.Controls.Add(this.cmdSave);
			this.groupDetail.Controls.Add(this.cmdDelete);
			this.groupDetail.Location = new System.Drawing.Point(8, 8);
			this.groupDetail.Name = "groupDetail";
			this.groupDetail.Size = new System.Drawing.Size(346, 224);
			this.groupDetail.TabIndex = 0;
			this.groupDetail.TabStop = false;
			this.groupDetail.Text = "Office";
			this.groupDetail.VisibleChanged += new System.EventHandler(this.groupDetail_VisibleChanged);
			// 
			// cmdUndo
			// 
			this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
			this.cmdUndo.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdUndo, OPUS.Main.Entity.None);
			this.cmdUndo.HasAccess = true;
			this.cmdUndo.Image = ((System.Drawing.Image)(resources.GetObject("cmdUndo.Image")));
			this.cmdUndo.Location = new System.Drawing.Point(308, 186);
			this.cmdUndo.Name = "cmdUndo";
			this.permissionProvider.SetPermission(this.cmdUndo, OPUS.Main.Permission.Undefined);
			this.cmdUndo.Size = new System.Drawing.Size(32, 32);
			this.cmdUndo.TabIndex = 8;
			this.cmdUndo.UseVisualStyleBackColor = false;
			this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
			// 
			// txtOfficeID
			// 
			this.errorProvider.SetAllowEmpty(this.txtOfficeID, true);
			this.txtOfficeID.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtOfficeID, OPUS.UI.General.FieldType.Undefined);
			this.txtOfficeID.Location = new System.Drawing.Point(107, 1);
			this.errorProvider.SetMaxSize(this.txtOfficeID, 20);
			this.errorProvider.SetMinSize(this.txtOfficeID, 0);
			this.txtOfficeID.Name = "txtOfficeID";
			this.txtOfficeID.ReadOnly = true;
			this.txtOfficeID.Size = new System.Drawing.Size(30, 20);
			this.txtOfficeID.TabIndex = 0;
			this.txtOfficeID.TabStop = false;
			this.txtOfficeID.Text = "<ID>";
			this.txtOfficeID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.toolTip.SetToolTip(this.txtOfficeID, "OfficeID (Debug only)");
			// 
			// lblOfficeName
			// 
			this.lblOfficeName.BorderColor = System.Drawing.Color.Black;
			this.lblOfficeName.BorderWidth = 1;
			this.lblOfficeName.Location = new System.Drawing.Point(8, 29);
			this.lblOfficeName.Name = "lblOfficeName";
			this.lblOfficeName.Size = new System.Drawing.Size(93, 16);
			this.lblOfficeName.TabIndex = 1;
			this.lblOfficeName.Text = "Avdelningsnamn:";
			// 
			// txtOfficeName
			// 
			this.errorProvider.SetAllowEmpty(this.txtOfficeName, false);
			this.txtOfficeName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtOfficeName, OPUS.UI.General.FieldType.MandatoryText);
			this.txtOfficeName.Location = new System.Drawing.Point(105, 27);
			this.errorProvider.SetMaxSize(this.txtOfficeName, 20);
			this.errorProvider.SetMinSize(this.txtOfficeName, 0);
			this.txtOfficeName.Name = "txtOfficeName";
			this.txtOfficeName.Size = new System.Drawing.Size(232, 20);
			this.txtOfficeName.TabIndex = 2;
			this.txtOfficeName.TextChanged += new System.EventHandler(this.txtOfficeName_TextChanged);
			// 
			// cmdSave
			// 
			this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdSave.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdSave, OPUS.Main.Entity.None);
			this.cmdSave.HasAccess = true;
			this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
			this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdSave.Location = new System.Drawing.Point(232, 186);
			this.cmdSave.Name = "cmdSave";
			this.permissionProvider.SetPermission(this.cmdSave, OPUS.Main.Permission.Undefined);
			this.cmdSave.Size = new System.Drawing.Size(32, 32);
			this.cmdSave.TabIndex = 6;
			this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
			// 
			// cmdDelete
			// 
			this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdDelete.DockingControl = null;
			this.permissionProvider.SetEntity(this.cmdDelete, OPUS.Main.Entity.None);
			this.cmdDelete.HasAccess = true;
			this.cmdDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
			this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdDelete.Location = new System.Drawing.Point(270, 186);
			this.cmdDelete.Name = "cmdDelete";
			this.permissionProvider.SetPermission(this.cmdDelete, OPUS.Main.Permission.Undefined);
			this.cmdDelete.Size = new System.Drawing.Size(32, 32);
			this.cmdDelete.TabIndex = 7;
			this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
			// 
			// ctrlOffice
			// 
			this.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.CausesValidation = false;
			this.Controls.Add(this.groupDetail);
			this.Name = "ctrlOffice";
			this.Load += new System.EventHandler(this.ctrlOffice_Load);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.groupDetail.ResumeLayout(false);
			this.groupDetail.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion Component Designer generated code		
	}
}
