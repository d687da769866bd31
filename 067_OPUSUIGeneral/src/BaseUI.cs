using System;
using System.Windows.Forms;
using System.Resources;
using System.Reflection;
using System.ComponentModel;
using OPUS.Global;

namespace OPUS.UI.General
{
	/// <summary>
	/// Base for screen controllers that wrap a frmBase. The frm property must be assigned before
	/// any Display, DisplayDialog, toolTip or MdiParent call, or those members throw on the null
	/// form.
	/// </summary>
	public abstract class BaseUI
	{
		protected ErrorProvider _errorProvider;
		protected OPUS.General.LoginInfo _loginInfo;
		frmBase _frm;
        bool _registeredInWindowManager;

		public BaseUI()
		{
			_errorProvider = new ErrorProvider();
			_loginInfo = OpusGlobal.Instance().LoginInfo;
		}

        /// <summary>
        /// The flag keeps the window registered at most once, even when Display is called again on
        /// a form that is already shown.
        /// </summary>
        protected void RegisterInWindowManager()
        {
            if (!_registeredInWindowManager)
            {
                OpusWindowManager.Instance().RegisterWindow(this);
                _registeredInWindowManager = true;
            }
        }

        /// <summary>
        /// Only unregisters a window that this instance registered, so a close that follows a
        /// dialog display, which never registers, leaves the window manager alone.
        /// </summary>
        protected void UnregisterInWindowManager()
        {
            if (_registeredInWindowManager)
            {
                OpusWindowManager.Instance().UnregisterWindow(this);
                _registeredInWindowManager = false;
            }
        }

		/// <summary>
		/// Displays a form
		/// </summary>
		public virtual void Display(Form ParentForm)
		{
			frm.MdiParent = ParentForm;
			Display();
		}

		/// <summary>
		/// Displays a form
		/// </summary>
		public virtual void Display(TabControl tabControl)
		{
			// A form must stop being top level before it can be added as a child control; adding a
			// top-level form throws.
			frm.TopLevel = false;
			tabControl.TabPages.Add(frm.Text);
			frm.FormBorderStyle = FormBorderStyle.FixedToolWindow;
			// The form goes into the tab page just added, which is always the last one in the
			// collection.
			tabControl.TabPages[tabControl.TabPages.Count - 1].Controls.Add(frm);
			frm.Dock = DockStyle.Fill;
			Display();
		}
		/// <summary>
		/// Displays a form
		/// </summary>
		public virtual void Display(Panel panel)
		{
			frm.TopLevel = false;
			panel.Controls.Add(frm);
			Display();
		}

		/// <summary>
		/// Displays a form
		/// </summary>
		public virtual void Display()
		{
            RegisterInWindowManager();
			frm.Show();
			frm.BringToFront();
		}

		/// <summary>
		/// Brings a form to the front
		/// </summary>
		public virtual void BringToFront()
		{
			frm.BringToFront();
		}

		/// <summary>
		/// Displays a dialog
		/// </summary>
		public virtual DialogResult DisplayDialog(Form ParentForm)
		{
			// Dialog display does not register in the window manager, unlike Display.
			return frm.ShowDialog(ParentForm);
		}

		/// <summary>
		/// Displays a dialog
		/// </summary>
		public virtual DialogResult DisplayDialog()
		{
            return frm.ShowDialog();
		}
		
		/// <summary>
		/// Form
		/// </summary>
		public frmBase frm
		{
			get {
				return _frm;
			}
			// Each assignment adds another pair of handlers, so setting the same form twice makes
			// the close handlers run twice.
			set {
				_frm = value;
				_frm.Closed += new EventHandler(frm_Closed);
		        _frm.Closing += new CancelEventHandler(frm_Closing);
			}
		}

		/// <summary>
		/// Tooltip
		/// </summary>
		public ToolTip toolTip
		{
			get { return _frm.toolTip; }
		}

		/// <summary>
		/// Form parent
		/// </summary>
		public virtual Form MdiParent
		{
			get {
				return _frm.MdiParent;
			}
			set {
				_frm.MdiParent = value;
			}
		}

		/// <summary>
		/// Before a form closed
		/// </summary>
        protected virtual void frm_Closing(object sender, CancelEventArgs e)
        {
        }

		/// <summary>
		/// After a form closed
		/// </summary>
		protected virtual void frm_Closed(object sender, EventArgs e)
		{
            UnregisterInWindowManager();
		}

        /// <summary>
        /// Derived screens override this to name themselves; the base name is only a placeholder.
        /// </summary>
        public virtual string WindowName 
        {
            get { return "Undefined"; }
        }
		/// <summary>
		/// Resets databinding by clearing all bindings
		/// </summary>
		protected virtual void ClearDataBoundControls(Control.ControlCollection controls)
		{
			foreach(Control item in controls)
			{
				// Recurses first so nested containers such as panels and group boxes lose their
				// bindings as well.
				ClearDataBoundControls(item.Controls);
				item.DataBindings.Clear();
			}
		}
		
		/// <summary>
		/// Handles Error messages
		/// </summary>
		protected void HandleError(Exception ex)
		{
			ErrorHandler errorHandler = new ErrorHandler(_frm);
			errorHandler.Process(ex);
		}	
		/// <summary>
		/// Handles Error messages
		/// </summary>
		protected void HandleError(Exception ex, string errorMessage)
		{
			ErrorHandler errorHandler = new ErrorHandler(_frm);
			errorHandler.Process(ex, errorMessage);
		}	
	
