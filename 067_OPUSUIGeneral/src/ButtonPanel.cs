/*
 * Hosts eleven buttons in one 32-pixel-high row: tool box, four record-navigation buttons, new,
 * save, delete, print, OK and close. Each button's Click goes to a private handler that re-raises
 * a matching public event, so a hosting form reacts by subscribing instead of wiring the buttons
 * itself. The constructor builds and lays out the buttons first, then applies resource texts and
 * tooltips. Exceptions thrown by subscribers are caught and passed to the inherited HandleError.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Diagnostics;

namespace OPUS.UI.General
{
	/// <summary>
	/// Panel holding the standard form buttons.
	/// </summary>
	[ToolboxBitmap(typeof(Panel))]
	public class ButtonPanel : ctrlBase
	{
		/// <summary>
		/// Created and positioned in InitializeComponent; protected so derived panels can change or
		/// move them.
		/// </summary>
		protected OpusButton _cmdToolBox;
		protected OpusButton _cmdMoveFirst;
		protected OpusButton _cmdMovePrevious;
		protected OpusButton _cmdMoveNext;
		protected OpusButton _cmdMoveLast;
		protected OpusButton _cmdNew;
		protected OpusButton _cmdSave;
		protected OpusButton _cmdDelete;
		protected OpusButton _cmdPrint;
		protected OpusButton _cmdOK;
		protected OpusButton _cmdCancel;
		
		// Events
		public event EventHandler ToolBoxButton_Click;
		/// <summary>
		/// Each event is raised only from its button's private Click handler, with the button as
		/// sender.
		/// </summary>
		public event EventHandler MoveFirstButton_Click;
		public event EventHandler MovePreviousButton_Click;
		public event EventHandler MoveNextButton_Click;
		public event EventHandler MoveLastButton_Click;
		public event EventHandler DeleteButton_Click;
		public event EventHandler NewButton_Click;
		public event EventHandler SaveButton_Click;
		public event EventHandler PrintButton_Click;
		public event EventHandler OKButton_Click;
		public event EventHandler CancelButton_Click;
		/// <summary>
		/// Starts false, which matches the four navigation buttons being hidden by
		/// InitializeComponent.
		/// </summary>
		bool navigationButtonsVisible;

		/// <summary>
		/// The getter returns only the last value assigned through ToolButtonVisible.
		/// </summary>
		bool toolButtonVisible;
		 
		public ButtonPanel()
		{
			// Must come before Translate, which writes to buttons that are null until
			// InitializeComponent creates them.
			InitializeComponent();
			// Replaces the designer captions "OK" and "&Close" with resource strings.
			Translate();
		}

		public bool NavigationButtonsVisible
		{
			get { return navigationButtonsVisible; }
			// Shows or hides all four navigation buttons together; there is no way to set one of
			// them alone here.
			set { 
					navigationButtonsVisible = value; 
		    		_cmdMoveFirst.Visible = navigationButtonsVisible;
					_cmdMoveLast.Visible = navigationButtonsVisible;
					_cmdMoveNext.Visible = navigationButtonsVisible;
					_cmdMovePrevious.Visible = navigationButtonsVisible;
				}
		}

		public bool ToolButtonVisible
		{
			get { return toolButtonVisible; }
			set { 
						// Affects only the tool box button; the other buttons keep their own
						// Visible state.
						toolButtonVisible = value; 
						_cmdToolBox.Visible = toolButtonVisible;
					}
		}

		/// <summary>
		/// OpusButton used to open the tool box
		/// </summary>
		public OpusButton ToolBox_Button
		{
			get {return _cmdToolBox;}
		}

		/// <summary>
		/// OpusButton used to move to the first item in the table
		/// </summary>
		public OpusButton MoveFirst_Button
		{
			get { return _cmdMoveFirst;}
		}

		/// <summary>
		/// OpusButton used to move to the previous item in the table
		/// </summary>
		public OpusButton MovePrevious_Button
		{
			get {return _cmdMovePrevious;}
		}

		/// <summary>
		/// OpusButton used to move to the next item in the table
		/// </summary>
		public OpusButton MoveNext_Button
		{
			get { return _cmdMoveNext;}
		}

		/// <summary>
		/// OpusButton used to move to the last item in the table
		/// </summary>
		public OpusButton MoveLast_Button
		{
			get {return _cmdMoveLast;}
		}

		/// <summary>
		/// OpusButton used to save the changes and close the form
		/// </summary>
		public OpusButton OK_Button
		{
			get { return _cmdOK;}
		}

		/// <summary>
		/// OpusButton used to close the form without saving the data
		/// </summary>
		public OpusButton Cancel_Button
		{
			get { return _cmdCancel;}
		}

		/// <summary>
		/// OpusButton used to add a new record
		/// </summary>
		public OpusButton New_Button
		{
			get { return _cmdNew;}
		}

		/// <summary>
		/// OpusButton used to delete a record
		/// </summary>
		public OpusButton Delete_Button
		{
			get { return _cmdDelete;}
		}

		/// <summary>
		/// OpusButton used to save record changes
		/// </summary>
		public OpusButton Save_Button
		{
			get { return _cmdSave;}
		}

		/// <summary>
		/// OpusButton used to print data
		/// </summary>
		public OpusButton Print_Button
		{
			get {return _cmdPrint;}
		}

		/// <summary>
		/// The panel's tooltip (018's frmHealth sets the toolbox button's text through it).
		/// </summary>
		public System.Windows.Forms.ToolTip ToolTip
		{
			// Returns the inherited toolTip instance, so tooltips set through it are the same ones
			// Translate sets.
			get {return toolTip;}
		}

		/// <summary>
		/// Occurs when the ToolBox_Button is clicked
		/// </summary>
		private void _cmdToolBox_Click(object sender, EventArgs e)
		{
			// The null check skips raising when nothing is subscribed; a subscriber's exception is
			// handed to HandleError so it does not escape the click.
			try {
				// Raise event
				if(ToolBoxButton_Click != null)
					ToolBoxButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);	
			}		
		}

		/// <summary>
		/// Occurs when the MoveFirst_Button is clicked
		/// </summary>
		private void _cmdMoveFirst_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(MoveFirstButton_Click != null)
					MoveFirstButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);	
			}		
		}

		/// <summary>
		/// Occurs when the MovePrevious_Button is clicked
		/// </summary>
		private void _cmdMovePrevious_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(MovePreviousButton_Click != null)
					MovePreviousButton_Click(sender, e);	
			}
			catch(Exception ex){			
				HandleError(ex);	
			}		
		}

		/// <summary>
		/// Occurs when the MoveNext_Button is clicked
		/// </summary>
		private void _cmdMoveNext_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(MoveNextButton_Click != null)
					MoveNextButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);	
			}		
		}

		/// <summary>
		/// Occurs when the MoveLast_Button is clicked
		/// </summary>
		private void _cmdMoveLast_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(MoveLastButton_Click != null)
					MoveLastButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);	
			}		
		}

		/// <summary>
		/// Occurs when the Delete_Button is clicked
		/// </summary>
		private void _cmdDelete_Click(object sender, EventArgs e)
		{
			// Same pattern as the other handlers: raise if subscribed, route failures to
			// HandleError.
			try {
				// Raise event
				if(DeleteButton_Click != null)
					DeleteButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);
			}
		}

		/// <summary>
		/// Occurs when the New_Button is clicked
		/// </summary>
		private void _cmdNew_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(NewButton_Click != null)
					NewButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);
			}
		}

		/// <summary>
		/// Occurs when the Save_Button is clicked
		/// </summary>
		private void _cmdSave_Click(object sender, EventArgs e)
		{
			// Only raises the event; what saving means is left to the subscriber.
			try {
				// Raise event
				if(SaveButton_Click != null)
					SaveButton_Click(sender, e);	
			}				
			catch(Exception ex){			
				HandleError(ex);
			}
		}

		/// <summary>
		/// Occurs when the Print_Button is clicked
		/// </summary>
		private void _cmdPrint_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(PrintButton_Click != null)
					PrintButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);
			}
		}

		/// <summary>
		/// Occurs when the OK_Button is clicked
		/// </summary>
		private void _cmdOK_Click(object sender, EventArgs e)
		{
			try {
				// Raise event
				if(OKButton_Click != null)
					OKButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);
			}
		}

		/// <summary>
		/// Occurs when the Cancel_Button is clicked
		/// </summary>
		private void _cmdCancel_Click(object sender, EventArgs e)
		{
			// Only raises the event; this handler does not close the form.
			try {
				// Raise event
				if(CancelButton_Click != null)
					CancelButton_Click(sender, e);
			}
			catch(Exception ex){			
				HandleError(ex);	
			}
		}
		#region Methods
		/// <summary>
		/// Translate all controls on the form using the current resource file 
		/// </summary>
		private void Translate()
		{
			try{
				_cmdOK.Text = UI.General.Properties.Resources.cmdOK_Text;
				// The cancel button gets the close text, so it reads as a close button.
				_cmdCancel.Text = UI.General.Properties.Resources.cmdClose_Text;

				// New, Save, Delete and Print are 32x32 image buttons without text, so their names
				// are given as tooltips.
				toolTip.SetToolTip(_cmdNew, Properties.Resources.cmdNew_Text);
				toolTip.SetToolTip(_cmdSave, Properties.Resources.cmdSave_Text);
				toolTip.SetToolTip(_cmdDelete, Properties.Resources.cmdDelete_Text);
				toolTip.SetToolTip(_cmdPrint, Properties.Resources.cmdPrint_Text);
			}
			catch(Exception ex)
			{
				// A failed lookup is only traced; controls not yet set keep their designer
				// captions and tooltips.
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
		#endregion

		/// <summary>
		/// The panel is 640x32. Buttons are 32 wide at x = 8, then 168, 200, 232 and 264 for
		/// navigation, and 320, 352, 384 and 416 for new, save, delete and print. OK and close are
		/// 80 wide at 472 and 552, so close ends at 632. DockingControl links
		/// MoveFirst→MovePrevious→MoveNext→MoveLast, New→Save→Delete→Print and OK→Cancel. Every
		/// button gets the Access_general entity and Permission_to_access through
		/// permissionProvider.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ButtonPanel));
			this._cmdToolBox = new OPUS.UI.General.OpusButton();
			this._cmdMoveFirst = new OPUS.UI.General.OpusButton();
			this._cmdMovePrevious = new OPUS.UI.General.OpusButton();
			this._cmdMoveNext = new OPUS.UI.General.OpusButton();
			this._cmdMoveLast = new OPUS.UI.General.OpusButton();
			this._cmdNew = new OPUS.UI.General.OpusButton();
			this._cmdSave = new OPUS.UI.General.OpusButton();
			this._cmdDelete = new OPUS.UI.General.OpusButton();
			this._cmdPrint = new OPUS.UI.General.OpusButton();
			this._cmdOK = new OPUS.UI.General.OpusButton();
			this._cmdCancel = new OPUS.UI.General.OpusButton();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// _cmdToolBox
			// 
			this._cmdToolBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this._cmdToolBox.DockingControl = null;
			this.permissionProvider.SetEntity(this._cmdToolBox, OPUS.Main.Entity.Access_general);
			this._cmdToolBox.Image = ((System.Drawing.Image)(resources.GetObject("_cmdToolBox.Image")));
			this._cmdToolBox.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdToolBox.Location = new System.Drawing.Point(8, 0);
			this._cmdToolBox.Name = "_cmdToolBox";
			this.permissionProvider.SetPermission(this._cmdToolBox, OPUS.Main.Permission.Permission_to_access);
			this._cmdToolBox.Size = new System.Drawing.Size(32, 32);
			this._cmdToolBox.TabIndex = 73;
			this._cmdToolBox.Click += new System.EventHandler(this._cmdToolBox_Click);
			// 
			// _cmdMoveFirst
			// 
			this._cmdMoveFirst.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdMoveFirst.DockingControl = this._cmdMovePrevious;
			this.permissionProvider.SetEntity(this._cmdMoveFirst, OPUS.Main.Entity.Access_general);
			this._cmdMoveFirst.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdMoveFirst.ForeColor = System.Drawing.Color.Navy;
			this._cmdMoveFirst.Image = ((System.Drawing.Image)(resources.GetObject("_cmdMoveFirst.Image")));
			this._cmdMoveFirst.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdMoveFirst.Location = new System.Drawing.Point(168, 0);
			this._cmdMoveFirst.Name = "_cmdMoveFirst";
			this.permissionProvider.SetPermission(this._cmdMoveFirst, OPUS.Main.Permission.Permission_to_access);
			this._cmdMoveFirst.Size = new System.Drawing.Size(32, 32);
			this._cmdMoveFirst.TabIndex = 74;
			this._cmdMoveFirst.Visible = false;
			this._cmdMoveFirst.Click += new System.EventHandler(this._cmdMoveFirst_Click);
			// 
			// _cmdMovePrevious
			// 
			this._cmdMovePrevious.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdMovePrevious.DockingControl = this._cmdMoveNext;
			this.permissionProvider.SetEntity(this._cmdMovePrevious, OPUS.Main.Entity.Access_general);
			this._cmdMovePrevious.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdMovePrevious.ForeColor = System.Drawing.Color.Navy;
			this._cmdMovePrevious.Image = ((System.Drawing.Image)(resources.GetObject("_cmdMovePrevious.Image")));
			this._cmdMovePrevious.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdMovePrevious.Location = new System.Drawing.Point(200, 0);
			this._cmdMovePrevious.Name = "_cmdMovePrevious";
			this.permissionProvider.SetPermission(this._cmdMovePrevious, OPUS.Main.Permission.Permission_to_access);
			this._cmdMovePrevious.Size = new System.Drawing.Size(32, 32);
			this._cmdMovePrevious.TabIndex = 75;
			this._cmdMovePrevious.Visible = false;
			this._cmdMovePrevious.Click += new System.EventHandler(this._cmdMovePrevious_Click);
			// 
			// _cmdMoveNext
			// 
			this._cmdMoveNext.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdMoveNext.DockingControl = this._cmdMoveLast;
			this.permissionProvider.SetEntity(this._cmdMoveNext, OPUS.Main.Entity.Access_general);
			this._cmdMoveNext.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdMoveNext.ForeColor = System.Drawing.Color.Navy;
			this._cmdMoveNext.Image = ((System.Drawing.Image)(resources.GetObject("_cmdMoveNext.Image")));
			this._cmdMoveNext.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdMoveNext.Location = new System.Drawing.Point(232, 0);
			this._cmdMoveNext.Name = "_cmdMoveNext";
			this.permissionProvider.SetPermission(this._cmdMoveNext, OPUS.Main.Permission.Permission_to_access);
			this._cmdMoveNext.Size = new System.Drawing.Size(32, 32);
			this._cmdMoveNext.TabIndex = 76;
			this._cmdMoveNext.Visible = false;
			this._cmdMoveNext.Click += new System.EventHandler(this._cmdMoveNext_Click);
			// 
			// _cmdMoveLast
			// 
			this._cmdMoveLast.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			this._cmdMoveLast.DockingControl = null;
			this.permissionProvider.SetEntity(this._cmdMoveLast, OPUS.Main.Entity.Access_general);
			this._cmdMoveLast.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdMoveLast.ForeColor = System.Drawing.Color.Navy;
			this._cmdMoveLast.Image = ((System.Drawing.Image)(resources.GetObject("_cmdMoveLast.Image")));
			this._cmdMoveLast.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdMoveLast.Location = new System.Drawing.Point(264, 0);
			this._cmdMoveLast.Name = "_cmdMoveLast";
			this.permissionProvider.SetPermission(this._cmdMoveLast, OPUS.Main.Permission.Permission_to_access);
			this._cmdMoveLast.Size = new System.Drawing.Size(32, 32);
			this._cmdMoveLast.TabIndex = 77;
			this._cmdMoveLast.Visible = false;
			this._cmdMoveLast.Click += new System.EventHandler(this._cmdMoveLast_Click);
			// 
			// _cmdNew
			// 
			this._cmdNew.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdNew.BackColor = System.Drawing.Color.Transparent;
			this._cmdNew.DockingControl = this._cmdSave;
			this.permissionProvider.SetEntity(this._cmdNew, OPUS.Main.Entity.Access_general);
			this._cmdNew.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdNew.ForeColor = System.Drawing.Color.Navy;
			this._cmdNew.Image = global::OPUS.UI.General.Properties.Resources.New;
			this._cmdNew.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdNew.Location = new System.Drawing.Point(320, 0);
			this._cmdNew.Name = "_cmdNew";
			this.permissionProvider.SetPermission(this._cmdNew, OPUS.Main.Permission.Permission_to_access);
			this._cmdNew.Size = new System.Drawing.Size(32, 32);
			this._cmdNew.TabIndex = 78;
			this._cmdNew.UseVisualStyleBackColor = false;
			this._cmdNew.Click += new System.EventHandler(this._cmdNew_Click);
			// 
			// _cmdSave
			// 
			this._cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdSave.BackColor = System.Drawing.Color.Transparent;
			this._cmdSave.DockingControl = this._cmdDelete;
			this.permissionProvider.SetEntity(this._cmdSave, OPUS.Main.Entity.Access_general);
			this._cmdSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdSave.ForeColor = System.Drawing.Color.Navy;
			this._cmdSave.Image = global::OPUS.UI.General.Properties.Resources.Save;
			this._cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdSave.Location = new System.Drawing.Point(352, 0);
			this._cmdSave.Name = "_cmdSave";
			this.permissionProvider.SetPermission(this._cmdSave, OPUS.Main.Permission.Permission_to_access);
			this._cmdSave.Size = new System.Drawing.Size(32, 32);
			this._cmdSave.TabIndex = 79;
			this._cmdSave.UseVisualStyleBackColor = false;
			this._cmdSave.Click += new System.EventHandler(this._cmdSave_Click);
			// 
			// _cmdDelete
			// 
			this._cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdDelete.BackColor = System.Drawing.Color.Transparent;
			this._cmdDelete.DockingControl = this._cmdPrint;
			this.permissionProvider.SetEntity(this._cmdDelete, OPUS.Main.Entity.Access_general);
			this._cmdDelete.ForeColor = System.Drawing.Color.Navy;
			this._cmdDelete.Image = global::OPUS.UI.General.Properties.Resources.Delete;
			this._cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdDelete.Location = new System.Drawing.Point(384, 0);
			this._cmdDelete.Name = "_cmdDelete";
			this.permissionProvider.SetPermission(this._cmdDelete, OPUS.Main.Permission.Permission_to_access);
			this._cmdDelete.Size = new System.Drawing.Size(32, 32);
			this._cmdDelete.TabIndex = 80;
			this._cmdDelete.UseVisualStyleBackColor = false;
			this._cmdDelete.Click += new System.EventHandler(this._cmdDelete_Click);
			// 
			// _cmdPrint
			// 
			this._cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			this._cmdPrint.BackColor = System.Drawing.Color.Transparent;
			this._cmdPrint.DockingControl = null;
			this.permissionProvider.SetEntity(this._cmdPrint, OPUS.Main.Entity.Access_general);
			this._cmdPrint.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdPrint.ForeColor = System.Drawing.Color.Navy;
			this._cmdPrint.Image = global::OPUS.UI.General.Properties.Resources.Print;
			this._cmdPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdPrint.Location = new System.Drawing.Point(416, 0);
			this._cmdPrint.Name = "_cmdPrint";
			this.permissionProvider.SetPermission(this._cmdPrint, OPUS.Main.Permission.Permission_to_access);
			this._cmdPrint.Size = new System.Drawing.Size(32, 32);
			this._cmdPrint.TabIndex = 81;
			this._cmdPrint.UseVisualStyleBackColor = false;
			this._cmdPrint.Click += new System.EventHandler(this._cmdPrint_Click);
			// 
			// _cmdOK
			// 
			this._cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Left;
			this._cmdOK.BackColor = System.Drawing.Color.Transparent;
			this._cmdOK.DockingControl = this._cmdCancel;
			this.permissionProvider.SetEntity(this._cmdOK, OPUS.Main.Entity.Access_general);
			this._cmdOK.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdOK.ForeColor = System.Drawing.SystemColors.ControlText;
			this._cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdOK.Location = new System.Drawing.Point(472, 0);
			this._cmdOK.Name = "_cmdOK";
			this.permissionProvider.SetPermission(this._cmdOK, OPUS.Main.Permission.Permission_to_access);
			this._cmdOK.Size = new System.Drawing.Size(80, 32);
			this._cmdOK.TabIndex = 82;
			this._cmdOK.Text = "OK";
			this._cmdOK.UseVisualStyleBackColor = false;
			this._cmdOK.Visible = false;
			this._cmdOK.Click += new System.EventHandler(this._cmdOK_Click);
			// 
			// _cmdCancel
			// 
			this._cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			this._cmdCancel.BackColor = System.Drawing.Color.Transparent;
			this._cmdCancel.DockingControl = null;
			this.permissionProvider.SetEntity(this._cmdCancel, OPUS.Main.Entity.Access_general);
			this._cmdCancel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular);
			this._cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
			this._cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._cmdCancel.Location = new System.Drawing.Point(552, 0);
			this._cmdCancel.Name = "_cmdCancel";
			this.permissionProvider.SetPermission(this._cmdCancel, OPUS.Main.Permission.Permission_to_access);
			this._cmdCancel.Size = new System.Drawing.Size(80, 32);
			this._cmdCancel.TabIndex = 83;
			this._cmdCancel.Text = "&Close";
			this._cmdCancel.UseVisualStyleBackColor = false;
			this._cmdCancel.Click += new System.EventHandler(this._cmdCancel_Click);
			// 
			// ButtonPanel
			// 
			this.BackColor = System.Drawing.Color.Transparent;
			this.Controls.Add(this._cmdToolBox);
			this.Controls.Add(this._cmdMoveLast);
			this.Controls.Add(this._cmdMoveNext);
			this.Controls.Add(this._cmdMovePrevious);
			this.Controls.Add(this._cmdMoveFirst);
			this.Controls.Add(this._cmdNew);
			this.Controls.Add(this._cmdSave);
			this.Controls.Add(this._cmdDelete);
			this.Controls.Add(this._cmdPrint);
			this.Controls.Add(this._cmdOK);
			this.Controls.Add(this._cmdCancel);
			this.Name = "ButtonPanel";
			this.Size = new System.Drawing.Size(640, 32);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);

		}
	}
}
