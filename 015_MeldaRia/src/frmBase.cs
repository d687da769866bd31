/*
 * Base form that draws a vertical gradient background, lets callers suspend painting in nested
 * pairs, and can blink its caption. The constructor runs the designer setup before Initialize, so
 * the gradient brush is first built from the designer size and is then rebuilt on every resize.
 * Blinking uses a one-second timer whose Elapsed handler runs on the form's thread and switches
 * the caption between the saved text and an empty string. The Text override keeps that saved text
 * current, except while the handler itself is writing the caption. The form also reads resource
 * strings from an assembly's Properties.Resources and can clear data bindings recursively.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Reflection;
using System.Windows.Forms;
using System.Resources;
using System.Timers;

namespace MeldaRia
{
    /// <summary>
    /// Deri fra Form slik at det er lettere å styre fonter og utseende.
    /// </summary>
    public class frmBase : Form
    {
        /// <summary>
        /// The gradient runs from this light top colour to the darker bottom colour. Both colours
        /// are static and shared by every instance.
        /// </summary>
        private static Color _startingColor = Color.FromArgb(244, 244, 248);
        private static Color _endingColor = Color.FromArgb(198, 197, 215);
        private LinearGradientBrush _brush;
        private Rectangle _rectangle = new Rectangle(0, 0, 0, 0);
        /// <summary>
        /// Each SuspendPaint pushes an entry and each ResumePaint pops one, so painting stays off
        /// until every suspend has been matched.
        /// </summary>
        private Stack<bool> _paintSuspended;

        #region BlinkingCaption
        /// <summary>
        /// These three fields belong to each instance, so every form keeps its own blink state and
        /// saved caption text.
        /// </summary>
        private bool _blinkingCaptionUpdating = false;
        /// <summary>
        /// SetCaption blanks the caption when this is false and then sets it to true. So true means
        /// the caption is currently empty and the next tick restores it.
        /// </summary>
        private bool _blinkingCaptionVisible = false;
        private string _blinkingCaptionText = "";
        /// <summary>
        /// Holds the requested state. Once the timer exists, the getter refreshes this value from
        /// the timer's Enabled.
        /// </summary>
        private bool _blinkingCaptionEnabled = false;
        private System.Timers.Timer _blinkingCaptionTimer = null;

        /// <summary>
        /// Turning blinking off while the caption is blank restores the saved text at once through
        /// base.Text.
        /// </summary>
        public bool BlinkingCaption
        {
            get
            {
                if (_blinkingCaptionTimer != null)
                {
                    _blinkingCaptionEnabled = _blinkingCaptionTimer.Enabled;
                }
                return _blinkingCaptionEnabled;
            }
            set
            {
                _blinkingCaptionEnabled = value;
                if (_blinkingCaptionTimer != null)
                {
                    _blinkingCaptionTimer.Enabled = value;
                }
                if (!value && _blinkingCaptionVisible)
                {
                    _blinkingCaptionVisible = false;
                    base.Text = _blinkingCaptionText;
                }
            }
        }

        /// <summary>
        /// Only the setter is overridden. While SetCaption writes the blank or restored caption,
        /// the updating flag keeps the saved caption unchanged. Any other assignment, including the
        /// designer's, updates the saved caption.
        /// </summary>
        public override string Text
        {
            set
            {
                if (!_blinkingCaptionUpdating)
                {
                    _blinkingCaptionText = value;
                }
                base.Text = value;
            }
        }
        #endregion

        protected System.ComponentModel.IContainer components;
        protected internal System.Windows.Forms.ToolTip toolTip;

        /// <summary>
        /// Hidden from the designer and not serialized. Only true is ever pushed, so the result is
        /// effectively whether the stack is non-empty.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool PaintSuspended
        {
            get
            {
                return _paintSuspended.Count == 0 ? false : _paintSuspended.Peek();
            }
        }

        public frmBase()
        {
            InitializeComponent();
            Initialize();
        }

        /// <summary>
        /// Hides rather than overrides Form.Dispose, so it runs only when called through a frmBase
        /// reference. It passes true to the override below.
        /// </summary>
        public new void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected override void Dispose(bool disposing)
        {
            try
            {
                // The handler is detached on both the disposing and the finalizer path.
                if (_blinkingCaptionTimer != null)
                    _blinkingCaptionTimer.Elapsed -= new ElapsedEventHandler(SetCaption);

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
                // An exception from disposal, including one from the base class, is swallowed by
                // the empty catch.
                base.Dispose(disposing);
            }
            catch (Exception)
            {
                //hvis formen er stop... Vi kan da ikke gjore noe.
            }
        }

        private void Initialize()
        {
            // Runs after InitializeComponent, so Width and Height already reflect the designer's
            // client size.
            _rectangle = new Rectangle(0, 0, this.Width, this.Height);
            _brush = new LinearGradientBrush(_rectangle, _startingColor, _endingColor, LinearGradientMode.Vertical);
            _paintSuspended = new Stack<bool>();

            _blinkingCaptionTimer = new System.Timers.Timer();
            _blinkingCaptionTimer.Interval = 1000;
            _blinkingCaptionTimer.AutoReset = true;
            _blinkingCaptionTimer.Elapsed += new ElapsedEventHandler(SetCaption);
            // Makes the timer raise Elapsed on the form's UI thread. SetCaption relies on this
            // both to set Text and to get the form back from the timer.
            _blinkingCaptionTimer.SynchronizingObject = this;
            // The flag is false at construction, so the timer stays idle until BlinkingCaption is
            // set.
            _blinkingCaptionTimer.Enabled = _blinkingCaptionEnabled;
        }

        /// <summary>
        /// Each tick flips the state, so with the 1000 ms interval the caption is blank for one
        /// second and shown for the next. Errors are only traced. The finally clears the updating
        /// flag so a failure cannot leave the Text override ignoring later captions.
        /// </summary>
        private void SetCaption(object sender, ElapsedEventArgs e)
        {
            _blinkingCaptionUpdating = true;
            try
            {
                System.Timers.Timer t = (System.Timers.Timer)sender;
                Form parent = (Form)t.SynchronizingObject;

                if (_blinkingCaptionVisible)
                {
                    parent.Text = _blinkingCaptionText;
                }
                else
                {
                    parent.Text = "";
                }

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

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
        }

        public virtual void Translate()
        {
            //Tekster som skal opdateres ved fysking av språk skrives her
        }

        /// <summary>
        /// Only the foreground is skipped while painting is suspended; OnPaintBackground still
        /// fills the gradient.
        /// </summary>
        protected override void OnPaint(PaintEventArgs paintEventArgs)
        {
            if (!this.PaintSuspended)
            {
                base.OnPaint(paintEventArgs);
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            _rectangle = new Rectangle(0, 0, this.Width, this.Height);
            // Rebuilt so the gradient stretches over the form's new size.
            _brush = new LinearGradientBrush(_rectangle, _startingColor, _endingColor, LinearGradientMode.Vertical);
        }

        protected override void OnPaintBackground(PaintEventArgs paintEventArgs)
        {
            try
            {
                base.OnPaintBackground(paintEventArgs);
                // Fills the whole form rectangle after the base background, so the gradient covers
                // the BackColor fill.
                paintEventArgs.Graphics.FillRectangle(_brush, _rectangle);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// Gets a resource string
        /// </summary>
        /// <param name="resName">Resource name</param>
        /// <param name="strDefault">Default string</param>
        /// <param name="assembly">Assembly that contains the Resources</param>
        /// <returns></returns>
        protected virtual string GetString(string resName, string strDefault, Assembly assembly)
        {
            // A null result means the name was not found, and strDefault is returned instead.
            string res = GetString(resName, assembly);
            if (res == null) return strDefault;
            return res;
        }

        /// <summary>
        /// When useCallingAssembly is true, the assembly of the method that called this overload is
        /// used; otherwise it is the assembly that contains frmBase.
        /// </summary>
        protected virtual string GetString(string resName, string strDefault, bool useCallingAssembly)
        {
            // Retrieve the executable assembly.
            System.Reflection.Assembly assembly = null;

            if (useCallingAssembly)
            {
                assembly = System.Reflection.Assembly.GetCallingAssembly();
            }
            else
            {
                assembly = System.Reflection.Assembly.GetExecutingAssembly();
            }

            return GetString(resName, strDefault, assembly);
        }

        /// <summary>
        /// Gets a resource string from the calling assembly
        /// </summary>
        /// <param name="resName">Resource name</param>
        /// <param name="strDefault">Default string</param>
        /// <returns></returns>
        protected virtual string GetString(string resName, string strDefault)
        {
            //The following methods retrieve resources sequentially from the main
            //assembly's resource set.
            System.Reflection.Assembly assembly = System.Reflection.Assembly.GetCallingAssembly();
            // GetCallingAssembly above gives the caller of this overload, so a subclass in another
            // assembly reads its own resources.
            string res = GetString(resName, assembly);
            if (res == null) return strDefault;
            return res;
        }

        /// <summary>
        /// Gets a resource string
        /// </summary>
        /// <param name="resName">Resource name</param>
        /// <param name="assembly">Assembly that contains the Resources</param>
        /// <returns></returns>
        protected virtual string GetString(string resName, Assembly assembly)
        {
            // The base name is the assembly's simple name plus ".Properties.Resources", so an
            // assembly named MyApp is looked up as MyApp.Properties.Resources. A new manager is
            // created on each call.
            ResourceManager resmgr = new ResourceManager(assembly.GetName().Name + ".Properties.Resources", assembly);

            // Search the resource set for a related resource.
            return resmgr.GetString(resName);
        }

        /// <summary>
        /// This is required to break binding chain on disposing data set, causing exceptions otherwise
        /// 
        /// Source: http://msdn.microsoft.com/en-us/library/system.windows.forms.binding.bindingcollection.collectionchanged.aspx
        /// </summary>
        protected virtual void ClearDataBoundControls(Control.ControlCollection controls)
        {
            // Each control's children are cleared before the control itself, so bindings are
            // removed from the deepest controls upward.
            foreach (Control control in controls)
            {
                // recursively (depth-first) clear bindings of a control before...
                ClearDataBoundControls(control.Controls);
                // ... clearing bindings of the control itself.
                control.DataBindings.Clear();
            }
        }

        public virtual void SuspendPaint()
        {
            // Only true is ever pushed, so the stack's count alone records the nesting depth.
            _paintSuspended.Push(true);
        }

        public virtual void ResumePaint()
        {
            // A call on an empty stack pops nothing. After two SuspendPaint calls, the first
            // ResumePaint leaves painting off and only the second triggers Refresh.
            if (_paintSuspended.Count != 0) _paintSuspended.Pop();
            if (!PaintSuspended) this.Refresh();
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBase));
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.SuspendLayout();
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
            this.KeyPreview = true;
            this.Name = "frmBase";
            this.Text = "frmBase";
            this.ResumeLayout(false);
        }

        #endregion
    }
}