		/// <summary>
		/// Validates a String
		/// </summary>
		protected bool CheckString(Control control, int minLength, int maxLength)
		{
			string errMsg = "";
			try {
				// Writes the trimmed text back into the control, so trailing spaces typed by the
				// user are removed as a side effect.
				control.Text = control.Text.Trim();
				// With a minimum of 1 the message reads as an emptiness check; with a higher
				// minimum it names the count. For example, with min 3 and the text "ab" the count
				// message is shown.
				if (control.Text.Length < minLength && minLength == 1)
				{
					errMsg += "The field can't be empty";
				}
				else if (control.Text.Length < minLength)
				{
					errMsg += string.Format("The field must at least contain {0} characters", minLength);
				}
				// Length messages are concatenated, so both can appear together only if minLength
				// exceeds maxLength.
				if (control.Text.Length > maxLength)
				{
					errMsg += string.Format("The field can't be longer than {0} characters", maxLength);
				}

				// An empty message clears any icon left by an earlier failed check on the same
				// control.
				_errorProvider.SetError(control, errMsg);

				return errMsg.Length == 0;
			}
			catch(Exception ex){
				HandleError(ex);
				return errMsg.Length == 0;
			}
		}

		/// <summary>
		/// Validates a numeric value
		/// </summary>
		protected bool CheckNumber(Control control, int minValue, int maxValue, bool allowEmpty)
		{
			string errMsg = "";

			try {
				control.Text.Trim();
				// Text is not trimmed here, so a value made of spaces is neither empty nor numeric
				// and fails the numeric check.
				if (allowEmpty && control.Text.Length == 0) {
					return true;
				}
				if (!allowEmpty && control.Text.Length == 0) {
					errMsg += "The field can't be empty";
				}

				if (errMsg.Length == 0) {
					errMsg += CheckNumberValue(control.Text, minValue, maxValue);
				}
				_errorProvider.SetError(control, errMsg);
				return errMsg.Length == 0;
			}
			catch(Exception ex) {
				HandleError(ex);
				return errMsg.Length == 0;
			}
		}

		/// <summary>
		/// Returns the message that was set, or an empty string when isError is false, so callers
		/// can collect messages.
		/// </summary>
		protected string CheckCustom(Control control, bool isError, string errMsg)
		{
			try {
				control.Text.Trim();
				if (isError)
				{
					_errorProvider.SetError(control, errMsg);						
				}
				else
				{
					errMsg = "";
					_errorProvider.SetError(control, errMsg);
				}
				return errMsg;
			}
			catch(Exception ex) {
				HandleError(ex);
				return errMsg;
			}
		}

		/// <summary>
		/// Validates a string against conversion to numeric
		/// Validates the numeric value against min and max values
		/// </summary>
		private string CheckNumberValue(string text, int minValue, int maxValue)
		{
			try{
				string errMsg = "";
				// Parsed as a long, so values outside the int range still fail the bounds check
				// instead of the parse. For example, "5000000000" against a max of 100 reports the
				// maximum.
				long numberValue = Convert.ToInt64(text);
				if (numberValue < minValue)
				{
					errMsg = string.Format("The numeric value must at least be '{0}'", minValue);
				}
				// When both bounds fail, the maximum message replaces the minimum message.
				if (numberValue > maxValue)
				{
					errMsg = string.Format("The numeric value can't exceed value '{0}'", maxValue);
				}
				return errMsg;
			}
			catch {
				return "The field must contain a numeric value";
			}
		}

		/// <summary>
		///  Removes the erroprovider icons at all the controls
		/// </summary>
		protected virtual void ClearErrors(Control.ControlCollection controls)
		{
			foreach(Control item in controls)
			{
				// Recurses so error icons on controls inside nested containers are cleared too.
				ClearErrors(item.Controls);
				_errorProvider.SetError(item, "");
			}
		}
		
		/// <summary>
		/// retrieves string from resource file
		/// If the string is not found, the default string is returned
		/// </summary>
		protected virtual string GetString(string resName, string strDefault, Assembly assembly)
		{
			// A null lookup result means the resource name was not found.
			string s = GetString(resName, assembly);
			if (s == null)
				return strDefault;
			return s;
		}

		/// <summary>
		/// retrieves string from resource file
		/// If the string is not found, the default string is returned
		/// </summary>
		protected virtual string GetString(string resName, string strDefault, bool useCallingAssembly)
		{
			Assembly assembly;
			// GetCallingAssembly here returns the assembly that called this overload, which is
			// this class's assembly whenever a sibling overload forwards to it.
			if (useCallingAssembly)
				assembly = Assembly.GetCallingAssembly();
			else
				assembly = Assembly.GetExecutingAssembly();
			return GetString(resName, strDefault, assembly);
		}

		/// <summary>
		/// retrieves string from resource file
		/// If the string is not found, the default string is returned
		/// </summary>
		protected virtual string GetString(string resName, string strDefault)
		{
			Assembly assembly;
			// This overload reads the caller's resources and not this library's.
			assembly = Assembly.GetCallingAssembly();
			string s = GetString(resName, assembly);
			if (s == null)
				return strDefault;
			return s;
		}

		/// <summary>
		/// retrieves string from resource file
		/// </summary>
		protected virtual string GetString(string resName, Assembly assembly)
		{
			ResourceManager resManager;
			// Expects the default Properties.Resources file named after the assembly. For example,
			// an assembly named Foo is read from "Foo.Properties.Resources".
			resManager = new ResourceManager(assembly.GetName().Name + ".Properties.Resources", assembly);
			return resManager.GetString(resName);
		}
	}
}
