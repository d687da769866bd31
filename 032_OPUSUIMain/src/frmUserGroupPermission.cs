/*
 * Loads the permission dataset for one user group from the main web service and shows it as a
 * scrolling list: one header control for each entity group and one row control for each entity in
 * it. The row controls hold rows of the shared _permissionDS and report edits back through a
 * callback that turns on Save and Undo. Save writes the edited rows into the dataset, sends only
 * the changes to the service and merges what comes back. Undo rolls the dataset back and rebuilds
 * the list. Closing and printing both go through OkToLeave first, so pending edits must be saved
 * or discarded.
 */
#region Using directives
using System;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
using System.ComponentModel;
using System.Runtime.InteropServices;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

using OPUS.UI;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.General;
using OPUS.Data;
using OPUS.Data.Main;

using OPUS.UI.Main.Reports;
using OPUS.Global;
using OPUS.UI.Main;
#endregion

namespace OPUS.UI.Main
{
	public class frmUserGroupPermission : frmBase
	{
		#region Vars
		/// <summary>
		/// Shared by every row control. Initialize(true) replaces it with a fresh fetch, while Undo
		/// keeps it so the rows rebind to the rolled-back data.
		/// </summary>
		private PermissionDS _permissionDS = null;
		private Guid _userGroupGUID = Guid.Empty;
		private string _userGroupName = "";
		/// <summary>
		/// Vertical pitch in pixels for every header and row. For example, one group with three
		/// entities puts the header at y=0 and the rows at 25, 50 and 75.
		/// </summary>
		private const int _rowHeight = 25;
		private string _resSaveFailed = "";
		private string _resUndoFailed = "";
		private string _resSaveChangesQuestion = "";
		#endregion
        private OpusButton cmdClose;
        private OpusButton cmdSave;
        private OpusPanel panel1;
        private OpusPanel panelPermission;
        private OpusLabel txtUserGroup;
        private OpusButton cmdUndo;
        private OpusLabel lblUserGroup;
        private OpusButton cmdPrint;

