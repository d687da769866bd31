// Stand-in for DevExpress.XtraEditors (DevExpress WinForms editors): the label is a WinForms Label; the popup container
// edit is a text box with a drop-down button that shows its popup control below it.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public enum LabelAutoSizeMode { Default = 0, None, Horizontal, Vertical }
    public enum ImageLocation { Default = 0, TopCenter, TopLeft, TopRight, MiddleCenter, MiddleLeft, MiddleRight, BottomCenter, BottomLeft, BottomRight }

    public class LabelControl : Label, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private LabelAutoSizeMode mode;
        /// <summary>
        /// Vertical turns AutoSize off here, so the label neither wraps its text nor grows in
        /// height as DevExpress's vertical mode does; Default and Horizontal both size the label to
        /// its text.
        /// </summary>
        public LabelAutoSizeMode AutoSizeMode { get { return mode; } set { mode = value; AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal; } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
    }

    /// <summary>A panel whose controls a popup container edit shows when it drops down.</summary>
    public class PopupContainerControl : Panel, ISupportInitialize
    {
        public PopupContainerControl() { Visible = false; }
        /// <summary>
        /// This border style is only stored, and the panel keeps the WinForms border it already
        /// has; in DevExpress the setting changes the border drawn around the control.
        /// </summary>
        public new BorderStyles BorderStyle { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        internal PopupContainerEdit OwnerEdit { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A text box with a button that drops its popup control down below it.</summary>
    public class PopupContainerEdit : UserControl, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private readonly TextBox box = new TextBox { ReadOnly = true, Dock = DockStyle.Fill, BackColor = SystemColors.Window };
        private readonly Button button = new Button { Dock = DockStyle.Right, Width = 20, Text = "▼", FlatStyle = FlatStyle.Flat };
        private ToolStripDropDown dropDown;
        private Control shownControl;
        private Control oldParent;
        private Rectangle oldBounds;

        public PopupContainerEdit()
        {
            Properties = new RepositoryItemPopupContainerEdit();
            Controls.Add(box);
            Controls.Add(button);
            Height = box.PreferredHeight;
            button.Click += (s, e) => { if (dropDown != null && dropDown.Visible) ClosePopup(); else ShowPopup(); };
            box.Click += (s, e) => OnClick(e);
        }

        public RepositoryItemPopupContainerEdit Properties { get; private set; }
        public override string Text { get { return box.Text; } set { box.Text = value; } }
        /// <summary>
        /// The value is turned into its text and read back as a string, so an object assigned here
        /// does not come back; DevExpress keeps the assigned object itself as EditValue.
        /// </summary>
        public object EditValue { get { return box.Text; } set { box.Text = value == null ? "" : value.ToString(); } }
        public bool IsPopupOpen { get { return dropDown != null && dropDown.Visible; } }
        private readonly ToolTip tip = new ToolTip();
        private string toolTip;
        public string ToolTip { get { return toolTip; } set { toolTip = value; tip.SetToolTip(box, value); tip.SetToolTip(button, value); } }

        public event EventHandler Popup;
        public event CancelEventHandler QueryPopUp;
        public event ClosedEventHandler Closed;

        /// <summary>Shows the popup control below the edit.</summary>
        public void ShowPopup()
        {
            var pc = Properties.PopupControl;
            if (pc == null || IsPopupOpen) return;
            var ce = new CancelEventArgs();
            QueryPopUp?.Invoke(this, ce);
            if (ce.Cancel) return;
            shownControl = pc;
            oldParent = pc.Parent;
            oldBounds = pc.Bounds;
            if (oldParent != null) oldParent.Controls.Remove(pc);
            pc.Visible = true;
            var host = new ToolStripControlHost(pc) { AutoSize = false, Size = pc.Size, Margin = Padding.Empty, Padding = Padding.Empty };
            dropDown = new ToolStripDropDown { AutoClose = Properties.CloseOnOuterMouseClick, Padding = Padding.Empty };
            dropDown.Items.Add(host);
            dropDown.Closed += (s, e) => Restore();
            Popup?.Invoke(this, EventArgs.Empty);
            dropDown.Show(this, new Point(0, Height));
        }

        /// <summary>Closes the popup and puts its control back where it was.</summary>
        public void ClosePopup()
        {
            if (dropDown == null) return;
            var d = dropDown;
            dropDown = null;
            d.Close();
            Restore();
        }

        private void Restore()
        {
            var pc = shownControl;
            if (pc == null) return;
            shownControl = null;
            if (pc.Parent != null) pc.Parent.Controls.Remove(pc);
            pc.Visible = false;
            if (oldParent != null) { oldParent.Controls.Add(pc); pc.Bounds = oldBounds; }
            // CloseMode is always Normal here; DevExpress sets it by how the popup was closed, for
            // example Cancel, ButtonClick or CloseUpKey.
            Closed?.Invoke(this, new ClosedEventArgs(PopupCloseMode.Normal));
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default = 0, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum PopupBorderStyles { Default = 0, NoBorder, Simple, Flat, Style3D }
    public enum ButtonPredefines { Glyph = 0, Close, Right, Left, Up, Down, OK, Plus, Minus, Redo, Undo, Delete, Ellipsis, Combo, DropDown, SpinUp, SpinDown, SpinRight, SpinLeft }
    public enum PopupCloseMode { Normal = 0, Cancel, Immediate, ButtonClick, CloseUpKey }

    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, ImageLocation imageLocation, Image image, KeyShortcut shortcut, AppearanceObject appearance, string toolTip, object tag, object superTip, bool enableImageTransparency)
        {
            Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; ImageLocation = imageLocation; Image = image; Shortcut = shortcut; Appearance = appearance; ToolTip = toolTip; Tag = tag;
        }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool IsLeft { get; set; }
        public ImageLocation ImageLocation { get; set; }
        public Image Image { get; set; }
        public KeyShortcut Shortcut { get; set; }
        public AppearanceObject Appearance { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
    }

    public class EditorButtonCollection : List<EditorButton> { }

    public class ClosedEventArgs : EventArgs
    {
        public ClosedEventArgs(PopupCloseMode mode) { CloseMode = mode; }
        public PopupCloseMode CloseMode { get; private set; }
    }
    public delegate void ClosedEventHandler(object sender, ClosedEventArgs e);
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an edit with buttons (032's frmPivotReport reads its popup's buttons under this type).</summary>
    public class RepositoryItemButtonEdit
    {
        /// <summary>
        /// The edit ignores this list and always shows its one drop-down button, while DevExpress
        /// draws a button for each entry.
        /// </summary>
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
    }

    /// <summary>Settings of a popup container edit.</summary>
    public class RepositoryItemPopupContainerEdit : RepositoryItemButtonEdit, ISupportInitialize
    {
        public bool AutoHeight { get; set; }
        public BorderStyles BorderStyle { get; set; }
        public BorderStyles ButtonsStyle { get; set; }
        public bool CloseOnOuterMouseClick { get; set; } = true;
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public PopupBorderStyles PopupBorderStyle { get; set; }
        public PopupContainerControl PopupControl { get; set; }
        /// <summary>
        /// PopupSizeable and ShowPopupCloseButton are only stored, so the drop-down has neither a
        /// size grip nor a close button; DevExpress adds these to the popup when they are true.
        /// </summary>
        public bool PopupSizeable { get; set; }
        public bool ShowPopupCloseButton { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraEditors.DXErrorProvider
{
    /// <summary>Error provider of the DevExpress editors: a WinForms ErrorProvider.</summary>
    public class DXErrorProvider : ErrorProvider
    {
        public DXErrorProvider() { }
        public DXErrorProvider(IContainer container) : base(container) { }
    }
}
