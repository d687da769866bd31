/*
 * A Windows Forms user control that edits address rows of a DataSet through the form's
 * BindingContext, with a context menu for picking among the addresses of the current parent row.
 * DataSource must be set before DataMember, because the DataMember setter only creates binding
 * managers when the data set is non-null. A DataMember of the form "Parent.Relation" also
 * subscribes to the parent's position changes, so the menu is rebuilt from that parent row's child
 * rows. Refresh rebinds the text boxes and rebuilds the menu. The name box's Leave handler commits
 * edits, and menu clicks move the address position.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using OPUS.Main;
using System.Resources;

namespace OPUS.UI.Components
{
	public class OpusAddress :  OPUS.UI.General.ctrlBase 
	{
		private System.ComponentModel.Container components;

		private System.Data.DataSet _objDataSet;
		
		private string _dataMember;
		private string _dataMemberParent;
		private string _dataMemberTable;

		private BindingManagerBase _bmAddress;
		private BindingManagerBase _bmParent;

		/// <summary>
		/// Row index last reported by the parent binding manager. It starts at 0 until the first
		/// PositionChanged event, and FillmnuAddress uses it directly as an index into the parent
		/// table's Rows.
		/// </summary>
		private int _parentPosition;

		protected OPUS.UI.General.OpusButton cmdDeleteAddress;
		protected OPUS.UI.General.OpusTextBox txtPriority;
		protected OPUS.UI.General.OpusButton cmdPriority;
		protected OPUS.UI.General.OpusButton cmdDDAddress;
		protected internal FirstLetterUpperCaseTextBox txtAddress1;
		protected internal OPUS.UI.General.OpusTextBox txtAddress2;
		protected internal OPUS.UI.General.OpusTextBox txtPostalCode;
		protected internal OPUS.UI.General.OpusTextBox txtCity;
		protected internal OPUS.UI.General.OpusTextBox txtCountry;
		protected OPUS.UI.General.OpusTextBox txtRegion;
		protected OPUS.UI.General.OpusTextBox txtName;
		protected internal OPUS.UI.General.OpusLabel lblCountry;
		protected OPUS.UI.General.OpusLabel lblRegion;
		protected internal OPUS.UI.General.OpusLabel lblCity;
		protected internal OPUS.UI.General.OpusLabel lblPostalcode;
		protected internal OPUS.UI.General.OpusLabel lblAddress2;
		protected internal OPUS.UI.General.OpusLabel lblAddress1;
		protected OPUS.UI.General.OpusLabel lblAddressName;
		protected internal OPUS.UI.General.OpusGroupBox fraAddress;
		protected OPUS.UI.General.OpusContextMenu mnuAddress;

		/// <summary>
		/// Provide the default name for a new record and the caption of the trailing add-new menu
		/// item.
		/// </summary>
		private string _resNewAddress = "";
		private string _resAddNew = "";

		public OpusAddress()
		{
			InitializeComponent();

			Translate();
		}
		
		public System.Data.DataSet DataSource 
		{
			get{ return _objDataSet;}
			set{_objDataSet = value;}
		}

		public string DataMember 
		{
			get{ return _dataMember;}
			set
			{
				_dataMember = value;

				if(_objDataSet != null)
				{
					_bmAddress = BindingContext[_objDataSet, _dataMember];
					char[] ch = {'.'} ;
					// For example, "Parent.Rel" splits into two parts, giving DataMemberParent
					// "Parent" and DataMemberTable "Rel". A plain "Addresses" has upper bound 0,
					// so no parent manager is created and the position is never tracked. Parts
					// beyond the second are ignored.
					string[] s = _dataMember.Split(ch);
					if (s.GetUpperBound(0)>0)
					{
						DataMemberParent = s[0];
						DataMemberTable = s[1];
					}
					else
						DataMemberTable = _dataMember;
				}
			}
		}

		protected string DataMemberParent 
		{
			get{ return _dataMemberParent;}
			set
			{
				_dataMemberParent = value;
				// Besides storing the name, this fetches the parent's binding manager so parent
				// navigation triggers Position_Changed.
				_bmParent = BindingContext[_objDataSet, _dataMemberParent];
				_bmParent.PositionChanged +=new EventHandler(Position_Changed);
			}
		}

		protected string DataMemberTable 
		{
			get{ return _dataMemberTable;}
			set{ _dataMemberTable = value;}
		}

		protected BindingManagerBase bmAddress 
		{
			get{ return _bmAddress;}
			set{ _bmAddress = value;}
		}
		protected BindingManagerBase bmParent 
		{
			get{ return _bmParent;}
			set{ _bmParent = value;}
		}

		public override void Refresh()
		{
			// Blanks the displayed values first, then rebinds only Address1, PostalCode and City.
			// The other boxes are filled by code elsewhere or left empty.
			if (_objDataSet != null & _dataMember != "")
			{
				txtName.Text = "";
				txtPriority.Text = "";
				txtAddress1.Text = "";
				txtAddress2.Text = "";
				txtPostalCode.Text = "";
				txtCity.Text = "";
				txtRegion.Text = "";
				
				// WinForms rejects a second binding to the same property of a control, so the old
				// bindings must be removed before adding new ones on every Refresh.
				txtAddress1.DataBindings.Clear();
				txtPostalCode.DataBindings.Clear();
				txtCity.DataBindings.Clear();
				
				txtAddress1.DataBindings.Add(new Binding("Text",_objDataSet,_dataMember + ".Address1"));
				txtPostalCode.DataBindings.Add(new Binding("Text",_objDataSet,_dataMember + ".PostalCode"));
				txtCity.DataBindings.Add(new Binding("Text",_objDataSet,_dataMember + ".City"));
				
				FillmnuAddress();
				
				Translate();
				base.Refresh();
			}
		}
		
		protected void Position_Changed(object sender, EventArgs e)
		{
			_parentPosition = ((BindingManagerBase)sender).Position;
			FillmnuAddress();
		}

		public virtual void EndCurrentEdit()
		{
			// Position is -1 when the address list is empty, and Current would then throw. Only a
			// row that is new or being edited is committed.
			if(bmAddress.Position >= 0)
			{
				DataRowView drv = (DataRowView)bmAddress.Current;
				if(drv.IsNew || drv.IsEdit)
				{
					bmAddress.EndCurrentEdit();
				}
			}
		}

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

		protected void cmdPriority_Click(object sender, System.EventArgs e)
		{
			
		}
		protected void FillmnuAddress()
		{
			mnuAddress.MenuItems.Clear();
			DataRow[] drowsAddress;

			try
			{
				// Yields no child items when the position is -1, past the table's row count, or on
				// a deleted row. A deleted row cannot return child rows. The add-new item is still
				// appended in these cases. Exceptions are swallowed, so a failure can leave the
				// menu partly filled after the Clear.
				if (_parentPosition != -1 && (DataSource.Tables[DataMemberParent].Rows.Count > _parentPosition))
				{
					if (DataSource.Tables[DataMemberParent].Rows[_parentPosition].RowState != DataRowState.Deleted)
						drowsAddress = DataSource.Tables[DataMemberParent].Rows[_parentPosition].GetChildRows(DataMemberTable) ;
					else 
						drowsAddress = new DataRow[0];
				}
				else
					drowsAddress = new DataRow[0] ;
			
				foreach(DataRow drow in drowsAddress)
				{
					// Each item's index equals its child row's index, which mnuAddress_OnClick
					// relies on when setting the address position.
					mnuAddress.MenuItems.Add(drow["Name"].ToString(), new EventHandler(mnuAddress_OnClick));
				}
				mnuAddress.MenuItems.Add(_resAddNew, new EventHandler(mnuAddress_OnClickNew));
			}
			catch{}
		}

		protected void cmdDDAddress_Click(object sender, System.EventArgs e)
		{
			System.Drawing.Point point;
			// Offsetting by the button's height opens the menu just below the button's bottom-left
			// corner.
			point = new Point(0,cmdDDAddress.Size.Height);
			mnuAddress.Show (cmdDDAddress, point);		
		}

		protected void mnuAddress_OnClickNew(object sender, EventArgs e)
		{
			AddNewAddressRecord();
		}

		public void AddNewAddressRecord()
		{
			bmAddress.AddNew();
			txtName.Text = _resNewAddress;
			// Count already includes the row just added. With two existing addresses, this shows
			// "3".
			txtPriority.Text = bmAddress.Count.ToString();

			txtName.Focus();
			// Selecting the default name lets the first keystroke replace it.
			txtName.SelectAll();

		}		
		
		protected void AddNewAddressToMenu()
		{
			// Runs only after the user edits the name, so leaving the box unchanged commits
			// nothing.
			if(txtName.Modified)
			{
				// With no current row, the typed name is kept in a local variable and written back
				// after AddNew creates a row for it.
				if(bmAddress.Position == -1)
				{
					string name = txtName.Text;
					bmAddress.AddNew();
					txtPriority.Text = bmAddress.Count.ToString();

					txtName.Text = name;				
				}
				bmAddress.EndCurrentEdit();
				FillmnuAddress();
				// Resetting Modified stops the next Leave from committing and rebuilding again.
				txtName.Modified = false;
			}
		}

		protected void mnuAddress_OnClick(object sender, EventArgs e)
		{
			MenuItem mnuitem = (MenuItem) sender;
			// Assumes the menu items are in the same order as the rows in the address binding
			// list. The add-new item has its own handler.
			bmAddress.Position = mnuitem.Index;
		}

		private void Translate()
		{
		}

		protected void DeleteCurrentAddress()
		{
			// The pending edit is committed before the current row is removed. Suspending and
			// resuming binding makes the bound controls re-read the new current item.
			bmAddress.EndCurrentEdit();
			bmAddress.RemoveAt(bmAddress.Position);
			bmAddress.SuspendBinding();
			bmAddress.ResumeBinding();
		}
		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(OpusAddress));
            this.cmdDeleteAddress = new OPUS.UI.General.OpusButton();
            this.txtPriority = new OPUS.UI.General.OpusTextBox();
            this.cmdPriority = new OPUS.UI.General.OpusButton();
            this.cmdDDAddress = new OPUS.UI.General.OpusButton();
            this.txtAddress1 = new FirstLetterUpperCaseTextBox();
            this.txtAddress2 = new OPUS.UI.General.OpusTextBox();
            this.txtPostalCode = new OPUS.UI.General.OpusTextBox();
            this.txtCity = new OPUS.UI.General.OpusTextBox();
            this.txtCountry = new OPUS.UI.General.OpusTextBox();
            this.txtRegion = new OPUS.UI.General.OpusTextBox();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.lblCountry = new OPUS.UI.General.OpusLabel();
            this.lblRegion = new OPUS.UI.General.OpusLabel();
            this.lblCity = new OPUS.UI.General.OpusLabel();
            this.lblPostalcode = new OPUS.UI.General.OpusLabel();
            this.lblAddress2 = new OPUS.UI.General.OpusLabel();
            this.lblAddress1 = new OPUS.UI.General.OpusLabel();
            this.lblAddressName = new OPUS.UI.General.OpusLabel();
            this.fraAddress = new OPUS.UI.General.OpusGroupBox();
            this.mnuAddress = new OPUS.UI.General.OpusContextMenu();
            this.fraAddress.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdDeleteAddress
            // 
            this.cmdDeleteAddress.AccessibleDescription = resources.GetString("cmdDeleteAddress.AccessibleDescription");
            this.cmdDeleteAddress.AccessibleName = resources.GetString("cmdDeleteAddress.AccessibleName");
            this.cmdDeleteAddress.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("cmdDeleteAddress.Anchor")));
            this.cmdDeleteAddress.BackColor = System.Drawing.SystemColors.Control;
            this.cmdDeleteAddress.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cmdDeleteAddress.BackgroundImage")));
            this.cmdDeleteAddress.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdDeleteAddress.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("cmdDeleteAddress.Dock")));
            this.cmdDeleteAddress.DockingControl = null;
            this.cmdDeleteAddress.Enabled = ((bool)(resources.GetObject("cmdDeleteAddress.Enabled")));
            this.permissionProvider.SetEntity(this.cmdDeleteAddress, OPUS.Main.Entity.ctMasterScreenBatch);
            this.cmdDeleteAddress.FlatStyle = ((System.Windows.Forms.FlatStyle)(resources.GetObject("cmdDeleteAddress.FlatStyle")));
            this.cmdDeleteAddress.Font = ((System.Drawing.Font)(resources.GetObject("cmdDeleteAddress.Font")));
            this.cmdDeleteAddress.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdDeleteAddress.Image = ((System.Drawing.Image)(resources.GetObject("cmdDeleteAddress.Image")));
            this.cmdDeleteAddress.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("cmdDeleteAddress.ImageAlign")));
            this.cmdDeleteAddress.ImageIndex = ((int)(resources.GetObject("cmdDeleteAddress.ImageIndex")));
            this.cmdDeleteAddress.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("cmdDeleteAddress.ImeMode")));
            this.cmdDeleteAddress.Location = ((System.Drawing.Point)(resources.GetObject("cmdDeleteAddress.Location")));
            this.cmdDeleteAddress.Name = "cmdDeleteAddress";
            this.permissionProvider.SetPermission(this.cmdDeleteAddress, OPUS.Main.Permission.Create);
            this.cmdDeleteAddress.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("cmdDeleteAddress.RightToLeft")));
            this.cmdDeleteAddress.Size = ((System.Drawing.Size)(resources.GetObject("cmdDeleteAddress.Size")));
            this.cmdDeleteAddress.TabIndex = ((int)(resources.GetObject("cmdDeleteAddress.TabIndex")));
            this.cmdDeleteAddress.Text = resources.GetString("cmdDeleteAddress.Text");
            this.cmdDeleteAddress.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("cmdDeleteAddress.TextAlign")));
            this.cmdDeleteAddress.Visible = ((bool)(resources.GetObject("cmdDeleteAddress.Visible")));
            this.cmdDeleteAddress.Click += new System.EventHandler(this.cmdDeleteAddress_Click);
            // 
            // txtPriority
            // 
            this.txtPriority.AcceptsReturn = true;
            this.txtPriority.AccessibleDescription = resources.GetString("txtPriority.AccessibleDescription");
            this.txtPriority.AccessibleName = resources.GetString("txtPriority.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtPriority, true);
            this.txtPriority.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtPriority.Anchor")));
            this.txtPriority.AutoSize = ((bool)(resources.GetObject("txtPriority.AutoSize")));
            this.txtPriority.BackColor = System.Drawing.SystemColors.Window;
            this.txtPriority.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtPriority.BackgroundImage")));
            this.txtPriority.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtPriority.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtPriority.Dock")));
            this.txtPriority.Enabled = ((bool)(resources.GetObject("txtPriority.Enabled")));
            this.errorProvider.SetError(this.txtPriority, resources.GetString("txtPriority.Error"));
            this.errorProvider.SetFieldType(this.txtPriority, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtPriority.Font = ((System.Drawing.Font)(resources.GetObject("txtPriority.Font")));
            this.txtPriority.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtPriority, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtPriority.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtPriority, ((int)(resources.GetObject("txtPriority.IconPadding"))));
            this.txtPriority.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtPriority.ImeMode")));
            this.txtPriority.Location = ((System.Drawing.Point)(resources.GetObject("txtPriority.Location")));
            this.txtPriority.MaxLength = ((int)(resources.GetObject("txtPriority.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtPriority, 0);
            this.errorProvider.SetMinSize(this.txtPriority, 0);
            this.txtPriority.Multiline = ((bool)(resources.GetObject("txtPriority.Multiline")));
            this.txtPriority.Name = "txtPriority";
            this.txtPriority.PasswordChar = ((char)(resources.GetObject("txtPriority.PasswordChar")));
            this.txtPriority.ReadOnly = true;
            this.txtPriority.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtPriority.RightToLeft")));
            this.txtPriority.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtPriority.ScrollBars")));
            this.txtPriority.Size = ((System.Drawing.Size)(resources.GetObject("txtPriority.Size")));
            this.txtPriority.TabIndex = ((int)(resources.GetObject("txtPriority.TabIndex")));
            this.txtPriority.Text = resources.GetString("txtPriority.Text");
            this.txtPriority.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtPriority.TextAlign")));
            this.txtPriority.Visible = ((bool)(resources.GetObject("txtPriority.Visible")));
            this.txtPriority.WordWrap = ((bool)(resources.GetObject("txtPriority.WordWrap")));
            // 
            // cmdPriority
            // 
            this.cmdPriority.AccessibleDescription = resources.GetString("cmdPriority.AccessibleDescription");
            this.cmdPriority.AccessibleName = resources.GetString("cmdPriority.AccessibleName");
            this.cmdPriority.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("cmdPriority.Anchor")));
            this.cmdPriority.BackColor = System.Drawing.SystemColors.Control;
            this.cmdPriority.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cmdPriority.BackgroundImage")));
            this.cmdPriority.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdPriority.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("cmdPriority.Dock")));
            this.cmdPriority.DockingControl = null;
            this.cmdPriority.Enabled = ((bool)(resources.GetObject("cmdPriority.Enabled")));
            this.permissionProvider.SetEntity(this.cmdPriority, OPUS.Main.Entity.ctMasterScreenBatch);
            this.cmdPriority.FlatStyle = ((System.Windows.Forms.FlatStyle)(resources.GetObject("cmdPriority.FlatStyle")));
            this.cmdPriority.Font = ((System.Drawing.Font)(resources.GetObject("cmdPriority.Font")));
            this.cmdPriority.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdPriority.Image = ((System.Drawing.Image)(resources.GetObject("cmdPriority.Image")));
            this.cmdPriority.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("cmdPriority.ImageAlign")));
            this.cmdPriority.ImageIndex = ((int)(resources.GetObject("cmdPriority.ImageIndex")));
            this.cmdPriority.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("cmdPriority.ImeMode")));
            this.cmdPriority.Location = ((System.Drawing.Point)(resources.GetObject("cmdPriority.Location")));
            this.cmdPriority.Name = "cmdPriority";
            this.permissionProvider.SetPermission(this.cmdPriority, OPUS.Main.Permission.Create);
            this.cmdPriority.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("cmdPriority.RightToLeft")));
            this.cmdPriority.Size = ((System.Drawing.Size)(resources.GetObject("cmdPriority.Size")));
            this.cmdPriority.TabIndex = ((int)(resources.GetObject("cmdPriority.TabIndex")));
            this.cmdPriority.Text = resources.GetString("cmdPriority.Text");
            this.cmdPriority.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("cmdPriority.TextAlign")));
            this.cmdPriority.Visible = ((bool)(resources.GetObject("cmdPriority.Visible")));
            this.cmdPriority.Click += new System.EventHandler(this.cmdPriority_Click);
            // 
            // cmdDDAddress
            // 
            this.cmdDDAddress.AccessibleDescription = resources.GetString("cmdDDAddress.AccessibleDescription");
            this.cmdDDAddress.AccessibleName = resources.GetString("cmdDDAddress.AccessibleName");
            this.cmdDDAddress.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("cmdDDAddress.Anchor")));
            this.cmdDDAddress.BackColor = System.Drawing.SystemColors.Control;
            this.cmdDDAddress.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cmdDDAddress.BackgroundImage")));
            this.cmdDDAddress.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdDDAddress.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("cmdDDAddress.Dock")));
            this.cmdDDAddress.DockingControl = null;
            this.cmdDDAddress.Enabled = ((bool)(resources.GetObject("cmdDDAddress.Enabled")));
            this.permissionProvider.SetEntity(this.cmdDDAddress, OPUS.Main.Entity.ctMasterScreenBatch);
            this.cmdDDAddress.FlatStyle = ((System.Windows.Forms.FlatStyle)(resources.GetObject("cmdDDAddress.FlatStyle")));
            this.cmdDDAddress.Font = ((System.Drawing.Font)(resources.GetObject("cmdDDAddress.Font")));
            this.cmdDDAddress.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdDDAddress.Image = ((System.Drawing.Image)(resources.GetObject("cmdDDAddress.Image")));
            this.cmdDDAddress.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("cmdDDAddress.ImageAlign")));
            this.cmdDDAddress.ImageIndex = ((int)(resources.GetObject("cmdDDAddress.ImageIndex")));
            this.cmdDDAddress.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("cmdDDAddress.ImeMode")));
            this.cmdDDAddress.Location = ((System.Drawing.Point)(resources.GetObject("cmdDDAddress.Location")));
            this.cmdDDAddress.Name = "cmdDDAddress";
            this.permissionProvider.SetPermission(this.cmdDDAddress, OPUS.Main.Permission.Create);
            this.cmdDDAddress.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("cmdDDAddress.RightToLeft")));
            this.cmdDDAddress.Size = ((System.Drawing.Size)(resources.GetObject("cmdDDAddress.Size")));
            this.cmdDDAddress.TabIndex = ((int)(resources.GetObject("cmdDDAddress.TabIndex")));
            this.cmdDDAddress.Text = resources.GetString("cmdDDAddress.Text");
            this.cmdDDAddress.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("cmdDDAddress.TextAlign")));
            this.cmdDDAddress.Visible = ((bool)(resources.GetObject("cmdDDAddress.Visible")));
            this.cmdDDAddress.Click += new System.EventHandler(this.cmdDDAddress_Click);
            // 
            // txtAddress1
            // 
            this.txtAddress1.AcceptsReturn = true;
            this.txtAddress1.AccessibleDescription = resources.GetString("txtAddress1.AccessibleDescription");
            this.txtAddress1.AccessibleName = resources.GetString("txtAddress1.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.txtAddress1.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtAddress1.Anchor")));
            this.txtAddress1.AutoSize = ((bool)(resources.GetObject("txtAddress1.AutoSize")));
            this.txtAddress1.BackColor = System.Drawing.SystemColors.Window;
            this.txtAddress1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtAddress1.BackgroundImage")));
            this.txtAddress1.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtAddress1.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtAddress1.Dock")));
            this.txtAddress1.Enabled = ((bool)(resources.GetObject("txtAddress1.Enabled")));
            this.errorProvider.SetError(this.txtAddress1, resources.GetString("txtAddress1.Error"));
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtAddress1.Font = ((System.Drawing.Font)(resources.GetObject("txtAddress1.Font")));
            this.txtAddress1.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtAddress1, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtAddress1.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtAddress1, ((int)(resources.GetObject("txtAddress1.IconPadding"))));
            this.txtAddress1.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtAddress1.ImeMode")));
            this.txtAddress1.Location = ((System.Drawing.Point)(resources.GetObject("txtAddress1.Location")));
            this.txtAddress1.MaxLength = ((int)(resources.GetObject("txtAddress1.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.Multiline = ((bool)(resources.GetObject("txtAddress1.Multiline")));
            this.txtAddress1.Name = "txtAddress1";
            this.txtAddress1.PasswordChar = ((char)(resources.GetObject("txtAddress1.PasswordChar")));
            this.txtAddress1.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtAddress1.RightToLeft")));
            this.txtAddress1.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtAddress1.ScrollBars")));
            this.txtAddress1.Size = ((System.Drawing.Size)(resources.GetObject("txtAddress1.Size")));
            this.txtAddress1.TabIndex = ((int)(resources.GetObject("txtAddress1.TabIndex")));
            this.txtAddress1.Text = resources.GetString("txtAddress1.Text");
            this.txtAddress1.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtAddress1.TextAlign")));
            this.txtAddress1.Visible = ((bool)(resources.GetObject("txtAddress1.Visible")));
            this.txtAddress1.WordWrap = ((bool)(resources.GetObject("txtAddress1.WordWrap")));
            // 
            // txtAddress2
            // 
            this.txtAddress2.AcceptsReturn = true;
            this.txtAddress2.AccessibleDescription = resources.GetString("txtAddress2.AccessibleDescription");
            this.txtAddress2.AccessibleName = resources.GetString("txtAddress2.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.txtAddress2.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtAddress2.Anchor")));
            this.txtAddress2.AutoSize = ((bool)(resources.GetObject("txtAddress2.AutoSize")));
            this.txtAddress2.BackColor = System.Drawing.SystemColors.Window;
            this.txtAddress2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtAddress2.BackgroundImage")));
            this.txtAddress2.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtAddress2.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtAddress2.Dock")));
            this.txtAddress2.Enabled = ((bool)(resources.GetObject("txtAddress2.Enabled")));
            this.errorProvider.SetError(this.txtAddress2, resources.GetString("txtAddress2.Error"));
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtAddress2.Font = ((System.Drawing.Font)(resources.GetObject("txtAddress2.Font")));
            this.txtAddress2.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtAddress2, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtAddress2.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtAddress2, ((int)(resources.GetObject("txtAddress2.IconPadding"))));
            this.txtAddress2.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtAddress2.ImeMode")));
            this.txtAddress2.Location = ((System.Drawing.Point)(resources.GetObject("txtAddress2.Location")));
            this.txtAddress2.MaxLength = ((int)(resources.GetObject("txtAddress2.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.Multiline = ((bool)(resources.GetObject("txtAddress2.Multiline")));
            this.txtAddress2.Name = "txtAddress2";
            this.txtAddress2.PasswordChar = ((char)(resources.GetObject("txtAddress2.PasswordChar")));
            this.txtAddress2.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtAddress2.RightToLeft")));
            this.txtAddress2.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtAddress2.ScrollBars")));
            this.txtAddress2.Size = ((System.Drawing.Size)(resources.GetObject("txtAddress2.Size")));
            this.txtAddress2.TabIndex = ((int)(resources.GetObject("txtAddress2.TabIndex")));
            this.txtAddress2.Text = resources.GetString("txtAddress2.Text");
            this.txtAddress2.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtAddress2.TextAlign")));
            this.txtAddress2.Visible = ((bool)(resources.GetObject("txtAddress2.Visible")));
            this.txtAddress2.WordWrap = ((bool)(resources.GetObject("txtAddress2.WordWrap")));
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.AcceptsReturn = true;
            this.txtPostalCode.AccessibleDescription = resources.GetString("txtPostalCode.AccessibleDescription");
            this.txtPostalCode.AccessibleName = resources.GetString("txtPostalCode.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtPostalCode, true);
            this.txtPostalCode.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtPostalCode.Anchor")));
            this.txtPostalCode.AutoSize = ((bool)(resources.GetObject("txtPostalCode.AutoSize")));
            this.txtPostalCode.BackColor = System.Drawing.SystemColors.Window;
            this.txtPostalCode.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtPostalCode.BackgroundImage")));
            this.txtPostalCode.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtPostalCode.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtPostalCode.Dock")));
            this.txtPostalCode.Enabled = ((bool)(resources.GetObject("txtPostalCode.Enabled")));
            this.errorProvider.SetError(this.txtPostalCode, resources.GetString("txtPostalCode.Error"));
            this.errorProvider.SetFieldType(this.txtPostalCode, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtPostalCode.Font = ((System.Drawing.Font)(resources.GetObject("txtPostalCode.Font")));
            this.txtPostalCode.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtPostalCode, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtPostalCode.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtPostalCode, ((int)(resources.GetObject("txtPostalCode.IconPadding"))));
            this.txtPostalCode.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtPostalCode.ImeMode")));
            this.txtPostalCode.Location = ((System.Drawing.Point)(resources.GetObject("txtPostalCode.Location")));
            this.txtPostalCode.MaxLength = ((int)(resources.GetObject("txtPostalCode.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtPostalCode, 0);
            this.errorProvider.SetMinSize(this.txtPostalCode, 0);
            this.txtPostalCode.Multiline = ((bool)(resources.GetObject("txtPostalCode.Multiline")));
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.PasswordChar = ((char)(resources.GetObject("txtPostalCode.PasswordChar")));
            this.txtPostalCode.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtPostalCode.RightToLeft")));
            this.txtPostalCode.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtPostalCode.ScrollBars")));
            this.txtPostalCode.Size = ((System.Drawing.Size)(resources.GetObject("txtPostalCode.Size")));
            this.txtPostalCode.TabIndex = ((int)(resources.GetObject("txtPostalCode.TabIndex")));
            this.txtPostalCode.Text = resources.GetString("txtPostalCode.Text");
            this.txtPostalCode.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtPostalCode.TextAlign")));
            this.txtPostalCode.Visible = ((bool)(resources.GetObject("txtPostalCode.Visible")));
            this.txtPostalCode.WordWrap = ((bool)(resources.GetObject("txtPostalCode.WordWrap")));
            this.txtPostalCode.Leave += new System.EventHandler(this.txtPostalCode_Leave);
            // 
            // txtCity
            // 
            this.txtCity.AcceptsReturn = true;
            this.txtCity.AccessibleDescription = resources.GetString("txtCity.AccessibleDescription");
            this.txtCity.AccessibleName = resources.GetString("txtCity.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.txtCity.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtCity.Anchor")));
            this.txtCity.AutoSize = ((bool)(resources.GetObject("txtCity.AutoSize")));
            this.txtCity.BackColor = System.Drawing.SystemColors.Window;
            this.txtCity.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtCity.BackgroundImage")));
            this.txtCity.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtCity.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtCity.Dock")));
            this.txtCity.Enabled = ((bool)(resources.GetObject("txtCity.Enabled")));
            this.errorProvider.SetError(this.txtCity, resources.GetString("txtCity.Error"));
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtCity.Font = ((System.Drawing.Font)(resources.GetObject("txtCity.Font")));
            this.txtCity.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtCity, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtCity.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtCity, ((int)(resources.GetObject("txtCity.IconPadding"))));
            this.txtCity.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtCity.ImeMode")));
            this.txtCity.Location = ((System.Drawing.Point)(resources.GetObject("txtCity.Location")));
            this.txtCity.MaxLength = ((int)(resources.GetObject("txtCity.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.Multiline = ((bool)(resources.GetObject("txtCity.Multiline")));
            this.txtCity.Name = "txtCity";
            this.txtCity.PasswordChar = ((char)(resources.GetObject("txtCity.PasswordChar")));
            this.txtCity.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtCity.RightToLeft")));
            this.txtCity.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtCity.ScrollBars")));
            this.txtCity.Size = ((System.Drawing.Size)(resources.GetObject("txtCity.Size")));
            this.txtCity.TabIndex = ((int)(resources.GetObject("txtCity.TabIndex")));
            this.txtCity.Text = resources.GetString("txtCity.Text");
            this.txtCity.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtCity.TextAlign")));
            this.txtCity.Visible = ((bool)(resources.GetObject("txtCity.Visible")));
            this.txtCity.WordWrap = ((bool)(resources.GetObject("txtCity.WordWrap")));
            // 
            // txtCountry
            // 
            this.txtCountry.AcceptsReturn = true;
            this.txtCountry.AccessibleDescription = resources.GetString("txtCountry.AccessibleDescription");
            this.txtCountry.AccessibleName = resources.GetString("txtCountry.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtCountry, true);
            this.txtCountry.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtCountry.Anchor")));
            this.txtCountry.AutoSize = ((bool)(resources.GetObject("txtCountry.AutoSize")));
            this.txtCountry.BackColor = System.Drawing.SystemColors.Window;
            this.txtCountry.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtCountry.BackgroundImage")));
            this.txtCountry.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtCountry.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtCountry.Dock")));
            this.txtCountry.Enabled = ((bool)(resources.GetObject("txtCountry.Enabled")));
            this.errorProvider.SetError(this.txtCountry, resources.GetString("txtCountry.Error"));
            this.errorProvider.SetFieldType(this.txtCountry, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtCountry.Font = ((System.Drawing.Font)(resources.GetObject("txtCountry.Font")));
            this.txtCountry.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtCountry, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtCountry.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtCountry, ((int)(resources.GetObject("txtCountry.IconPadding"))));
            this.txtCountry.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtCountry.ImeMode")));
            this.txtCountry.Location = ((System.Drawing.Point)(resources.GetObject("txtCountry.Location")));
            this.txtCountry.MaxLength = ((int)(resources.GetObject("txtCountry.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtCountry, 0);
            this.errorProvider.SetMinSize(this.txtCountry, 0);
            this.txtCountry.Multiline = ((bool)(resources.GetObject("txtCountry.Multiline")));
            this.txtCountry.Name = "txtCountry";
            this.txtCountry.PasswordChar = ((char)(resources.GetObject("txtCountry.PasswordChar")));
            this.txtCountry.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtCountry.RightToLeft")));
            this.txtCountry.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtCountry.ScrollBars")));
            this.txtCountry.Size = ((System.Drawing.Size)(resources.GetObject("txtCountry.Size")));
            this.txtCountry.TabIndex = ((int)(resources.GetObject("txtCountry.TabIndex")));
            this.txtCountry.Text = resources.GetString("txtCountry.Text");
            this.txtCountry.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtCountry.TextAlign")));
            this.txtCountry.Visible = ((bool)(resources.GetObject("txtCountry.Visible")));
            this.txtCountry.WordWrap = ((bool)(resources.GetObject("txtCountry.WordWrap")));
            // 
            // txtRegion
            // 
            this.txtRegion.AcceptsReturn = true;
            this.txtRegion.AccessibleDescription = resources.GetString("txtRegion.AccessibleDescription");
            this.txtRegion.AccessibleName = resources.GetString("txtRegion.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtRegion, true);
            this.txtRegion.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtRegion.Anchor")));
            this.txtRegion.AutoSize = ((bool)(resources.GetObject("txtRegion.AutoSize")));
            this.txtRegion.BackColor = System.Drawing.SystemColors.Window;
            this.txtRegion.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtRegion.BackgroundImage")));
            this.txtRegion.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtRegion.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtRegion.Dock")));
            this.txtRegion.Enabled = ((bool)(resources.GetObject("txtRegion.Enabled")));
            this.errorProvider.SetError(this.txtRegion, resources.GetString("txtRegion.Error"));
            this.errorProvider.SetFieldType(this.txtRegion, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtRegion.Font = ((System.Drawing.Font)(resources.GetObject("txtRegion.Font")));
            this.txtRegion.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtRegion, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtRegion.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtRegion, ((int)(resources.GetObject("txtRegion.IconPadding"))));
            this.txtRegion.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtRegion.ImeMode")));
            this.txtRegion.Location = ((System.Drawing.Point)(resources.GetObject("txtRegion.Location")));
            this.txtRegion.MaxLength = ((int)(resources.GetObject("txtRegion.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtRegion, 0);
            this.errorProvider.SetMinSize(this.txtRegion, 0);
            this.txtRegion.Multiline = ((bool)(resources.GetObject("txtRegion.Multiline")));
            this.txtRegion.Name = "txtRegion";
            this.txtRegion.PasswordChar = ((char)(resources.GetObject("txtRegion.PasswordChar")));
            this.txtRegion.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtRegion.RightToLeft")));
            this.txtRegion.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtRegion.ScrollBars")));
            this.txtRegion.Size = ((System.Drawing.Size)(resources.GetObject("txtRegion.Size")));
            this.txtRegion.TabIndex = ((int)(resources.GetObject("txtRegion.TabIndex")));
            this.txtRegion.Text = resources.GetString("txtRegion.Text");
            this.txtRegion.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtRegion.TextAlign")));
            this.txtRegion.Visible = ((bool)(resources.GetObject("txtRegion.Visible")));
            this.txtRegion.WordWrap = ((bool)(resources.GetObject("txtRegion.WordWrap")));
            // 
            // txtName
            // 
            this.txtName.AcceptsReturn = true;
            this.txtName.AccessibleDescription = resources.GetString("txtName.AccessibleDescription");
            this.txtName.AccessibleName = resources.GetString("txtName.AccessibleName");
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.txtName.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("txtName.Anchor")));
            this.txtName.AutoSize = ((bool)(resources.GetObject("txtName.AutoSize")));
            this.txtName.BackColor = System.Drawing.SystemColors.Window;
            this.txtName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("txtName.BackgroundImage")));
            this.txtName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.txtName.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("txtName.Dock")));
            this.txtName.Enabled = ((bool)(resources.GetObject("txtName.Enabled")));
            this.errorProvider.SetError(this.txtName, resources.GetString("txtName.Error"));
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.FieldNonUpdateable);
            this.txtName.Font = ((System.Drawing.Font)(resources.GetObject("txtName.Font")));
            this.txtName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.errorProvider.SetIconAlignment(this.txtName, ((System.Windows.Forms.ErrorIconAlignment)(resources.GetObject("txtName.IconAlignment"))));
            this.errorProvider.SetIconPadding(this.txtName, ((int)(resources.GetObject("txtName.IconPadding"))));
            this.txtName.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("txtName.ImeMode")));
            this.txtName.Location = ((System.Drawing.Point)(resources.GetObject("txtName.Location")));
            this.txtName.MaxLength = ((int)(resources.GetObject("txtName.MaxLength")));
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Multiline = ((bool)(resources.GetObject("txtName.Multiline")));
            this.txtName.Name = "txtName";
            this.txtName.PasswordChar = ((char)(resources.GetObject("txtName.PasswordChar")));
            this.txtName.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("txtName.RightToLeft")));
            this.txtName.ScrollBars = ((System.Windows.Forms.ScrollBars)(resources.GetObject("txtName.ScrollBars")));
            this.txtName.Size = ((System.Drawing.Size)(resources.GetObject("txtName.Size")));
            this.txtName.TabIndex = ((int)(resources.GetObject("txtName.TabIndex")));
            this.txtName.Text = resources.GetString("txtName.Text");
            this.txtName.TextAlign = ((System.Windows.Forms.HorizontalAlignment)(resources.GetObject("txtName.TextAlign")));
            this.txtName.Visible = ((bool)(resources.GetObject("txtName.Visible")));
            this.txtName.WordWrap = ((bool)(resources.GetObject("txtName.WordWrap")));
            this.txtName.Leave += new System.EventHandler(this.txtName_Leave);
            this.txtName.TextChanged += new System.EventHandler(this.txtName_TextChanged);
            // 
            // lblCountry
            // 
            this.lblCountry.AccessibleDescription = resources.GetString("lblCountry.AccessibleDescription");
            this.lblCountry.AccessibleName = resources.GetString("lblCountry.AccessibleName");
            this.lblCountry.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblCountry.Anchor")));
            this.lblCountry.AutoSize = ((bool)(resources.GetObject("lblCountry.AutoSize")));
            this.lblCountry.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblCountry.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblCountry.Dock")));
            this.lblCountry.Enabled = ((bool)(resources.GetObject("lblCountry.Enabled")));
            this.lblCountry.Font = ((System.Drawing.Font)(resources.GetObject("lblCountry.Font")));
            this.lblCountry.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblCountry.Image = ((System.Drawing.Image)(resources.GetObject("lblCountry.Image")));
            this.lblCountry.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblCountry.ImageAlign")));
            this.lblCountry.ImageIndex = ((int)(resources.GetObject("lblCountry.ImageIndex")));
            this.lblCountry.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblCountry.ImeMode")));
            this.lblCountry.Location = ((System.Drawing.Point)(resources.GetObject("lblCountry.Location")));
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblCountry.RightToLeft")));
            this.lblCountry.Size = ((System.Drawing.Size)(resources.GetObject("lblCountry.Size")));
            this.lblCountry.TabIndex = ((int)(resources.GetObject("lblCountry.TabIndex")));
            this.lblCountry.Text = resources.GetString("lblCountry.Text");
            this.lblCountry.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblCountry.TextAlign")));
            this.lblCountry.Visible = ((bool)(resources.GetObject("lblCountry.Visible")));
            // 
            // lblRegion
            // 
            this.lblRegion.AccessibleDescription = resources.GetString("lblRegion.AccessibleDescription");
            this.lblRegion.AccessibleName = resources.GetString("lblRegion.AccessibleName");
            this.lblRegion.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblRegion.Anchor")));
            this.lblRegion.AutoSize = ((bool)(resources.GetObject("lblRegion.AutoSize")));
            this.lblRegion.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblRegion.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblRegion.Dock")));
            this.lblRegion.Enabled = ((bool)(resources.GetObject("lblRegion.Enabled")));
            this.lblRegion.Font = ((System.Drawing.Font)(resources.GetObject("lblRegion.Font")));
            this.lblRegion.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblRegion.Image = ((System.Drawing.Image)(resources.GetObject("lblRegion.Image")));
            this.lblRegion.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblRegion.ImageAlign")));
            this.lblRegion.ImageIndex = ((int)(resources.GetObject("lblRegion.ImageIndex")));
            this.lblRegion.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblRegion.ImeMode")));
            this.lblRegion.Location = ((System.Drawing.Point)(resources.GetObject("lblRegion.Location")));
            this.lblRegion.Name = "lblRegion";
            this.lblRegion.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblRegion.RightToLeft")));
            this.lblRegion.Size = ((System.Drawing.Size)(resources.GetObject("lblRegion.Size")));
            this.lblRegion.TabIndex = ((int)(resources.GetObject("lblRegion.TabIndex")));
            this.lblRegion.Text = resources.GetString("lblRegion.Text");
            this.lblRegion.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblRegion.TextAlign")));
            this.lblRegion.Visible = ((bool)(resources.GetObject("lblRegion.Visible")));
            // 
            // lblCity
            // 
            this.lblCity.AccessibleDescription = resources.GetString("lblCity.AccessibleDescription");
            this.lblCity.AccessibleName = resources.GetString("lblCity.AccessibleName");
            this.lblCity.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblCity.Anchor")));
            this.lblCity.AutoSize = ((bool)(resources.GetObject("lblCity.AutoSize")));
            this.lblCity.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblCity.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblCity.Dock")));
            this.lblCity.Enabled = ((bool)(resources.GetObject("lblCity.Enabled")));
            this.lblCity.Font = ((System.Drawing.Font)(resources.GetObject("lblCity.Font")));
            this.lblCity.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblCity.Image = ((System.Drawing.Image)(resources.GetObject("lblCity.Image")));
            this.lblCity.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblCity.ImageAlign")));
            this.lblCity.ImageIndex = ((int)(resources.GetObject("lblCity.ImageIndex")));
            this.lblCity.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblCity.ImeMode")));
            this.lblCity.Location = ((System.Drawing.Point)(resources.GetObject("lblCity.Location")));
            this.lblCity.Name = "lblCity";
            this.lblCity.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblCity.RightToLeft")));
            this.lblCity.Size = ((System.Drawing.Size)(resources.GetObject("lblCity.Size")));
            this.lblCity.TabIndex = ((int)(resources.GetObject("lblCity.TabIndex")));
            this.lblCity.Text = resources.GetString("lblCity.Text");
            this.lblCity.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblCity.TextAlign")));
            this.lblCity.Visible = ((bool)(resources.GetObject("lblCity.Visible")));
            // 
            // lblPostalcode
            // 
            this.lblPostalcode.AccessibleDescription = resources.GetString("lblPostalcode.AccessibleDescription");
            this.lblPostalcode.AccessibleName = resources.GetString("lblPostalcode.AccessibleName");
            this.lblPostalcode.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblPostalcode.Anchor")));
            this.lblPostalcode.AutoSize = ((bool)(resources.GetObject("lblPostalcode.AutoSize")));
            this.lblPostalcode.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPostalcode.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblPostalcode.Dock")));
            this.lblPostalcode.Enabled = ((bool)(resources.GetObject("lblPostalcode.Enabled")));
            this.lblPostalcode.Font = ((System.Drawing.Font)(resources.GetObject("lblPostalcode.Font")));
            this.lblPostalcode.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPostalcode.Image = ((System.Drawing.Image)(resources.GetObject("lblPostalcode.Image")));
            this.lblPostalcode.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblPostalcode.ImageAlign")));
            this.lblPostalcode.ImageIndex = ((int)(resources.GetObject("lblPostalcode.ImageIndex")));
            this.lblPostalcode.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblPostalcode.ImeMode")));
            this.lblPostalcode.Location = ((System.Drawing.Point)(resources.GetObject("lblPostalcode.Location")));
            this.lblPostalcode.Name = "lblPostalcode";
            this.lblPostalcode.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblPostalcode.RightToLeft")));
            this.lblPostalcode.Size = ((System.Drawing.Size)(resources.GetObject("lblPostalcode.Size")));
            this.lblPostalcode.TabIndex = ((int)(resources.GetObject("lblPostalcode.TabIndex")));
            this.lblPostalcode.Text = resources.GetString("lblPostalcode.Text");
            this.lblPostalcode.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblPostalcode.TextAlign")));
            this.lblPostalcode.Visible = ((bool)(resources.GetObject("lblPostalcode.Visible")));
            // 
            // lblAddress2
            // 
            this.lblAddress2.AccessibleDescription = resources.GetString("lblAddress2.AccessibleDescription");
            this.lblAddress2.AccessibleName = resources.GetString("lblAddress2.AccessibleName");
            this.lblAddress2.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblAddress2.Anchor")));
            this.lblAddress2.AutoSize = ((bool)(resources.GetObject("lblAddress2.AutoSize")));
            this.lblAddress2.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblAddress2.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblAddress2.Dock")));
            this.lblAddress2.Enabled = ((bool)(resources.GetObject("lblAddress2.Enabled")));
            this.lblAddress2.Font = ((System.Drawing.Font)(resources.GetObject("lblAddress2.Font")));
            this.lblAddress2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblAddress2.Image = ((System.Drawing.Image)(resources.GetObject("lblAddress2.Image")));
            this.lblAddress2.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblAddress2.ImageAlign")));
            this.lblAddress2.ImageIndex = ((int)(resources.GetObject("lblAddress2.ImageIndex")));
            this.lblAddress2.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblAddress2.ImeMode")));
            this.lblAddress2.Location = ((System.Drawing.Point)(resources.GetObject("lblAddress2.Location")));
            this.lblAddress2.Name = "lblAddress2";
            this.lblAddress2.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblAddress2.RightToLeft")));
            this.lblAddress2.Size = ((System.Drawing.Size)(resources.GetObject("lblAddress2.Size")));
            this.lblAddress2.TabIndex = ((int)(resources.GetObject("lblAddress2.TabIndex")));
            this.lblAddress2.Text = resources.GetString("lblAddress2.Text");
            this.lblAddress2.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblAddress2.TextAlign")));
            this.lblAddress2.Visible = ((bool)(resources.GetObject("lblAddress2.Visible")));
            // 
            // lblAddress1
            // 
            this.lblAddress1.AccessibleDescription = resources.GetString("lblAddress1.AccessibleDescription");
            this.lblAddress1.AccessibleName = resources.GetString("lblAddress1.AccessibleName");
            this.lblAddress1.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblAddress1.Anchor")));
            this.lblAddress1.AutoSize = ((bool)(resources.GetObject("lblAddress1.AutoSize")));
            this.lblAddress1.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblAddress1.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblAddress1.Dock")));
            this.lblAddress1.Enabled = ((bool)(resources.GetObject("lblAddress1.Enabled")));
            this.lblAddress1.Font = ((System.Drawing.Font)(resources.GetObject("lblAddress1.Font")));
            this.lblAddress1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblAddress1.Image = ((System.Drawing.Image)(resources.GetObject("lblAddress1.Image")));
            this.lblAddress1.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblAddress1.ImageAlign")));
            this.lblAddress1.ImageIndex = ((int)(resources.GetObject("lblAddress1.ImageIndex")));
            this.lblAddress1.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblAddress1.ImeMode")));
            this.lblAddress1.Location = ((System.Drawing.Point)(resources.GetObject("lblAddress1.Location")));
            this.lblAddress1.Name = "lblAddress1";
            this.lblAddress1.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblAddress1.RightToLeft")));
            this.lblAddress1.Size = ((System.Drawing.Size)(resources.GetObject("lblAddress1.Size")));
            this.lblAddress1.TabIndex = ((int)(resources.GetObject("lblAddress1.TabIndex")));
            this.lblAddress1.Text = resources.GetString("lblAddress1.Text");
            this.lblAddress1.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblAddress1.TextAlign")));
            this.lblAddress1.Visible = ((bool)(resources.GetObject("lblAddress1.Visible")));
            // 
            // lblAddressName
            // 
            this.lblAddressName.AccessibleDescription = resources.GetString("lblAddressName.AccessibleDescription");
            this.lblAddressName.AccessibleName = resources.GetString("lblAddressName.AccessibleName");
            this.lblAddressName.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("lblAddressName.Anchor")));
            this.lblAddressName.AutoSize = ((bool)(resources.GetObject("lblAddressName.AutoSize")));
            this.lblAddressName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblAddressName.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("lblAddressName.Dock")));
            this.lblAddressName.Enabled = ((bool)(resources.GetObject("lblAddressName.Enabled")));
            this.lblAddressName.Font = ((System.Drawing.Font)(resources.GetObject("lblAddressName.Font")));
            this.lblAddressName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblAddressName.Image = ((System.Drawing.Image)(resources.GetObject("lblAddressName.Image")));
            this.lblAddressName.ImageAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblAddressName.ImageAlign")));
            this.lblAddressName.ImageIndex = ((int)(resources.GetObject("lblAddressName.ImageIndex")));
            this.lblAddressName.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("lblAddressName.ImeMode")));
            this.lblAddressName.Location = ((System.Drawing.Point)(resources.GetObject("lblAddressName.Location")));
            this.lblAddressName.Name = "lblAddressName";
            this.lblAddressName.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("lblAddressName.RightToLeft")));
            this.lblAddressName.Size = ((System.Drawing.Size)(resources.GetObject("lblAddressName.Size")));
            this.lblAddressName.TabIndex = ((int)(resources.GetObject("lblAddressName.TabIndex")));
            this.lblAddressName.Tag = "mnuHome";
            this.lblAddressName.Text = resources.GetString("lblAddressName.Text");
            this.lblAddressName.TextAlign = ((System.Drawing.ContentAlignment)(resources.GetObject("lblAddressName.TextAlign")));
            this.lblAddressName.Visible = ((bool)(resources.GetObject("lblAddressName.Visible")));
            // 
            // fraAddress
            // 
            this.fraAddress.AccessibleDescription = resources.GetString("fraAddress.AccessibleDescription");
            this.fraAddress.AccessibleName = resources.GetString("fraAddress.AccessibleName");
            this.fraAddress.Anchor = ((System.Windows.Forms.AnchorStyles)(resources.GetObject("fraAddress.Anchor")));
            this.fraAddress.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("fraAddress.BackgroundImage")));
            this.fraAddress.Controls.Add(this.cmdDeleteAddress);
            this.fraAddress.Controls.Add(this.txtPriority);
            this.fraAddress.Controls.Add(this.cmdPriority);
            this.fraAddress.Controls.Add(this.cmdDDAddress);
            this.fraAddress.Controls.Add(this.txtAddress1);
            this.fraAddress.Controls.Add(this.txtAddress2);
            this.fraAddress.Controls.Add(this.txtPostalCode);
            this.fraAddress.Controls.Add(this.txtCity);
            this.fraAddress.Controls.Add(this.txtCountry);
            this.fraAddress.Controls.Add(this.txtRegion);
            this.fraAddress.Controls.Add(this.txtName);
            this.fraAddress.Controls.Add(this.lblCountry);
            this.fraAddress.Controls.Add(this.lblRegion);
            this.fraAddress.Controls.Add(this.lblCity);
            this.fraAddress.Controls.Add(this.lblPostalcode);
            this.fraAddress.Controls.Add(this.lblAddress2);
            this.fraAddress.Controls.Add(this.lblAddress1);
            this.fraAddress.Controls.Add(this.lblAddressName);
            this.fraAddress.Dock = ((System.Windows.Forms.DockStyle)(resources.GetObject("fraAddress.Dock")));
            this.fraAddress.Enabled = ((bool)(resources.GetObject("fraAddress.Enabled")));
            this.fraAddress.Font = ((System.Drawing.Font)(resources.GetObject("fraAddress.Font")));
            this.fraAddress.ForeColor = System.Drawing.SystemColors.ControlText;
            this.fraAddress.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("fraAddress.ImeMode")));
            this.fraAddress.Location = ((System.Drawing.Point)(resources.GetObject("fraAddress.Location")));
            this.fraAddress.Name = "fraAddress";
            this.fraAddress.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("fraAddress.RightToLeft")));
            this.fraAddress.Size = ((System.Drawing.Size)(resources.GetObject("fraAddress.Size")));
            this.fraAddress.TabIndex = ((int)(resources.GetObject("fraAddress.TabIndex")));
            this.fraAddress.TabStop = false;
            this.fraAddress.Text = resources.GetString("fraAddress.Text");
            this.fraAddress.Visible = ((bool)(resources.GetObject("fraAddress.Visible")));
            // 
            // mnuAddress
            // 
            this.mnuAddress.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("mnuAddress.RightToLeft")));
            // 
            // OpusAddress
            // 
            this.AccessibleDescription = resources.GetString("$this.AccessibleDescription");
            this.AccessibleName = resources.GetString("$this.AccessibleName");
            this.AutoScroll = ((bool)(resources.GetObject("$this.AutoScroll")));
            this.AutoScrollMargin = ((System.Drawing.Size)(resources.GetObject("$this.AutoScrollMargin")));
            this.AutoScrollMinSize = ((System.Drawing.Size)(resources.GetObject("$this.AutoScrollMinSize")));
            this.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("$this.BackgroundImage")));
            this.Controls.Add(this.fraAddress);
            this.Enabled = ((bool)(resources.GetObject("$this.Enabled")));
            this.Font = ((System.Drawing.Font)(resources.GetObject("$this.Font")));
            this.ImeMode = ((System.Windows.Forms.ImeMode)(resources.GetObject("$this.ImeMode")));
            this.Location = ((System.Drawing.Point)(resources.GetObject("$this.Location")));
            this.Name = "OpusAddress";
            this.RightToLeft = ((System.Windows.Forms.RightToLeft)(resources.GetObject("$this.RightToLeft")));
            this.Size = ((System.Drawing.Size)(resources.GetObject("$this.Size")));
            this.fraAddress.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		#endregion

		protected void txtName_Leave(object sender, System.EventArgs e)
		{
			AddNewAddressToMenu();
		}

		protected void txtName_TextChanged(object sender, System.EventArgs e)
		{						
			// Rebuilds the menu on every keystroke in the name box.
			FillmnuAddress();
		}

		private void cmdDeleteAddress_Click(object sender, System.EventArgs e)
		{
			DeleteCurrentAddress();
		}

		private void txtPostalCode_Leave(object sender, System.EventArgs e)
		{
			// Raises the event with the postal code box as sender. A handler can then fill the
			// city through SetCity.
			if (PostalCode_Leave != null)
				PostalCode_Leave(txtPostalCode, e);

		}
		public event System.EventHandler PostalCode_Leave;

		public void SetCity(string city)
		{
			txtCity.Text = city;
		}

		// Properties for moving around the Controls to fit special layouts.
		public int	 FieldLocationOne
		{
			get{ return txtAddress1.Location.X;}
			// Moves every listed text box to the same X while keeping each one's Y. txtCity is not
			// included and is positioned by FieldLocationTwo instead.
			set
			{					
				txtAddress1.Location = new System.Drawing.Point(value, txtAddress1.Location.Y);
				txtAddress2.Location = new System.Drawing.Point(value, txtAddress2.Location.Y);
				txtPostalCode.Location = new System.Drawing.Point(value,txtPostalCode.Location.Y );
				txtCountry.Location = new System.Drawing.Point(value, txtCountry.Location.Y);
				txtName.Location = new System.Drawing.Point(value, txtName.Location.Y);
				txtRegion.Location = new System.Drawing.Point(value, txtRegion.Location.Y);
				txtPriority.Location = new System.Drawing.Point(value, txtPriority.Location.Y);
			}
		}
		public int	 FieldLocationTwo
		{
			get{ return txtCity.Location.X;}
			// Unlike the other setters, this fixes Y at 64 instead of keeping the current Y.
			set{ txtCity.Location = new System.Drawing.Point(value, 64);}
		}
		public int	 LabelLocationOne
		{
			get{ return lblAddress1.Location.X;}
			set
			{					
				lblAddress1.Location = new System.Drawing.Point(value, lblAddress1.Location.Y);
				lblAddress2.Location = new System.Drawing.Point(value, lblAddress2.Location.Y);
				lblPostalcode.Location = new System.Drawing.Point(value, lblPostalcode.Location.Y);
				lblCountry.Location = new System.Drawing.Point(value, lblCountry.Location.Y);
				lblRegion.Location = new System.Drawing.Point(value, lblRegion.Location.Y);
			}
		}
		public int	 LabelLocationTwo
		{
			get{ return lblCity.Location.X;}
			set{ lblCity.Location = new System.Drawing.Point(value, lblCity.Location.Y);}
		}

		public System.Drawing.Size FieldSize
		{
			get{return txtAddress1.Size;}
			// Only txtAddress1 is resized. The other boxes keep their sizes.
			set{txtAddress1.Size = value;}
		}

		public System.Drawing.Size FieldSizeCity
		{
			get {return this.txtCity.Size;}
			set {this.txtCity.Size = value;}
		}
	}
}