		#region Windows Form Designer generated code
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmUserGroupPermission));
			this.cmdClose = new OPUS.UI.General.OpusButton();
			this.cmdSave = new OPUS.UI.General.OpusButton();
			this.panel1 = new OPUS.UI.General.OpusPanel();
			this.panelPermission = new OPUS.UI.General.OpusPanel();
			this.txtUserGroup = new OPUS.UI.General.OpusLabel();
			this.cmdUndo = new OPUS.UI.General.OpusButton();
			this.lblUserGroup = new OPUS.UI.General.OpusLabel();
			this.cmdPrint = new OPUS.UI.General.OpusButton();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.panel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// cmdClose
			// 
			this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdClose.BackColor = System.Drawing.Color.Transparent;
			this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdClose.DockingControl = null;
			this.cmdClose.Location = new System.Drawing.Point(676, 634);
			this.cmdClose.Name = "cmdClose";
			this.cmdClose.Size = new System.Drawing.Size(75, 32);
			this.cmdClose.TabIndex = 4;
			this.cmdClose.Text = "&Close";
			this.cmdClose.UseVisualStyleBackColor = false;
			this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
			// 
			// cmdSave
			// 
			this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdSave.BackColor = System.Drawing.Color.Transparent;
			this.cmdSave.DockingControl = null;
			this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
			this.cmdSave.Location = new System.Drawing.Point(604, 634);
			this.cmdSave.Name = "cmdSave";
			this.cmdSave.Size = new System.Drawing.Size(32, 32);
			this.cmdSave.TabIndex = 2;
			this.cmdSave.UseVisualStyleBackColor = false;
			this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
			// 
			// panel1
			// 
			this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
						| System.Windows.Forms.AnchorStyles.Left)
						| System.Windows.Forms.AnchorStyles.Right)));
			this.panel1.BackColor = System.Drawing.Color.Transparent;
			this.panel1.Controls.Add(this.panelPermission);
			this.panel1.Location = new System.Drawing.Point(36, 29);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(712, 591);
			this.panel1.TabIndex = 3;
			// 
			// panelPermission
			// 
			this.panelPermission.AutoScroll = true;
			this.panelPermission.BackColor = System.Drawing.Color.White;
			this.panelPermission.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.panelPermission.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panelPermission.Location = new System.Drawing.Point(0, 0);
			this.panelPermission.Name = "panelPermission";
			this.panelPermission.Size = new System.Drawing.Size(712, 591);
			this.panelPermission.TabIndex = 0;
			// 
			// txtUserGroup
			// 
			this.txtUserGroup.AutoSize = true;
			this.txtUserGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtUserGroup.Location = new System.Drawing.Point(139, 9);
			this.txtUserGroup.Name = "txtUserGroup";
			this.txtUserGroup.Size = new System.Drawing.Size(71, 13);
			this.txtUserGroup.TabIndex = 0;
			this.txtUserGroup.Text = "<User group>";
			// 
			// cmdUndo
			// 
			this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
			this.cmdUndo.DockingControl = null;
			this.cmdUndo.Image = ((System.Drawing.Image)(resources.GetObject("cmdUndo.Image")));
			this.cmdUndo.Location = new System.Drawing.Point(638, 634);
			this.cmdUndo.Name = "cmdUndo";
			this.cmdUndo.Size = new System.Drawing.Size(32, 32);
			this.cmdUndo.TabIndex = 3;
			this.cmdUndo.UseVisualStyleBackColor = false;
			this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
			// 
			// lblUserGroup
			// 
			this.lblUserGroup.Location = new System.Drawing.Point(33, 9);
			this.lblUserGroup.Name = "lblUserGroup";
			this.lblUserGroup.Size = new System.Drawing.Size(100, 16);
			this.lblUserGroup.TabIndex = 4;
			this.lblUserGroup.Text = "User group:";
			// 
			// cmdPrint
			// 
			this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
			this.cmdPrint.DockingControl = null;
			this.cmdPrint.Image = global::OPUS.UI.Main.Properties.Resources.Print;
			this.cmdPrint.Location = new System.Drawing.Point(570, 634);
			this.cmdPrint.Name = "cmdPrint";
			this.cmdPrint.Size = new System.Drawing.Size(32, 32);
			this.cmdPrint.TabIndex = 1;
			this.cmdPrint.UseVisualStyleBackColor = false;
			this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
			// 
			// frmUserGroupPermission
			// 
			this.AcceptButton = this.cmdClose;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.AutoScroll = true;
			this.CancelButton = this.cmdClose;
			this.ClientSize = new System.Drawing.Size(784, 677);
			this.Controls.Add(this.cmdPrint);
			this.Controls.Add(this.lblUserGroup);
			this.Controls.Add(this.cmdUndo);
			this.Controls.Add(this.txtUserGroup);
			this.Controls.Add(this.panel1);
			this.Controls.Add(this.cmdSave);
			this.Controls.Add(this.cmdClose);
			this.Name = "frmUserGroupPermission";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "User Group Permission";
			this.Load += new System.EventHandler(this.frmUserGroupPermission_Load);
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmUserGroupPermission_FormClosing);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.panel1.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion

		#region Construction and Destruction
		public frmUserGroupPermission(Guid userGroupGUID, string userGroupName)
		{
			_userGroupGUID = userGroupGUID;
			_userGroupName = userGroupName;

			// Translate and SetPermissions touch controls created here, so they must run after it.
			InitializeComponent();

			Translate();
			SetPermissions();			
		}

		private void frmUserGroupPermission_Load(object sender, System.EventArgs e)
		{
			txtUserGroup.Text = _userGroupName;

			// Save and Undo start off, and only a row change callback turns them back on.
			SetModified(false);
			Initialize();
		}

		private void frmUserGroupPermission_FormClosing(object sender, FormClosingEventArgs e)
		{
			//Cancel if not ok to leave
			if (!OkToLeave())
			{
				e.Cancel = true;
			}
		}

		/// <summary>
		/// The enabled state of the Save button stands in for "unsaved changes". Yes saves, No
		/// discards, and Cancel keeps the form open. If an exception reaches the catch, it is
		/// handled and the result stays true.
		/// </summary>
		private bool OkToLeave()
		{
			bool okToLeave = true;

			try 
			{ 
				//Ask to save changes?
				if (cmdSave.Enabled)
				{
					DialogResult result = OPUS.UI.General.UserMessage.ShowWarningQuestionCancel(this, _resSaveChangesQuestion);
					if (result == DialogResult.Yes) { Save(); }
					else if (result == DialogResult.No) { Undo(true); }
					else  { okToLeave = false; }
				}
			}
			catch (Exception ex) { HandleError(ex); }

			return okToLeave;
		}
		#endregion
		#region Initialization
		private void Initialize()
		{
			Initialize(true);
		}

		/// <summary>
		/// With reload false, the controls are rebuilt from the dataset already in memory and no
		/// service call is made. Undo relies on this to show rolled-back values.
		/// </summary>
		private void Initialize(bool reload)
		{
			Cursor oldCursor = Cursor.Current;
			Cursor.Current = Cursors.WaitCursor;
			try 
			{
				OpusGlobal opusGlobal = OpusGlobal.Instance();
								
				//Get PermissionDS
				if (reload)
				{
					_permissionDS = opusGlobal.MainWebService.GetPermissionList(PermissionOwnerType.UserGroup, _userGroupGUID);
				}

				//Build permission list
				panelPermission.Controls.Clear();
				int y = 0;   //Controls position
				int g = 0;   //Gui control counter
				foreach (PermissionDS.PermissionEntityGroupRow groupRow in _permissionDS.PermissionEntityGroup) 
				{
					// A group with no entities gets no header, so it takes no vertical space.
					if(groupRow.GetPermissionEntityRows().Length>0){
						//Header
						ctrlPermissionHeader header = new ctrlPermissionHeader();
						header.Location= new Point(0, y);
						header.HeaderName = groupRow.Name;
						panelPermission.Controls.Add(header);
						y = y + _rowHeight;

						int e=0;   //Entity counter
						foreach (PermissionDS.PermissionEntityRow entityRow in groupRow.GetPermissionEntityRows())
						{
                            // For the University minor type, entity IDs 2, 39 and 81 take their
                            // name and description from the left and right text of one resource
                            // string. These values are written into the dataset rows themselves.
                            if (OpusGlobal.Instance().App.MinorType==MinorApplicationType.University){
                                if (entityRow.PermissionEntityID == 2)
                                {
                                    //PatientHealth
                                    entityRow.Name = Functions.GetLeftText(OPUS.DataAccess.Properties.Resources.strPatient_Health_University);
                                    entityRow.Description = Functions.GetRightText(OPUS.DataAccess.Properties.Resources.strPatient_Health_University);
                                }
                                else if (entityRow.PermissionEntityID == 39)
                                {
                                    //PatientHealthPrintout
                                    entityRow.Name = Functions.GetLeftText(OPUS.DataAccess.Properties.Resources.strPatient_HealthPrintout_University);
                                    entityRow.Description = Functions.GetRightText(OPUS.DataAccess.Properties.Resources.strPatient_HealthPrintout_University);
                                }
                                else if (entityRow.PermissionEntityID == 81)
                                {
                                    //PatientHealthSetting
                                    entityRow.Name = Functions.GetLeftText(OPUS.DataAccess.Properties.Resources.strApplication_HealthDeclarationSettings_University);
                                    entityRow.Description = Functions.GetRightText(OPUS.DataAccess.Properties.Resources.strApplication_HealthDeclarationSettings_University);
                                }
                            }
							ctrlPermissionRow row = new ctrlPermissionRow();
							// Any edit in any row routes to SetModified(true).
							row.CtrlPermissionRowChanged = new ctrlPermissionRow.CtrlPermissionRowChangedDelegate(CtrlPermissionRowChanged);
							row.Location = new Point(0, y);
							row.GroupGUID = _userGroupGUID;
							row.OwnerType = PermissionOwnerType.UserGroup;
							row.EntityRow = entityRow;
							row.LoadData();
							panelPermission.Controls.Add(row);
							y = y + _rowHeight;
							e++;
						}				
					}
					g++;
				}
			} 
			catch (Exception ex) { HandleError(ex); }
			finally { Cursor.Current = oldCursor; }
		}
			
		private void CtrlPermissionRowChanged()
		{
			SetModified(true);
		}
		#endregion

		#region Event handlers
		private void cmdClose_Click(object sender, System.EventArgs e)
		{			
			Close();
		}

		public void Save()
		{
			Cursor oldCursor = Cursor.Current;
			Cursor.Current = Cursors.WaitCursor;
			try 
			{ 
				//Update PermissionDS
				OpusGlobal opusGlobal = OpusGlobal.Instance();
				// Header controls fail the type check and are skipped. Only modified rows write
				// their values back into _permissionDS.
				foreach (Control c in panelPermission.Controls )
				{
					if (c is ctrlPermissionRow)
					{
						ctrlPermissionRow ctrl = (ctrlPermissionRow)c;
						if (ctrl.IsModified())
						{
							ctrl.SaveData();
						}
					}
				}

				//Save changes to the PermissionDS
				if (_permissionDS.HasChanges())
				{
					// Only the changed rows are sent to the service.
					PermissionDS pChanges = (PermissionDS)_permissionDS.GetChanges();
					PermissionDS pErrors = opusGlobal.MainWebService.UpdatePermission(pChanges);
					// A null reply counts as failure. The method returns before AcceptChanges and
					// SetModified(false), so the edits stay pending and Save and Undo stay
					// enabled.
					if (pErrors != null)
					{
						// Merging brings the values returned by the service into the local
						// dataset.
						_permissionDS.Merge(pErrors);
					}
					else
					{
						Trace.WriteLine(_resSaveFailed);
						HandleError(new Exception(_resSaveFailed));
						return;
					}
					// Marks every row unchanged, so the next HasChanges reports only later edits.
					_permissionDS.AcceptChanges();
				}
				SetModified(false);
			} 
			catch (Exception ex) { HandleError(ex, _resSaveFailed); }
			finally { Cursor.Current = oldCursor; }            
		}

		private void Undo()
		{
			Undo(true);
		}

		private void Undo(bool refresh)
		{
			try 
			{
				// Restores every row to its last accepted values, including values that row
				// controls already wrote in.
				_permissionDS.RejectChanges();
				errorProvider.Clear();
				errorProvider.ClearErrors();
				if (refresh)
				{
					// The row controls still show the edited values, so they are rebuilt from the
					// restored dataset.
					Initialize(false);
				}
				SetModified(false);
			} 
			catch (Exception ex) { HandleError(ex, _resUndoFailed); }
		}

		private void cmdSave_Click(object sender, System.EventArgs e)
		{
			Save();
		}

		private void cmdUndo_Click(object sender, System.EventArgs e)
		{
			Undo();
		}
		#endregion
		#region Methods
		private void SetModified(bool modified)
		{
			// Save goes through permissionProvider, so it is enabled only if the user also holds
			// Edit on MainUserGroupPermission. Undo is set directly.
			permissionProvider.SetState(cmdSave, modified);
			cmdUndo.Enabled = modified;
			permissionProvider.ApplyPermissions();
		}

		private void SetPermissions()
		{
			try
			{
				//Set component permissions
				permissionProvider.SetEntity(cmdSave, Entity.MainUserGroupPermission);
				permissionProvider.SetPermission(cmdSave, Permission.Edit);
				permissionProvider.SetState(cmdSave, false);
			}
			catch (Exception ex) { HandleError(ex); }
		}

		private void Translate()
		{
			try
			{
				//Caption
				this.Text = Properties.Resources.frmUserGroupPermission_Text;
				
				//Common
				lblUserGroup.Text = Properties.Resources.ResText_UserGroup + ":";
				cmdClose.Text = General.Properties.Resources.cmdClose_Text;

				//Tooltip
				toolTip.SetToolTip(cmdSave, General.Properties.Resources.cmdSave_Text);
				toolTip.SetToolTip(cmdUndo, General.Properties.Resources.cmdUndo_Text);

				//Messages
				_resSaveFailed = General.Properties.Resources.ResText_SaveFailed;
				_resUndoFailed = General.Properties.Resources.ResText_UndoFailed;
				// The resource text holds a literal backslash-n, which is turned into a real line
				// break for the dialog.
				_resSaveChangesQuestion = General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");
			}
			catch (Exception ex) { Trace.WriteLine("Exception: " + ex.Message); }
		}
		#endregion

        private void cmdPrint_Click(object sender, EventArgs e)
        {
            // The report reads _permissionDS, so pending edits are saved or discarded first.
            // Cancel aborts printing.
            if (!OkToLeave()) { return; }

            //Run report
            rptGroupPermissions report = new rptGroupPermissions(_permissionDS, _userGroupName);
            report.Run();

            //Print report
            PrintUI.PrintReport(OpusGlobal.Instance().ActiveComputer.ComputerID, report, PrintType.UserGroupPermissions);
        }
	}
}
