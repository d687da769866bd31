/*
 * Shows a dialog that loads offices, rooms and computers from the main web service into a
 * three-level tree and hands the chosen computer ids back through SelectedCompIds. The constructor
 * stores the caller and direction before building controls, loading data and setting texts,
 * because Initialize and Translate both branch on them. In From mode the tree has no checkboxes
 * and only the one selected computer node is read; in To mode checking a node cascades to its
 * descendants and every checked computer node is collected. For the X-ray caller in From mode, the
 * computer list is filtered before the tree is built. Ids are added only when the dialog closes
 * with OK.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.BusinessLogic.DA;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General
{
    public class frmPrintSettingSelectComputers : frmBase
    {
        #region Fields

        /// <summary>
        /// Direction of the copy; decides checkbox use, window texts and how the selection is read
        /// on close.
        /// </summary>
        private eMoveFromTo MoveFromTo;
        private eCaller Caller;
        private DataSet _officeDS;
        private DataSet _roomDS;
        private DataSet _computerDS;
        /// <summary>
        /// Filled only in the FormClosing handler after OK; callers read it once the dialog has
        /// closed.
        /// </summary>
        public List<int> SelectedCompIds = new List<int>();

        #endregion

        #region constructor

        public frmPrintSettingSelectComputers(eMoveFromTo moveFromTo, eCaller caller)
        {
            Caller = caller;
            MoveFromTo = moveFromTo;
            InitializeComponent();
            Initialize();
            Translate();
        }

        #endregion

        #region Thread Methods

        private void Initialize()
        {
            // The finally block restores the cursor even when a service call or tree build throws.
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                #region Off/Room/Comp

                OpusGlobal opusglobal = OpusGlobal.Instance();

                _officeDS = opusglobal.MainWebService.GetOfficeDynamic(OPUS.Data.Main.OfficeDataSelection.AllOfficesForLoggedInUser);
                _roomDS = opusglobal.MainWebService.GetRoomList();
                _computerDS = opusglobal.MainWebService.GetComputerList(true);

                // Filtering must run before the TreeTables are built, so removed computer rows
                // never reach the tree.
                if(Caller == eCaller.XRaySettings && MoveFromTo == eMoveFromTo.From)
                {
                    RemoveComputersWithNoGeneralXraySettings();
                }

                // The array order and parent-link columns give the nesting: offices have no parent
                // column, rooms hang off Office_ID and computers off Room_ID.
                TreeTable ttOffice = new TreeTable(_officeDS.Tables["Office"], "OfficeID", "OfficeName", "", TreeImage.Office);
                TreeTable ttRoom = new TreeTable(_roomDS.Tables["Room"], "RoomID", "RoomName", "Office_ID", TreeImage.Room);
                TreeTable ttComp = new TreeTable(_computerDS.Tables["Computer"], "ComputerID", "AliasName", "Room_ID", TreeImage.Computer);
                treeOffice.TreeTables = new TreeTable[] {ttOffice, ttRoom, ttComp};
                treeOffice.RootNodeName = Resources.ResText_Office;
                treeOffice.InitializeTree();
                if (MoveFromTo == eMoveFromTo.From)
                {
                    // In From mode a single highlighted node is the selection, so checkboxes are
                    // switched off after the tree is built.
                    treeOffice.CheckBoxes = false;
                }
                #endregion
            }
            catch (Exception err)
            {
                HandleError(err);
            }
            finally
            {
                Cursor.Current = Cursors.Default;
            }
        }

        /// <summary>
        /// Keeps only computers that have X-ray settings rows with no user, minus the active
        /// computer. Example: such rows exist for computers 4, 7 and 9 and the active computer is
        /// 7, so only 4 and 9 stay in the list.
        /// </summary>
        private void RemoveComputersWithNoGeneralXraySettings()
        {
            //Get a list of compids which has General XRay Settings
            string sql = "SELECT DISTINCT(Computer_ID) FROM XRaySettings where (User_ID is NULL)";

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql);
            List<int> lstComputers = new List<int>();

            foreach (DataRow drComp in ds.Tables[0].Rows)
            {
                // The cast expects a non-null integer column; DISTINCT keeps each id once.
                lstComputers.Add((int) drComp["Computer_ID"]);
            }

            //Does DataSet contains the active comp ---> Remove it
            int activeComputerId = OpusGlobal.Instance().ActiveComputer.ComputerID;
            if (lstComputers.Contains(activeComputerId))
            {
                lstComputers.Remove(activeComputerId);
            }

            //Remove comps from CompDS as they are not found in ListIds
            List<DataRow> lstRowsToRemove = new List<DataRow>();
            // Rows are gathered first and removed afterwards, since removing rows while
            // enumerating the same collection would break the foreach.
            foreach (DataRow drComp in _computerDS.Tables[0].Rows)
            {
                if (!lstComputers.Contains((int)drComp["ComputerID"]))
                {
                    lstRowsToRemove.Add(drComp);
                }
            }

            foreach (DataRow dataRow in lstRowsToRemove)
            {
                _computerDS.Tables[0].Rows.Remove(dataRow);
            }
        }
        #endregion
        #region Methods

        public override void Translate()
        {
            cmdCancel.Text = Resources.cmdCancel_Text;

            // The X-ray caller labels OK as Copy and never shows the warning; other callers show
            // the warning only in To mode.
            switch (Caller)
	        {
                case eCaller.XRaySettings:
                    {
                        cmdOK.Text = Resources.cmdCopy_Text;
                        
                        if (MoveFromTo == eMoveFromTo.To)
                        {
                            Text = Resources.frmPrintSettingSelectComputers_Text_XRay;
                        }
                        else if (MoveFromTo == eMoveFromTo.From)
                        {
                            Text = Resources.frmPrintSettingSelectComputers_Text2_XRay;
                        }
                        break;
                    }
                default:
                    {
                        cmdOK.Text = Resources.cmdOK_Text;

                        if (MoveFromTo == eMoveFromTo.To)
                        {
                            Text = Resources.frmPrintSettingSelectComputers_Text;
                            lblWarning.Text = Resources.frmPrintSettingSelectComputers_Warning4;
                            lblWarning.Visible = true;
                        }
                        else if (MoveFromTo == eMoveFromTo.From)
                        {
                            Text = Resources.frmPrintSettingSelectComputers_Text2;
                        }
                        break;
                    }
	        }
        }

        /// <summary>
        /// Sets every descendant at any depth to the same checked state, recursing through each
        /// node that has children.
        /// </summary>
        private void HandleCheckBoxesOnSubNodes(TreeNode treeNode, bool nodeChecked)
        {
            foreach (TreeNode node in treeNode.Nodes)
            {
                node.Checked = nodeChecked;
                if (node.Nodes.Count > 0)
                {
                    this.HandleCheckBoxesOnSubNodes(node, nodeChecked);
                }
            }
        }

        /// <summary>
        /// Check all subnodes 
        /// </summary>
        private void treeOffice_BeforeCheck(object sender, TreeViewCancelEventArgs e)
        {
            // Setting Checked in code raises BeforeCheck with an action other than ByMouse, so
            // this filter stops the cascade from re-entering itself for each child.
            if (e.Action == TreeViewAction.ByMouse && MoveFromTo == eMoveFromTo.To)
            {
                // BeforeCheck fires before the change, so the negated current state is the value
                // the node is about to take.
                HandleCheckBoxesOnSubNodes(e.Node, !e.Node.Checked);
            }
        }

        #endregion

        #region Eventhandlers

        private void frmPrintSettingSelectComputers_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Cancel or closing the window leaves SelectedCompIds empty.
            if (DialogResult != DialogResult.OK)
                return;

            if (MoveFromTo == eMoveFromTo.From)
            {
                // Level 3 is the computer depth below the root, office and room levels; selecting
                // an office or room yields no id.
                if (treeOffice.SelectedNode != null && treeOffice.SelectedNode.Level == 3)
                {
                    // Each tree node's Tag holds the DataRowView of its source row.
                    DataRowView drv = (DataRowView)treeOffice.SelectedNode.Tag;
                    SelectedCompIds.Add(Functions.NotDBNullInt(drv["ComputerID"]));
                }
            }
            else
            {
                if (treeOffice.Nodes.Count > 0)
                {
                    // Despite their names, roomNode walks office nodes and compNode walks room
                    // nodes; only the innermost loop, over computers, is read.
                    foreach (TreeNode roomNode in treeOffice.Nodes[0].Nodes)
                    {
                        foreach (TreeNode compNode in roomNode.Nodes)
                        {
                            foreach (TreeNode node in compNode.Nodes)
                            {
                                if (node.Checked)
                                {
                                    DataRowView drv = (DataRowView)node.Tag;
                                    SelectedCompIds.Add(Functions.NotDBNullInt(drv["ComputerID"]));
                                }
                            }
                        }
                    }
                }
            }
        }

        #endregion

        #region Designer
        private System.ComponentModel.IContainer components;

        private OPUS.UI.General.OPUSTreeView treeOffice;
        private OpusButton cmdCancel;
        private OpusLabel lblWarning;
        private OpusButton cmdOK;
        private System.Windows.Forms.ToolTip toolTip;
        private PermissionProvider permissionProvider;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The OK and Cancel buttons set the DialogResult that the FormClosing handler checks, and
        /// the BeforeCheck and FormClosing handlers are wired here.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.treeOffice = new OPUS.UI.General.OPUSTreeView();
            this.cmdCancel = new OpusButton();
            this.lblWarning = new OpusLabel();
            this.cmdOK = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout(); 
            // 
            // treeOffice
            // 
            this.treeOffice.AllowDrop = true;
            this.treeOffice.CheckBoxes = true;
            this.treeOffice.HideSelection = false;
            this.treeOffice.ImageIndex = 0;
            this.treeOffice.Indent = 19;
            this.treeOffice.ItemHeight = 16;
            this.treeOffice.Location = new System.Drawing.Point(5, 5);
            this.treeOffice.Name = "treeOffice";
            this.treeOffice.SelectedImageIndex = 0;
            this.treeOffice.Size = new System.Drawing.Size(350, 300);
            this.treeOffice.Sorted = true;
            this.treeOffice.TabIndex = 0;
            this.treeOffice.BeforeCheck += new TreeViewCancelEventHandler(treeOffice_BeforeCheck);
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(264, 346);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 1;
            this.cmdCancel.Text = "&Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;

            // 
            // lblWarning
            // 
            this.lblWarning.BorderColor = System.Drawing.Color.Black;
            this.lblWarning.BorderWidth = 1;
            this.lblWarning.ForeColor = System.Drawing.Color.Red;
            this.lblWarning.Location = new System.Drawing.Point(9, 309);
            this.lblWarning.Name = "lblWarning";
            this.lblWarning.Size = new System.Drawing.Size(346, 29);
            this.lblWarning.TabIndex = 2;
            this.lblWarning.Text = "Warning text here..";
            this.lblWarning.Visible = false;
            
            // 
            // cmdOK
            // 
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(173, 346);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 23);
            this.cmdOK.TabIndex = 3;
            this.cmdOK.Text = "&OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            // 
            // frmPrintSettingSelectComputers
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.ClientSize = new System.Drawing.Size(362, 391);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.lblWarning);
            this.Controls.Add(this.treeOffice);
            this.Controls.Add(this.cmdCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPrintSettingSelectComputers";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmPrintSettingSelectComputers";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmPrintSettingSelectComputers_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
