/*
 * Drives the resource manager dialog. It subscribes to frmResource's events, loads the resource,
 * office and room lists from the web services, builds detail controls in the form's panel and
 * fills the tree. Tree selection, New, Delete and drag-drop each turn the selected node into a
 * WindowType. ControlBroker then hides everything through Disable and shows the control for that
 * type, setting the New button and menu state. When _useOffice is false, the tree has only
 * resource nodes and the office view shows the base control instead.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.UI.Scheduler
{
	internal class ResourceUI : OPUS.UI.General.BaseUI
	{
		protected frmResource Frm
		{ 
			// frm is created as a frmResource in the constructor, so the cast holds unless frm is
			// reassigned to another form type.
			get { return (frmResource)frm; }
			set { frm = value; }
		}

		/// <summary>
		/// Implicit values None = 0, Office = 1 and Resource = 2. Delete, AddNew and DragDropSave
		/// compute these numbers from the tree depth.
		/// </summary>
		protected enum WindowType 
		{
			None,
			Office,
			Resource
		}

		#region Declares

		private DataSet _dsOffice;
		private DataSet _dsResource;

		private OPUS.UI.Main.ctrlOffices _cBase;
		private OPUS.UI.Main.ctrlOffice _cOffice;
		private ctrlResource _cResource;
	
		private bool _useOffice = false;
		
		#endregion Declares

		public ResourceUI()
		{
			this.frm = new frmResource();
			this.InitializeComponent();
			this.Initialize();
		}

		protected internal void InitializeComponent()
		{
			((frmResource)this.frm).DragDrop +=new EventHandler(this.DragDropSave);
			((frmResource)this.frm).Delete_Click +=new EventHandler(this.Delete);
			((frmResource)this.frm).New_Click +=new EventHandler(this.AddNew);
			((frmResource)this.frm).AfterSelect +=new EventHandler(this.AfterSelect);
			((frmResource)this.frm).InitResource +=new EventHandler(this.Initialize);
		
		}
		
		#region Metods

        public void Initialize(object sender, EventArgs e)
        {
            Initialize();
        }

		public void Initialize()
		{
            OpusGlobal opus = OpusGlobal.Instance();

			// Clearing the panel first means a re-initialise from the form's InitResource event
			// (F5) replaces the detail controls instead of stacking a second set.
			Frm.panelDetail.Controls.Clear();

			//Setup user control for resource

           _dsResource = opus.SchedulerWebService.GetResourceList(false);

			_cResource = new ctrlResource();

			_cResource.Visible=false;
			_cResource.DataSet = _dsResource;
			_cResource.UseOffice = _useOffice;
			_cResource.Init();

			Frm.panelDetail.Controls.Add(_cResource);

			_cResource.SaveFinished += new EventHandler(SaveFinished);
			_cResource.DeleteFinished += new EventHandler(DeleteFinished);
		

			//Setup user control for office
            _dsOffice = opus.MainWebService.GetOfficeList();

			// Constraints are off so that a placeholder row with a null OfficeID can be added.
			// AcceptChanges then marks that row unchanged, so it is not kept as a pending insert.
			_dsOffice.EnforceConstraints = false;
			DataRowView row = new DataView(_dsOffice.Tables["Office"]).AddNew();
			row.BeginEdit();
			row["OfficeName"] = General.Properties.Resources.ResText_None_;
			row["OfficeID"] = System.DBNull.Value;
			row.EndEdit();
			_dsOffice.AcceptChanges();

			_cOffice = new OPUS.UI.Main.ctrlOffice();
			_cOffice.Visible = false;
			_cOffice.Enabled = false;
            
			_cOffice.DataSet = _dsOffice;
			_cOffice.Init();

			Frm.panelDetail.Controls.Add(_cOffice);

			_cOffice.SaveFinished += new EventHandler(SaveFinished);
			_cOffice.DeleteFinished += new EventHandler(DeleteFinished);
			

			//Setup base control 
			_cBase = new OPUS.UI.Main.ctrlOffices();

			_cBase.Visible = false;
			_cBase.Caption = OPUS.UI.Scheduler.Properties.Resources.frmResource_Text;
			_cBase.Text = OPUS.UI.Scheduler.Properties.Resources.frmResource_Description;

			Frm.panelDetail.Controls.Add(_cBase);


			//Fill office resource combo

            DataSet dsRoomCombo = opus.MainWebService.GetRoomList();

			dsRoomCombo.EnforceConstraints = false;
			DataRowView rowRoom  = new DataView(dsRoomCombo.Tables["Room"]).AddNew();
			rowRoom.BeginEdit();
			rowRoom["RoomName"] = OPUS.UI.Scheduler.Properties.Resources.frmResource_NoRoom;
			rowRoom["RoomID"] = System.Convert.DBNull;
			rowRoom.EndEdit();
			dsRoomCombo.AcceptChanges();


			// The room list gets the same kind of "no room" placeholder row before it is handed to
			// the resource control.
			_cResource.InitRoomCombo(dsRoomCombo);

			if(_useOffice)
				_cResource.InitOfficeCombo(_dsOffice);

			//Rebind all datasets
			_cResource.RebindDataSet();
			_cOffice.RebindDataSet();

			//crate tree 
			TreeTable[] tableList = null;

			if(_useOffice)
			{
				tableList= new OPUS.UI.General.TreeTable[2];
				
				tableList[0] = new TreeTable(_dsOffice.Tables["Office"], "OfficeID","OfficeName","", TreeImage.Office);
				tableList[1] = new TreeTable(_dsResource.Tables["Resource"], "ResourceID", "ResourceName", "Office_ID", TreeImage.Resource);
			}
			else
			{
				tableList= new OPUS.UI.General.TreeTable[1];
				
				tableList[0] = new TreeTable(_dsResource.Tables["Resource"], "ResourceID", "ResourceName", "", TreeImage.Resource);
			}

			Frm.treeOffice.TreeTables = tableList;
			Frm.treeOffice.RootNodeName = OPUS.UI.Scheduler.Properties.Resources.frmResource_Resources;

			Frm.treeOffice.InitializeTree();

		}

		
		/// <summary>
		/// A None request is promoted to Office when offices are not used. The Office branch then
		/// shows _cBase, so the root node still shows the base control and enables New, subject to
		/// the Clinician Add permission.
		/// </summary>
		protected void ControlBroker(WindowType type) 
		{
			if(type == WindowType.None && !_useOffice)
				type = WindowType.Office;

			Disable();

			switch (type)
			{
				case WindowType.None:
					_cBase.Visible = true;
					break;
				case WindowType.Office:
					if(_useOffice)
						_cOffice.Visible=true;
					else
						_cBase.Visible = true;

					Frm.cmdNew.Enabled = OpusGlobal.Instance().Permission.HasAccess(Entity.Clinician, Permission.Add);


					Frm.cmdNew.Text = OPUS.UI.Scheduler.Properties.Resources.frmResource_NewResource;

					Frm.menuItemAdd.Enabled = true;
                    Frm.menuItemAdd.Text = OPUS.UI.Scheduler.Properties.Resources.frmResource_NewResource;


					break;
				case WindowType.Resource:
					_cResource.Visible=true;
				
					Frm.menuItemDelete.Enabled = true;
					break;
			}

		}

		public void AfterSelect(object sender, EventArgs e) 
		{
			// The sender is the TreeNode that frmResource passes in. A node whose Tag is null,
			// such as the root, keeps WindowType.None.
			DataRowView view= (DataRowView)((TreeNode)sender).Tag;

			WindowType type = WindowType.None;


			if(view != null)
			{
				switch(view.Row.Table.TableName)
				{
					case "Office":
						type = WindowType.Office;
						break;
					case "Resource":
						type = WindowType.Resource;
						break;
				}
			} 
			ControlBroker(type);

		}

		private void SaveFinished(object sender, EventArgs e) 
		{
			Frm.treeOffice.UpdateCurrentNode();
		}

		private void DeleteFinished(object sender, EventArgs e) 
		{
			Frm.treeOffice.RemoveCurrentRow();
		}

		public void Delete(object sender, EventArgs e) 
		{
			TreeNode node = Frm.treeOffice.SelectedNode;
			int depth = Frm.treeOffice.GetDepth(node);

			// For example, with _useOffice false a depth of 0 gives 0 + 0 + 2 = 2 (Resource), and
			// a depth of 1 gives 3, which matches no case, so nothing is deleted.
			WindowType type = (WindowType)((int)WindowType.None + depth + (_useOffice ? 1 : 2));

			switch (type)
			{
				case WindowType.Office:
					_cOffice.Delete();
					break;
				case WindowType.Resource:
					_cResource.Delete();
					break;
			}

		}

		public void AddNew(object sender, EventArgs e) 
		{
			// The child node is added first, so the depth below is read from the new node, which
			// is now selected.
			Frm.treeOffice.AddNewChild();

			TreeNode node = Frm.treeOffice.SelectedNode;
			int depth = Frm.treeOffice.GetDepth(node);

			WindowType type = (WindowType)((int)WindowType.None + depth + (_useOffice ? 1 : 2));
			ControlBroker(type);
		}

        public void DragDropSave(object sender, EventArgs e)
        {
            TreeNode node = Frm.treeOffice.SelectedNode;
            int depth = Frm.treeOffice.GetDepth(node);

            // The offset here is one higher than in Delete. With _useOffice false, depth 0 gives
            // 3, which matches no case, so nothing is saved and ControlBroker only runs Disable.
            WindowType type = (WindowType)((int)WindowType.None + depth + (_useOffice ? 2 : 3));
            switch (type)
            {
                case WindowType.Office:
                    _cOffice.Save();
                    break;
                case WindowType.Resource:
                    _cResource.Save();
                    break;
            }

            ControlBroker(type);
        }


		/// <summary>
		/// Returns every control to hidden and every command to disabled. The callers then switch
		/// on only what the chosen WindowType allows.
		/// </summary>
		private void Disable()
		{
			_cResource.Visible=false;
			_cBase.Visible=false;
			_cOffice.Visible = false;

			Frm.cmdNew.Enabled=false;
			Frm.cmdNew.Text = GetString("cmdNew_Text", "&New", false);

			Frm.menuItemAdd.Enabled=false;
			Frm.menuItemAdd.Text = GetString("cmdNew_Text", "New", false);

			Frm.menuItemDelete.Enabled = false;
		}
		
		
		#endregion Metods

   }
}
