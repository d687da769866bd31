/*
 * Resource manager dialog: a tree on the left, a detail panel on the right, and New, Close and
 * business resource buttons. It keeps no data logic itself and re-raises user actions as its own
 * events (DragDrop, Delete_Click, New_Click, AfterSelect, InitResource), which ResourceUI handles.
 * Each handler wraps the raise in try/catch and passes failures to HandleError. The constructor
 * order matters because Translate fills the menu texts that the context menu items are then built
 * from.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;

using OPUS.Global;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg.OpenView;

using OPUS.Main;
using OPUS.UI.General;


namespace OPUS.UI.Scheduler
{
	internal class frmResource : OPUS.UI.General.frmBase
	{

        public OpusButton cmdNew;
        public OpusButton cmdClose;
        public OpusPanel panelDetail;
        public OpusContextMenu contextMenu;
        public OpusMenuItem menuItemAdd;
        public OpusMenuItem menuItemDelete;
        public OPUSTreeView treeOffice;
        private System.ComponentModel.IContainer components;
	
        public event System.EventHandler DragDrop;
        public event System.EventHandler Delete_Click;
        public event System.EventHandler New_Click;
        public event System.EventHandler AfterSelect;
        public event System.EventHandler InitResource;

        /// <summary>
        /// Translated menu texts. They stay empty until Translate runs and are read once, when the
        /// constructor creates the menu items.
        /// </summary>
        private string _resAdd = "";
        private string _resDelete = "";

        private OPUS.UI.General.OpusButton cmdBusinessResources;

		public frmResource()
		{
			//
			// Required for Windows Form Designer support
			//

			InitializeComponent();
            // Runs after InitializeComponent, because it writes into the controls that
            // InitializeComponent creates.
            Translate();
            SetPermissions();


            // These menu items are created after Translate, so they receive the translated Add and
            // Delete texts. ResourceUI later enables and relabels them.
            this.menuItemAdd = new OPUS.UI.General.OpusMenuItem(this._resAdd, false, new System.EventHandler(this.mnuAdd_OnClick), 0);
            this.menuItemDelete = new OPUS.UI.General.OpusMenuItem(this._resDelete, false, new System.EventHandler(this.mnuDelete_OnClick), 1);
            this.contextMenu = new OPUS.UI.General.OpusContextMenu();

            this.contextMenu.MenuItems.Add(this.menuItemAdd);
            this.contextMenu.MenuItems.Add(this.menuItemDelete);

            this.treeOffice.ContextMenu = this.contextMenu;	

           
            
		}


		private void frmResource_Load(object sender, System.EventArgs e)
		{
			
		}

		
		private void frmResource_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
		{
	
		}

        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            // The information message is shown before the form closes, so the user must dismiss it
            // first.
            UserMessage.ShowInformation(OPUS.UI.Scheduler.Properties.Resources.frmResource_Close_info);
            this.Close();		
        }

        private void treeOffice_AfterSelect(object sender, System.Windows.Forms.TreeViewEventArgs e)
        {
            try
            {
                // e.Node is passed as the sender because ResourceUI.AfterSelect casts the sender
                // to TreeNode to read its Tag.
                AfterSelect(e.Node, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdNew_Click(object sender,System.EventArgs e)
        {
            try
            {

                Cursor.Current = Cursors.WaitCursor;
                // The event is raised without a null check. With no subscriber, the resulting
                // exception goes to HandleError like any other failure.
                New_Click(sender, e);
                Cursor.Current = Cursors.Default;
              
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuAdd_OnClick(object sender, System.EventArgs e)
        {
            try
            {

                Cursor.Current = Cursors.WaitCursor;
                New_Click(sender, e);
                Cursor.Current = Cursors.Default;
              
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }


        private void mnuDelete_OnClick(object sender, System.EventArgs e)
        {
            try
            {

                Cursor.Current = Cursors.WaitCursor;
                Delete_Click(sender, e);
                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void treeOffice_DragDrop(object sender, System.Windows.Forms.DragEventArgs e)
        {
            try
            {
                // Only the tree raises this. ResourceUI then reads the selected node to decide
                // what to save.
                DragDrop(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void treeOffice_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            try
            {
               
                Cursor.Current = Cursors.WaitCursor;
                // The Delete key behaves like the Delete menu item, and F5 reloads all data
                // through InitResource.
                if (e.KeyData == Keys.Delete)
                {
                    Delete_Click(sender,e);
                }
                else if (e.KeyData == Keys.F5)
                {
                    this.InitResource(sender, e);
                }
                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
      
        #region Methods
        /// <summary>
        /// Binds each button to the Clinician entity and the Add permission, so permissionProvider
        /// can enable it according to the user's access.
        /// </summary>
        private void SetPermissions()
        {
            //clinician
            permissionProvider.SetEntity(this.cmdNew, Entity.Clinician);
            permissionProvider.SetPermission(this.cmdNew, Permission.Add);
            this.permissionProvider.SetState(this.cmdNew, true);


            permissionProvider.SetEntity(this.cmdBusinessResources, Entity.Clinician);
            permissionProvider.SetPermission(this.cmdBusinessResources, Permission.Add);
            this.permissionProvider.SetState(this.cmdBusinessResources, true);


        }


    
        private void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Scheduler.Properties.Resources.frmResource_Text;

                this.cmdNew.Text = OPUS.UI.General.Properties.Resources.cmdNew_Text;
                this.cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
             
                this._resAdd = OPUS.UI.General.Properties.Resources.cmdAdd_Text;
                this._resDelete = OPUS.UI.General.Properties.Resources.cmdDelete_Text;

                this.cmdBusinessResources.Text = OPUS.UI.Scheduler.Properties.Resources.frmResource_BusinessResource;

            }
            catch (Exception e)
            {
                // Failures are only traced, so any control not yet set keeps its layout text, such
                // as "&New".
                System.Diagnostics.Trace.WriteLine("Exception: " + e.Message);
            }
        }
        #endregion Methods

        private void cmdBusinessResources_Click(object sender, EventArgs e)
        {
            // Denne trigger show BusinessResurceUI fra Main
            // e = Id for den aktorene resursene skal hentes for

            OpenBusinessResourceEventArgs args = new OpenBusinessResourceEventArgs(OpusGlobal.Instance().ActiveBusiness.ActorID);
            // Posts a request to open the business resources for the active business's actor ID.
            // This form does not know who handles it.
            MessageBroker.Instance().PostMessage(this, args);
        }

        /// <summary>
        /// Layout setup. AllowDrop on the tree is what lets treeOffice_DragDrop fire, and
        /// CancelButton set to cmdClose makes Escape run the same close path.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.cmdNew = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.panelDetail = new OPUS.UI.General.OpusPanel();
            this.treeOffice = new OPUS.UI.General.OPUSTreeView();
            this.cmdBusinessResources = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdNew.Location = new System.Drawing.Point(567, 358);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(76, 24);
            this.cmdNew.TabIndex = 2;
            this.cmdNew.Text = "&New";
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdClose.Location = new System.Drawing.Point(647, 358);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(76, 24);
            this.cmdClose.TabIndex = 3;
            this.cmdClose.Text = "&Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // panelDetail
            // 
            this.panelDetail.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Top)));
            this.panelDetail.BackColor = System.Drawing.Color.Transparent;
            this.panelDetail.Location = new System.Drawing.Point(360, 16);
            this.panelDetail.Name = "panelDetail";
            this.panelDetail.Size = new System.Drawing.Size(368, 328);
            this.panelDetail.TabIndex = 1;
            // 
            // treeOffice
            // 
            this.treeOffice.AllowDrop = true;
            this.treeOffice.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Top)));
            this.treeOffice.HideSelection = false;
            this.treeOffice.ImageIndex = 0;
            this.treeOffice.Location = new System.Drawing.Point(16, 16);
            this.treeOffice.Name = "treeOffice";
            this.treeOffice.SelectedImageIndex = 0;
            this.treeOffice.Size = new System.Drawing.Size(328, 320);
            this.treeOffice.Sorted = true;
            this.treeOffice.TabIndex = 0;
            this.treeOffice.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.treeOffice_AfterSelect);
            this.treeOffice.DragDrop += new System.Windows.Forms.DragEventHandler(this.treeOffice_DragDrop);
            this.treeOffice.KeyUp += new System.Windows.Forms.KeyEventHandler(this.treeOffice_KeyUp);
            // 
            // cmdBusinessResources
            // 
            this.cmdBusinessResources.DockingControl = null;
            this.cmdBusinessResources.Location = new System.Drawing.Point(16, 358);
            this.cmdBusinessResources.Name = "cmdBusinessResources";
            this.cmdBusinessResources.Size = new System.Drawing.Size(118, 23);
            this.cmdBusinessResources.TabIndex = 4;
            this.cmdBusinessResources.Text = "BusinessResources";
            this.cmdBusinessResources.UseVisualStyleBackColor = true;
            this.cmdBusinessResources.Click += new System.EventHandler(this.cmdBusinessResources_Click);
            // 
            // frmResource
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(738, 392);
            this.Controls.Add(this.cmdBusinessResources);
            this.Controls.Add(this.treeOffice);
            this.Controls.Add(this.panelDetail);
            this.Controls.Add(this.cmdNew);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.Name = "frmResource";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Resource Manager";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmResource_FormClosing);
            this.Load += new System.EventHandler(this.frmResource_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }
  	
	}
}
