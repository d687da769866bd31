using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

using OPUS.Main;

namespace OPUS.UI.General
{
	/// <summary>
	/// Base of the OPUS user controls: what frmBase gives a form (error provider, permission
	/// provider, tool tip, error handling, translation hook, paint suspension) for a UserControl.
	/// </summary>
	public class ctrlBase : UserControl
	{
		#region Fields
		private Stack<bool> _paintSuspended = new Stack<bool>();

		protected System.ComponentModel.IContainer components;
		protected OPUSErrorProvider errorProvider;
		protected PermissionProvider permissionProvider;
		protected internal System.Windows.Forms.ToolTip toolTip;
		#endregion

		#region Properties
		/// <summary>
		/// Gets or sets the current control library error provider.
		/// </summary>
		public OPUSErrorProvider ErrorProvider
		{
			get { return this.errorProvider; }
			set { this.errorProvider = value; }
		}

		/// <summary>
		/// Gets or sets the current control library permission provider.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public PermissionProvider PermissionProvider
		{
			get { return this.permissionProvider; }
			set { this.permissionProvider = value; }
		}

		/// <summary>
		/// Gets a value that indicates whether painting is suspended.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool PaintSuspended
		{
			get { return _paintSuspended.Count > 0 ? _paintSuspended.Peek() : false; }
		}
		#endregion

		#region Constructors and destructors
		public ctrlBase()
		{
			InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
				components = null;
			}
			base.Dispose(disposing);
		}
		#endregion

		#region Protected class methods
		/// <summary>
		/// Handle/process exception(s).
		/// </summary>
		protected void HandleError(Exception ex)
		{
			ErrorHandler _errorHandler = new ErrorHandler(this);
			_errorHandler.Process(ex);
		}

		/// <summary>
		/// Handle/process exception(s).
		/// </summary>
		protected void HandleError(Exception ex, bool displayToUser)
		{
			ErrorHandler _errorHandler = new ErrorHandler(this);
			_errorHandler.Process(ex, displayToUser);
		}

		/// <summary>
		/// Handle/process exception(s).
		/// </summary>
		protected void HandleError(Exception ex, string errorMessage)
		{
			ErrorHandler _errorHandler = new ErrorHandler(this);
			_errorHandler.Process(ex, errorMessage);
		}

		/// <summary>
		/// Applies the permissions set on the control's buttons and menus once it is loaded (as frmBase does for a form).
		/// </summary>
		protected override void OnLoad(EventArgs e)
		{
			base.OnLoad(e);
			if (!this.DesignMode && this.permissionProvider != null)
			{
				this.permissionProvider.ApplyPermissions();
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			if (!PaintSuspended)
				base.OnPaint(e);
		}
		#endregion

		#region Public class methods
		/// <summary>
		/// Apply permissions.
		/// </summary>
		public void ApplyPermissions()
		{
			if (!this.DesignMode)
				this.permissionProvider.ApplyPermissions();
		}

		/// <summary>
		/// Translate the control's texts.
		/// </summary>
		public virtual void Translate()
		{
		}

		public virtual void SuspendPaint()
		{
			_paintSuspended.Push(true);
		}

		public virtual void ResumePaint()
		{
			if (_paintSuspended.Count > 0)
				_paintSuspended.Pop();
			if (!PaintSuspended)
				this.Refresh();
		}
		#endregion

		#region Component Designer generated code
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.errorProvider = new OPUSErrorProvider();
			this.permissionProvider = new PermissionProvider();
			this.toolTip = new System.Windows.Forms.ToolTip(this.components);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// errorProvider
			// 
			this.errorProvider.ContainerControl = this;
			this.errorProvider.ValidateOnLeave = true;
			// 
			// permissionProvider
			// 
			this.permissionProvider.Entity = Entity.None;
			// 
			// toolTip
			// 
			this.toolTip.ShowAlways = true;
			this.toolTip.StripAmpersands = true;
			// 
			// ctrlBase
			// 
			this.Name = "ctrlBase";
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);
		}
		#endregion
	}
}
