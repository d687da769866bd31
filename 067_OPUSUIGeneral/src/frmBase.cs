using System;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Data;
using System.Reflection;
using System.Diagnostics;
using System.Resources;
using System.Timers;

using OPUS.General;
using OPUS.Main;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General
{
	public class frmBase : Form
	{
		/// <summary>
		/// The gradient colours are static, so every frmBase subclass paints the same vertical
		/// gradient, light at the top and darker at the bottom.
		/// </summary>
		private static Color _startingColor = Color.FromArgb(244, 244, 248);
		private static Color _endingColor = Color.FromArgb(198, 197, 215);
		#region Fields
		private LinearGradientBrush _brush;
		private Rectangle _rectangle = new Rectangle(0, 0, 0, 0); // _rectangle specifies boundary for the background. (OnPaintBackground).
		private Stack<bool> _paintSuspended;
		private bool _blinkingCaptionEnabled;
		private System.Timers.Timer _blinkingCaptionTimer;
		/// <summary>
		/// These three fields belong to each frmBase instance, so every form keeps its own
		/// caption text and on/off phase.
		/// </summary>
		private bool _blinkingCaptionUpdating = false;
		private bool _blinkingCaptionVisible = false;
		private string _blinkingCaptionText = "";

		private readonly GUISettings _GuiSettings = new GUISettings();

		protected System.ComponentModel.IContainer components;
		protected OPUSErrorProvider errorProvider;
		protected PermissionProvider permissionProvider;
		protected internal System.Windows.Forms.ToolTip toolTip;
		#endregion

		#region Events
		/// <summary>
		/// eHälsomyndigheten (NorwayPolling)
		/// Occurs when the user information of the logged on user has been changed.
		/// </summary>
		public event System.EventHandler<System.EventArgs> EprescriptionNorwayPollingInfoChanged;

		/// <summary>
		/// eHälsomyndigheten (NorwayPolling)
		/// Occurs when the user information of the logged on user has been changed.
		/// </summary>
		public event System.EventHandler<Global.OpusUserEventArgs> EprescriptionNorwayUserInfoChanged;
		#endregion

		#region Properties
		/// <summary>
		/// Gets or sets a value that indicates whether the caption of the form is blinking.
		/// </summary>
		public bool BlinkingCaption
		{
			get
			{
				if (_blinkingCaptionTimer != null)
					_blinkingCaptionEnabled = _blinkingCaptionTimer.Enabled;
				return _blinkingCaptionEnabled;
			}
			set
			{
				_blinkingCaptionEnabled = value;
				if (_blinkingCaptionTimer != null)
					_blinkingCaptionTimer.Enabled = value;
				if (!value && _blinkingCaptionVisible)
				{
					_blinkingCaptionVisible = false;
					base.Text = _blinkingCaptionText;
				}
			}
		}

		/// <summary>
		/// Gets or sets the caption of the form.
		/// </summary>
		public override string Text
		{
			// Only the setter is overridden; reading Text still returns base.Text. While
			// SetCaption is blanking the title, the saved caption must not be overwritten with "".
			set
			{
				if (!_blinkingCaptionUpdating)
					_blinkingCaptionText = value;
				base.Text = value;
			}
		}

		/// <summary>
		/// Gets or sets the current control library error provider.
		/// </summary>
		public OPUSErrorProvider ErrorProvider
		{
			get
			{
				return this.errorProvider;
			}
			set
			{
				this.errorProvider = value;
			}
		}

		/// <summary>
		/// Gets or sets the current control library permission provider.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public PermissionProvider PermissionProvider
		{
			get
			{
				return this.permissionProvider;
			}
			set
			{
				this.permissionProvider = value;
			}
		}

		/// <summary>
		/// Gets a value that indicates whether painting is suspended.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool PaintSuspended
		{
			get
			{
				// An empty stack means painting is active. Only true is ever pushed, so this
				// equals Count > 0.
				return _paintSuspended.Count > 0 ? _paintSuspended.Peek() : false;
			}
		}
		#endregion

		#region Constructors and destructors
		/// <summary>
		/// <para>Constructor (System.Windows.Forms.Form).</para>
		/// <para>Initializes a new instance of the <see cref="frmBase"/> class.</para>
		/// </summary>
		public frmBase()
		{
			// This must run before Initialize, which sizes the gradient from Width and Height set
			// by ClientSize. Because the timer is still null here, setting Text only stores the
			// caption.
			InitializeComponent();
			// Double buffering and user paint are skipped in remote desktop sessions.
			if (!SystemInformation.TerminalServerSession)
			{
				// Set optimized double buffer to reduce flickering.
				SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
				// Set all painting to WM_PAINT to reduce flickering.
				SetStyle(ControlStyles.AllPaintingInWmPaint, true);
				// Subclass the Control class and call the SetStyle method.
				SetStyle(ControlStyles.UserPaint, true);
			}
			Initialize();
		}

		/// <summary>
		/// <para>Dispose method (System.ComponentModel.Component).</para>
		/// <para>Releases the unmanaged resources used by the Control and optionally releases the managed resources. Suppresses finalization.</para>
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// <para>Dispose method (System.Windows.Forms.Control).</para>
		/// <para>Releases the unmanaged resources used by the Control and optionally releases the managed resources.</para>
		/// </summary>
		/// <param name="disposing">true to release both managed and unmanaged resources; false to release only unmanaged resources.</param>
		protected override void Dispose(bool disposing)
		{
			try
			{
				// The handler is removed on both the dispose and finalizer paths. Any exception
				// during disposal is swallowed.
				if (_blinkingCaptionTimer != null)
					_blinkingCaptionTimer.Elapsed -= new System.Timers.ElapsedEventHandler(SetCaption);
				if (disposing)
				{
					if (components != null)
					{
						components.Dispose();
						components = null;
					}
					if (_blinkingCaptionTimer != null)
					{
						_blinkingCaptionTimer.Dispose();
						_blinkingCaptionTimer = null;
					}
				}
				base.Dispose(disposing);
			}
			catch (Exception)
			{
				// do nothing
			}
		}
		#endregion

		#region Private class methods
		/// <summary>
		/// Initialize fields.
		/// </summary>
		private void Initialize()
		{
			// The brush is bound to this rectangle, so OnResize must rebuild both whenever the
			// size changes.
			_rectangle = new Rectangle(0, 0, this.Width, this.Height);
			_brush = new LinearGradientBrush(_rectangle, _startingColor, _endingColor, LinearGradientMode.Vertical);
			_paintSuspended = new Stack<bool>();

			_blinkingCaptionTimer = new System.Timers.Timer();
			// The caption toggles every 1000 ms, so one full hidden-and-shown cycle takes 2
			// seconds.
			_blinkingCaptionTimer.Interval = 1000;
			_blinkingCaptionTimer.AutoReset = true;
			_blinkingCaptionTimer.Elapsed += new System.Timers.ElapsedEventHandler(SetCaption);
			// Elapsed is marshalled onto this form's UI thread. SetCaption also uses this to find
			// the form.
			_blinkingCaptionTimer.SynchronizingObject = this;
			_blinkingCaptionTimer.Enabled = _blinkingCaptionEnabled;
		}

		/// <summary>
		/// Set caption.
		/// </summary>
		private void SetCaption(object sender, System.Timers.ElapsedEventArgs e)
		{
			// The flag stops the Text setter from saving the blank or restored caption as the real
			// one.
			_blinkingCaptionUpdating = true;
			try
			{
				// The form comes from the timer.
				Form form = (Form)((System.Timers.Timer)sender).SynchronizingObject;
				if (_blinkingCaptionVisible)
					form.Text = _blinkingCaptionText;
				else
					form.Text = "";
				_blinkingCaptionVisible = !_blinkingCaptionVisible;
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
			finally
			{
				_blinkingCaptionUpdating = false;
			}
		}
		#endregion

		#region Protected class methods
		/// <summary>
		/// Handle/process exception(s).
		/// </summary>
		/// <param name="ex"></param>
		protected void HandleError(Exception ex)
		{
            ErrorHandler _errorHandler = new ErrorHandler(this);
            if (ex.GetType() == typeof(OpusException))
            {
                OpusException oex = (OpusException)ex;

                // Om det är OpusExceptionSubType.eHalsomyndMedForsakringskassan, visa inte dialogrutan om hela felmeddelandet 
                // som produceras av OpusException med StackTrace, stoppa bara meddelandet från försäkringskassan i dialogruta.
                if (oex.ExceptionType == OpusExceptionType.General &&
                    oex.ExceptionSubType == OpusExceptionSubType.eHalsomyndMedForsakringskassan)
                {
                    // "Meddelande från försäkringskassan: " som prefix i dialogrutan.
                    _errorHandler.Process(ex, "Meddelande från försäkringskassan:        ", Severity.Information);
                    // Only the message is shown with the prefix, at Information severity, without
                    // the full exception text.
                    return;
                }

                // MSSQL filestream can be turned off by a SQL Server configuration -> No desktop database
                // messages to the user and a external link to handle the 
                // situation. The link and a detailed message are kept in the resource file
                if (oex.ExceptionType == OpusExceptionType.FilestreamNotEnabled)
                {
                    frmFileStreamErrorMessage orderMessageBoardForm = new frmFileStreamErrorMessage();
                    orderMessageBoardForm.Message = Resources.errText_FailedToEnableFilestream;
                    orderMessageBoardForm.URLToOnlineManual = Resources.errText_FailedToEnableFilestreamURL;
                    // This expects FilestreamNotEnabled exceptions to carry an InnerException.
                    orderMessageBoardForm.DetailedErrorMessage = oex.InnerException.Message + "\r\n";
                    orderMessageBoardForm.DetailedErrorMessage += oex.InnerException.StackTrace;
                    orderMessageBoardForm.ShowDialog();
                    return;
                }
                else
                {
                    _errorHandler.Process(ex);
                }
            }
            else
            {
                _errorHandler.Process(ex);
            }
		}

		/// <summary>
		/// Handle/process exception(s).
		/// </summary>
		/// <param name="ex"></param>
		/// <param name="displayToUser"></param>
		protected void HandleError(Exception ex, bool displayToUser)
		{
			ErrorHandler _errorHandler = new ErrorHandler(this);
			_errorHandler.Process(ex, displayToUser);
		}

		/// <summary>
		/// Handle/process exception(s).
		/// </summary>
		/// <param name="ex"></param>
		/// <param name="errorMessage"></param>
		protected void HandleError(Exception ex, string errorMessage)
		{
			ErrorHandler _errorHandler = new ErrorHandler(this);
			_errorHandler.Process(ex, errorMessage);
		}
		#endregion

		#region Protected overridable class methods
		/// <summary>
		/// OnLoad method (System.Windows.Forms.Form).
		/// </summary>
		/// <param name="e"></param>
		protected override void OnLoad(EventArgs e)
		{
			// base.OnLoad raises Load first, so controls added by Load handlers also get
			// permissions applied.
			base.OnLoad(e);
			if (!this.DesignMode && this.permissionProvider != null)
			{
				// Apply permissions.
				this.permissionProvider.ApplyPermissions();
			}
		}

		/// <summary>
		/// OnValidating method (System.Windows.Forms.Form).
		/// </summary>
		/// <param name="e"></param>
		protected override void OnValidating(CancelEventArgs e)
		{
			base.OnValidating(e);
			// Validation is cancelled when the error provider reports invalid fields.
			// errorProvider must not be null here.
			e.Cancel = !errorProvider.Validate();
		}

		/// <summary>
		/// Apply permissions.
		/// </summary>
		public void ApplyPermissions()
		{
			if (!this.DesignMode)
				this.permissionProvider.ApplyPermissions();
		}

		/// <summary>
		/// OnTranslate method (OPUS.UI.General.frmBase).
		/// </summary>
		public virtual void Translate()
		{
		}

		/// <summary>
		/// OnPaint method (System.Windows.Forms.Control).
		/// </summary>
		/// <param name="paintEventArgs">A PaintEventArgs that contains the event data.</param>
		protected override void OnPaint(PaintEventArgs paintEventArgs)
		{
			// Only the Paint event is skipped while suspended; OnPaintBackground still fills the
			// background.
			if (!PaintSuspended)
				base.OnPaint(paintEventArgs);
		}

		/// <summary>
		/// OnResize method (System.Windows.Forms.Control).
		/// </summary>
		/// <param name="e">An EventArgs that contains the event data.</param>
		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			_rectangle = new Rectangle(0, 0, this.Width, this.Height);
			_brush = new LinearGradientBrush(_rectangle, _startingColor, _endingColor, LinearGradientMode.Vertical);
		}

		/// <summary>
		/// Fill the background of the control.
		/// </summary>
		/// <param name="paintEventArgs">A PaintEventArgs that contains the event data.</param>
		protected override void OnPaintBackground(PaintEventArgs paintEventArgs)
		{
			try
			{
				// Any failure while painting is traced and never propagated out of the paint
				// cycle.
				if (_GuiSettings.UseGradient)
				{
					paintEventArgs.Graphics.FillRectangle(_brush, _rectangle);
				}
				else
				{
					base.OnPaintBackground(paintEventArgs);
				}
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}

		/// <summary>
		/// Get string. Default resource name system is used.
		/// </summary>
		protected virtual string GetString(string resName, string strDefault, Assembly assembly)
		{
			string str = GetString(resName, assembly);
			if (str == null)
				return strDefault;
			else
				return str;
		}

		/// <summary>
		/// Get string.
		/// </summary>
		protected virtual string GetString(string resName, string strDefault, bool useCallingAssembly)
		{
			Assembly assembly = null;
			// GetCallingAssembly is the assembly that called this method. GetExecutingAssembly is
			// the one that holds frmBase, not the subclass's own assembly.
			if (useCallingAssembly)
				assembly = Assembly.GetCallingAssembly();
			else
				assembly = Assembly.GetExecutingAssembly();
			return GetString(resName, strDefault, assembly);
		}

		/// <summary>
		/// Get string. Calling assembly is used.
		/// </summary>
		protected virtual string GetString(string resName, string strDefault)
		{
			Assembly assembly = Assembly.GetCallingAssembly();
			string str = GetString(resName, assembly);
			if (str == null)
				return strDefault;
			else
				return str;
		}

		/// <summary>
		/// Get string.
		/// </summary>
		protected virtual string GetString(string resName, Assembly assembly)
		{
			// The resource base name is built from the assembly name. For example, an assembly
			// named OPUS.UI.General gives "OPUS.UI.General.Properties.Resources". A missing key
			// returns null, which the callers replace with strDefault.
			ResourceManager resMgr = new ResourceManager(assembly.GetName().Name + ".Properties.Resources", assembly);
			return resMgr.GetString(resName);
		}

		/// <summary>
		/// Clear data bindings.
		/// </summary>
		protected virtual void ClearDataBoundControls(Control.ControlCollection controls)
		{
			// Bindings are cleared depth first, so children are cleared before their parent.
			foreach (Control control in controls)
			{
				this.ClearDataBoundControls(control.Controls);
				control.DataBindings.Clear();
			}
		}
		#endregion

		#region Private class methods/event handlers
		/// <summary>
		/// KeyDown EventHandler.
		/// </summary>
		private void Form_KeyDown(object sender, KeyEventArgs e)
		{
			// This only fires because KeyPreview is true, so the form sees Ctrl+S before the
			// focused control does.
			if (e.Control && (e.KeyCode == Keys.S))
			{
				Form form;
				try
				{
					// If the sender is a Form-object, send the sender as parameter to Capture...
					form = (Form)sender;
				}
				catch
				{
					// .. otherwise send the active form as parameter
					form = Form.ActiveForm;
				}
				// Marking the key handled stops the focused control from also acting on Ctrl+S.
				e.Handled = true;
				PrintUI.CaptureScreen(ref form);
			}
		}
		#endregion

		#region Public class methods
		/// <summary>
		/// <para>Method of this class (OPUS.UI.General.frmBase).</para>
		/// <para>Suspends painting between calls to SuspendPaint & ResumePaint.</para>
		/// <para>Call SuspendPaint before making a large number of updates and call ResumePaint after you have completed updates.</para>
		/// </summary>
		public virtual void SuspendPaint()
		{
			// Calls nest. Each SuspendPaint needs a matching ResumePaint, and painting resumes
			// only when the stack is empty.
			_paintSuspended.Push(true);
		}

		/// <summary>
		/// <para>Method of the class (OPUS.UI.General.frmBase).</para>
		/// <para>Resumes painting.</para>
		/// <para>Call SuspendPaint before making a large number of updates and call ResumePaint after you have completed updates.</para>
		/// </summary>
		public virtual void ResumePaint()
		{
			// A ResumePaint with nothing suspended is ignored apart from the refresh.
			if (_paintSuspended.Count > 0)
				_paintSuspended.Pop();
			// The refresh happens only after the outermost ResumePaint, so the accumulated updates
			// are drawn once.
			if (!PaintSuspended)
				this.Refresh();
		}

		/// <summary>
		/// eHälsomyndigheten (NorwayPolling)
		/// </summary>
		public void RaiseEprescriptionNorwayPollingInfoChanged()
		{
			// From the MSDN documentation: "Always make a copy of an event's contents 
			// before firing it, as shown in the previous example. This thread safety 
			// feature does not ensure the event handlers do not become null after the 
			// null check and before the event is fired."
			if (EprescriptionNorwayPollingInfoChanged != null)
			{
				//temporary copy of event
				EventHandler<System.EventArgs> copy = EprescriptionNorwayPollingInfoChanged;

				copy(this, EventArgs.Empty);
			}
		}

		/// <summary>
		/// eHälsomyndigheten (NorwayPolling)
		/// </summary>
		public void RaiseEprescriptionNorwayUserInfoChanged(int userID, int employeeID)
		{
			// From the MSDN documentation: "Always make a copy of an event's contents 
			// before firing it, as shown in the previous example. This thread safety 
			// feature does not ensure the event handlers do not become null after the 
			// null check and before the event is fired."
			if (EprescriptionNorwayUserInfoChanged != null)
			{
				//temporary copy of event
				EventHandler<Global.OpusUserEventArgs> copy = EprescriptionNorwayUserInfoChanged;

				copy(this, new Global.OpusUserEventArgs(userID, employeeID));
			}
		}
		#endregion

		#region Windows Form Designer generated code
		/// <summary>
		/// Setting Text here stores "frmBase" as the blinking caption, because the timer is still
		/// null at this point.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBase));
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
			// frmBase
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(400, 266);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.KeyPreview = true;
			this.Name = "frmBase";
			this.Text = "frmBase";
			this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.Form_KeyDown);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);
		}
		#endregion
	}
}
