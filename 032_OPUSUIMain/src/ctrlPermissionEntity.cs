/*
 * One row of six permission check boxes for a single permission entity and a single owner, which
 * is an application, user group, employee or business. The caller sets EntityRow and the owner
 * properties, then calls LoadData. LoadData finds the owner's PermissionRow, ticks boxes from its
 * bit flags or from the entity's default, and shows only the boxes the entity's permission type
 * allows, packed left to right. SaveData writes the ticked bits back, adding a PermissionRow to
 * the same PermissionDS when the owner had none.
 */
using System; 
using System.ComponentModel; 
using System.Data; 
using System.Drawing; 
using System.Windows.Forms;
using OPUS.Main;
using OPUS.Global;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
	public class ctrlPermissionEntity : OPUS.UI.General.ctrlBase
	{
		#region private fields
		/// <summary>
		/// Visible boxes are placed from x = 150 at y = 5, 80 apart. If only Read and Modify are
		/// allowed, they land at 150 and 230, replacing the designer locations.
		/// </summary>
		private const int ColumnSpacing = 80;
		private const int LeftSpacing = 150;
		private const int TopSpacing = 5;
		#endregion
		
		#region UI Controls
		private OPUS.UI.General.OpusCheckBox checkYes;
		private OPUS.UI.General.OpusCheckBox checkView;
		private OPUS.UI.General.OpusCheckBox checkDelete;
		private OPUS.UI.General.OpusCheckBox checkModify;
		private OPUS.UI.General.OpusCheckBox checkCreate;
		private OPUS.UI.General.OpusCheckBox checkRead;
		
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;
		#endregion

		#region constructor
		public ctrlPermissionEntity()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();

			// Runs after InitializeComponent because it writes into the check boxes created there.
			this.Translate();
			

		}
		#endregion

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



		#region SERVICE PROVIDER METHODS
		/// <summary>
		/// Must be set before LoadData or SaveData, since both dereference it.
		/// </summary>
		public OPUS.Data.Main.PermissionDS.PermissionEntityRow EntityRow
		{
			set
			{
				this.entityRow = value;
			}
			get
			{
				return this.entityRow;
			}
		}

		public int OwnerId
		{
			set
			{
				this.ownerId = value;
			}
			get
			{
				return this.ownerId;
			}
		}

		public Guid OwnerGUID
		{
			set
			{
				this.ownerGUID = value;
			}
			get
			{
				return this.ownerGUID;
			}
		}
		
		/// <summary>
		/// Decides which column LoadData matches. OwnerId is compared for Application, Employee and
		/// Business, OwnerGUID for UserGroup.
		/// </summary>
		public PermissionOwnerType OwnerType
		{
			set
			{
				this.ownerType = value;
			}
			get
			{
				return this.ownerType;
			}
		}
		#endregion
		
		#region private MEMBERS
		private OPUS.Data.Main.PermissionDS.PermissionEntityRow entityRow;
		private OPUS.Data.Main.PermissionDS.PermissionEntityGroupRow entityGroupRow;
		private OPUS.Data.Main.PermissionDS.PermissionTypeRow typeRow;
		/// <summary>
		/// Null until LoadData finds a match or SaveData creates a row. LoadData does not clear it
		/// before searching.
		/// </summary>
		private OPUS.Data.Main.PermissionDS.PermissionRow permissionRow;
		private int ownerId;
		private Guid ownerGUID;
		private PermissionOwnerType ownerType;
		
		
		/// <summary>
		/// Boxes are laid out in a fixed order: Read, Create, Modify, Delete, View, Yes. typeRow
		/// must already be set by LoadData.
		/// </summary>
		private void MakeVisible()
		{
			int position = LeftSpacing;
			int typecode = this.typeRow.PermissionCode;
			
			position = SetItemVisible(typecode, Permission.READ, this.checkRead, position);
			position = SetItemVisible(typecode, Permission.CREATE, this.checkCreate, position);
			position = SetItemVisible(typecode, Permission.MODIFY, this.checkModify, position);
			position = SetItemVisible(typecode, Permission.DELETED, this.checkDelete, position);
			position = SetItemVisible(typecode, Permission.ACCESS, this.checkView, position);
			position = SetItemVisible(typecode, Permission.YES, this.checkYes, position);
		}
		
		private int SetItemVisible(int defValue, Permission permission, System.Windows.Forms.CheckBox checkBox, int position)
		{
			// A box is visible only if all of its flag bits are present in the type code. For
			// example, a flag 2 against code 6 gives 2 & 6 = 2, so it is shown; against code 5 the
			// result is 0, so it is hidden. Hidden boxes keep their Checked state.
			checkBox.Visible = ((int)permission & (short)defValue ) == (int)permission;
			if( checkBox.Visible )
			{
				checkBox.Location = new Point(position, TopSpacing);
				position += ColumnSpacing;
			}
			return position;
		}
		
		/// <summary>
		/// The owner's own row wins; without one, the entity's DefaultPermission is shown.
		/// </summary>
		private void SetData()
		{
			int intPermission = 0;
			if( permissionRow == null )
			{
				intPermission = this.entityRow.DefaultPermission;
			}
			else
			{
				intPermission = this.permissionRow.Permission;
			}

			this.checkRead.Checked   = ((int)Permission.READ    & (short)intPermission) == (int)Permission.READ;
			this.checkCreate.Checked = ((int)Permission.CREATE  & (short)intPermission) == (int)Permission.CREATE;
			this.checkModify.Checked = ((int)Permission.MODIFY  & (short)intPermission) == (int)Permission.MODIFY;
			this.checkDelete.Checked = ((int)Permission.DELETED & (short)intPermission) == (int)Permission.DELETED;
			this.checkView.Checked   = ((int)Permission.ACCESS  & (short)intPermission) == (int)Permission.ACCESS;
			this.checkYes.Checked    = ((int)Permission.YES     & (short)intPermission) == (int)Permission.YES;
		}
		#endregion
		
		#region PUBLIC METHODS
		public void LoadData()
		{
			this.entityGroupRow = this.entityRow.PermissionEntityGroupRow;
			this.typeRow = this.entityRow.PermissionTypeRow;

			// The first row whose owner column equals the id wins. A null column holds DBNull,
			// which never equals the id, so rows of other owner types are skipped.
			foreach(OPUS.Data.Main.PermissionDS.PermissionRow pRow in this.entityRow.GetPermissionRows() )
			{
				if ( ownerType == PermissionOwnerType.Application && ((System.Data.DataRow)pRow)["Application_ID"].Equals(this.ownerId) )
				{
					permissionRow = pRow;
					break;
				}
				else if ( ownerType == PermissionOwnerType.UserGroup && ((System.Data.DataRow)pRow)["UserGroup_GUID"].Equals(this.ownerGUID) )
				{
					permissionRow = pRow;
					break;
				}
				else if ( ownerType == PermissionOwnerType.Employee && ((System.Data.DataRow)pRow)["Employee_ID"].Equals(this.ownerId) )
				{
					permissionRow = pRow;
					break;
				}
				else if ( ownerType == PermissionOwnerType.Business && ((System.Data.DataRow)pRow)["Business_ID"].Equals(this.ownerId) )
				{
					permissionRow = pRow;
					break;
				}
			}
			// Ticks boxes first, then hides those not allowed by the type code.
			SetData();
			MakeVisible();
		}
		
		public void SaveData()
		{
			if( permissionRow == null)
			{
				// A new row starts with the owner's id in every id column and permission 0. The
				// columns that do not belong to OwnerType are then set to null, so only the
				// owner's column identifies it.
				PermissionDS ds = (PermissionDS)this.entityRow.Table.DataSet;
				permissionRow = ds.Permission.AddPermissionRow(entityRow, ownerGUID, this.ownerId, this.ownerId, this.ownerId, 0);
				if( ownerType != PermissionOwnerType.Business )
				{
					permissionRow.SetBusiness_IDNull();
				}
				if( ownerType != PermissionOwnerType.Employee )
				{
					permissionRow.SetEmployee_IDNull();
				}
				if( ownerType != PermissionOwnerType.Application )
				{
					permissionRow.SetApplication_IDNull();
				}
				if( ownerType != PermissionOwnerType.UserGroup )
				{
					permissionRow.SetUserGroup_GUIDNull();
				}
			}
			// The sum of the flag values of all ticked boxes, counted whether or not the box is
			// visible.
			int permission = (this.checkRead.Checked    ? (int)Permission.READ    :0) +
							 (this.checkCreate.Checked  ? (int)Permission.CREATE  :0) +
							 (this.checkModify.Checked  ? (int)Permission.MODIFY  :0) +
							 (this.checkDelete.Checked  ? (int)Permission.DELETED	:0) + 
							 (this.checkView.Checked    ? (int)Permission.ACCESS  :0) +
							 (this.checkYes.Checked     ? (int)Permission.YES     :0);

			// Writes to the row only when the value differs. The cast matches the row's short
			// Permission property.
			if(permissionRow.Permission!=permission)
			{
				permissionRow.Permission = (short)permission;
			}
		}
		#endregion
		
		#region Windows Form Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.checkYes = new OPUS.UI.General.OpusCheckBox();
			this.checkView = new OPUS.UI.General.OpusCheckBox();
			this.checkDelete = new OPUS.UI.General.OpusCheckBox();
			this.checkModify = new OPUS.UI.General.OpusCheckBox();
			this.checkCreate = new OPUS.UI.General.OpusCheckBox();
			this.checkRead = new OPUS.UI.General.OpusCheckBox();
			this.SuspendLayout();
			// 
			// checkYes
			// 
			this.checkYes.Location = new System.Drawing.Point(250, 0);
			this.checkYes.Name = "checkYes";
			this.checkYes.Size = new System.Drawing.Size(74, 16);
			this.checkYes.TabIndex = 12;
			this.checkYes.Text = "Yes";
			this.checkYes.CheckedChanged += new EventHandler(checkYes_CheckedChanged);
			// 
			// checkView
			// 
			this.checkView.Location = new System.Drawing.Point(200, 0);
			this.checkView.Name = "checkView";
			this.checkView.Size = new System.Drawing.Size(64, 16);
			this.checkView.TabIndex = 11;
			this.checkView.Text = "View";
			this.checkView.CheckedChanged += new EventHandler(checkView_CheckedChanged);
			// 
			// checkDelete
			// 
			this.checkDelete.Location = new System.Drawing.Point(165, 0);
			this.checkDelete.Name = "checkDelete";
			this.checkDelete.Size = new System.Drawing.Size(62, 16);
			this.checkDelete.TabIndex = 10;
			this.checkDelete.Text = "Delete";
			this.checkDelete.CheckedChanged += new EventHandler(checkDelete_CheckedChanged);
			// 
			// checkModify
			// 
			this.checkModify.Location = new System.Drawing.Point(110, 0);
			this.checkModify.Name = "checkModify";
			this.checkModify.Size = new System.Drawing.Size(68, 16);
			this.checkModify.TabIndex = 9;
			this.checkModify.Text = "Modify";
			this.checkModify.CheckedChanged += new EventHandler(checkModify_CheckedChanged);
			// 
			// checkCreate
			// 
			this.checkCreate.Location = new System.Drawing.Point(55, 0);
			this.checkCreate.Name = "checkCreate";
			this.checkCreate.Size = new System.Drawing.Size(74, 16);
			this.checkCreate.TabIndex = 8;
			this.checkCreate.Text = "Create";
			this.checkCreate.CheckedChanged += new EventHandler(checkCreate_CheckedChanged);
			// 
			// checkRead
			// 
			this.checkRead.Location = new System.Drawing.Point(0, 0);
			this.checkRead.Name = "checkRead";
			this.checkRead.Size = new System.Drawing.Size(ColumnSpacing, 16);
			this.checkRead.TabIndex = 7;
			this.checkRead.Text = "Read";
			this.checkRead.CheckedChanged += new EventHandler(checkRead_CheckedChanged);
			// 
			// ctrlPermissionEntity
			// 
			this.BackColor = System.Drawing.Color.White;
			this.Controls.Add(this.checkYes);
			this.Controls.Add(this.checkView);
			this.Controls.Add(this.checkDelete);
			this.Controls.Add(this.checkModify);
			this.Controls.Add(this.checkCreate);
			this.Controls.Add(this.checkRead);
			this.Name = "ctrlPermissionEntity";
			this.Size = new System.Drawing.Size(292, 14);
			this.ResumeLayout(false);

		}
		#endregion

		private void checkView_CheckedChanged(object sender, System.EventArgs e)
		{
		
		}

		private void checkDelete_CheckedChanged(object sender, System.EventArgs e)
		{
		
		}

		private void checkModify_CheckedChanged(object sender, System.EventArgs e)
		{
		
		}

		private void checkCreate_CheckedChanged(object sender, System.EventArgs e)
		{
		
		}

		private void checkRead_CheckedChanged(object sender, System.EventArgs e)
		{
		
		}

		private void checkYes_CheckedChanged(object sender, System.EventArgs e)
		{
		
		}

		private void Translate()
		{
			try
			{
				// An exception here is swallowed, so the failing box and every later one keep
				// their designer text.
				this.checkYes.Text = OPUS.UI.Main.Properties.Resources.ResText_checkYes;
				this.checkView.Text = OPUS.UI.Main.Properties.Resources.ResText_checkView;
				this.checkDelete.Text = OPUS.UI.Main.Properties.Resources.ResText_checkDelete;
				this.checkModify.Text = OPUS.UI.Main.Properties.Resources.ResText_checkModify;
				this.checkCreate.Text = OPUS.UI.Main.Properties.Resources.ResText_checkCreate;
				this.checkRead.Text = OPUS.UI.Main.Properties.Resources.ResText_checkRead;
			}
			catch
			{
			}

		}
	}
}
