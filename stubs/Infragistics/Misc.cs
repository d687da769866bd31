// Stand-in for Infragistics.Win.Misc (Infragistics NetAdvantage WinForms misc controls): buttons, labels and group
// boxes are the matching WinForms controls.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public class UltraButton : Button, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// These appearance objects are only stored and never read, so the button paints as a plain
        /// WinForms Button, unlike Infragistics, which draws the button with them.
        /// </summary>
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HotTrackAppearance { get; set; } = new Appearance();
        public Appearance PressedAppearance { get; set; } = new Appearance();
        public UIElementButtonStyle ButtonStyle { get; set; }
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public DefaultableBoolean UseOsThemesFlag { get; set; }
        public bool ShowFocusRect { get; set; }
        public bool ShowOutline { get; set; }
        public bool ImageList2 { get; set; }
    }

    public class UltraLabel : Label, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HotTrackAppearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyleOuter { get; set; }
        public UIElementBorderStyle BorderStyleInner { get; set; }
        public bool UseAppStyling { get; set; }
        public bool WrapText { get; set; } = true;
    }

    public class UltraGroupBox : GroupBox, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; }
    }

    public class UltraPanel : Panel, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public UltraPanel() { ClientArea = this; }
        /// <summary>
        /// In this stub ClientArea is the panel itself, so controls added to it sit directly on the
        /// UltraPanel, unlike Infragistics, where the client area is a separate child control
        /// inside the panel.
        /// </summary>
        public Control ClientArea { get; private set; }
        public Appearance Appearance { get; set; } = new Appearance();
    }

    public class UltraExpandableGroupBoxPanel : Panel, System.ComponentModel.ISupportInitialize { public void BeginInit() { } public void EndInit() { } }

    /// <summary>A group box whose panel shows or hides when it is expanded or collapsed (clicking its header toggles).</summary>
    public class UltraExpandableGroupBox : GroupBox, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private bool expanded = true;
        private Size expandedSize;
        public UltraExpandableGroupBox() { Panel = new UltraExpandableGroupBoxPanel { Dock = DockStyle.Fill }; Controls.Add(Panel); }
        public UltraExpandableGroupBoxPanel Panel { get; private set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public Size ExpandedSize { get { return expandedSize.IsEmpty ? Size : expandedSize; } set { expandedSize = value; if (expanded) Size = value; } }
        public bool Expanded
        {
            get { return expanded; }
            set
            {
                if (expanded == value) return;
                var ce = new CancelEventArgs();
                if (value) ExpandedStateChanging?.Invoke(this, ce); else ExpandedStateChanging?.Invoke(this, ce);
                if (ce.Cancel) return;
                if (!value) expandedSize = Size;
                expanded = value;
                Panel.Visible = value;
                Height = value ? ExpandedSize.Height : Font.Height + 8;
                ExpandedStateChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public bool UseAppStyling { get; set; }
        public event CancelEventHandler ExpandedStateChanging;
        public event EventHandler ExpandedStateChanged;
        protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); if (e.Y < Font.Height + 4) Expanded = !Expanded; }
    }
}
