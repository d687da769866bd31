// Stand-in for the DataDynamics ActiveReports 3 viewer (ActiveReports.Viewer3.dll): a WinForms control with a toolbar whose
// tools raise ToolClick, and a read-only text view of the document's pages (the plain texts of each page).
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;

namespace DataDynamics.ActiveReports.Toolbar
{
    public enum ButtonStyle { Normal = 0, ToggleButton = 1, DropDown = 2 }

    public abstract class Tool
    {
        public long Id { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public string Caption { get; set; }
        public string ToolTip { get; set; }
    }

    public class Button : Tool
    {
        public ButtonStyle ButtonStyle { get; set; }
        public int ImageIndex { get; set; } = -1;
        public bool Pressed { get; set; }
    }

    public class Separator : Tool { }

    public class ToolsCollection : CollectionBase
    {
        internal event EventHandler Changed;

        public Tool this[int index] => (Tool)List[index];
        public int Add(Tool tool) { return List.Add(tool); }
        public void Insert(int index, Tool tool) { List.Insert(index, tool); }
        public Tool ToolById(long id) { foreach (Tool t in List) if (t.Id == id) return t; return null; }
        protected override void OnInsertComplete(int index, object value) { Changed?.Invoke(this, EventArgs.Empty); }
        protected override void OnRemoveComplete(int index, object value) { Changed?.Invoke(this, EventArgs.Empty); }
        protected override void OnClearComplete() { Changed?.Invoke(this, EventArgs.Empty); }
    }

    public class ToolClickEventArgs : EventArgs
    {
        public ToolClickEventArgs(Tool tool) { Tool = tool; }
        public Tool Tool { get; }
    }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);

    /// <summary>The viewer's toolbar: its tools, their images and font.</summary>
    public class Toolbar
    {
        public ToolsCollection Tools { get; } = new ToolsCollection();
        public ImageList Images { get; } = new ImageList();
        public Font Font { get; set; }
        public bool Visible { get; set; } = true;
    }
}

namespace DataDynamics.ActiveReports.Viewer
{
    using DataDynamics.ActiveReports.Toolbar;
    using ToolButton = DataDynamics.ActiveReports.Toolbar.Button;
    using ToolbarType = DataDynamics.ActiveReports.Toolbar.Toolbar;

    public enum ViewType { Normal = 0, Multipage = 1, Continuous = 2 }

    public class ReportViewerSettings
    {
        public float Zoom { get; set; } = 1f;
        public ViewType ViewType { get; set; }
        public int CurrentPage { get; set; }
        public int MultiplePageCols { get; set; }
        public int MultiplePageRows { get; set; }
        public Color BackColor { get; set; }
    }

    public class TableOfContentsSettings
    {
        public string Text { get; set; }
        public int Width { get; set; }
        public bool Visible { get; set; }
        public bool Enabled { get; set; } = true;
    }

    public class Viewer : UserControl
    {
        /// <summary>Ids of the viewer's own tools; Print (0) prints the document.</summary>
        public const long PrintToolId = 0;

        private readonly ToolStrip _strip = new ToolStrip();
        private readonly System.Windows.Forms.TextBox _view = new System.Windows.Forms.TextBox();
        private Document.Document _document;

        public Viewer()
        {
            _view.Multiline = true;
            _view.ReadOnly = true;
            _view.ScrollBars = ScrollBars.Both;
            _view.WordWrap = false;
            _view.Dock = DockStyle.Fill;
            _strip.Dock = DockStyle.Top;
            Controls.Add(_view);
            Controls.Add(_strip);

            Toolbar.Tools.Add(new ToolButton { Id = 1, Caption = "Contents" });
            Toolbar.Tools.Add(new Separator { Id = 100 });
            Toolbar.Tools.Add(new ToolButton { Id = PrintToolId, Caption = "Print..." });
            Toolbar.Tools.Add(new Separator { Id = 101 });
            Toolbar.Tools.Add(new ToolButton { Id = 2, Caption = "Copy" });
            Toolbar.Tools.Add(new Separator { Id = 102 });
            Toolbar.Tools.Add(new ToolButton { Id = 3, Caption = "Find" });
            Toolbar.Tools.Changed += (s, e) => BuildStrip();
            BuildStrip();
        }

        public event ToolClickEventHandler ToolClick;

        public ToolbarType Toolbar { get; } = new ToolbarType();
        public ReportViewerSettings ReportViewer { get; } = new ReportViewerSettings();
        public TableOfContentsSettings TableOfContents { get; } = new TableOfContentsSettings();
        public int TabTitleLength { get; set; }

        public Document.Document Document
        {
            get { return _document; }
            set
            {
                if (_document != null) _document.Changed -= DocumentChanged;
                _document = value;
                if (_document != null) _document.Changed += DocumentChanged;
                ShowDocument();
            }
        }

        private void DocumentChanged(object sender, EventArgs e) { ShowDocument(); }

        private void ShowDocument()
        {
            _view.Text = _document == null ? string.Empty : _document.ToString().Replace("\r\n", "\n").Replace("\n", Environment.NewLine);
        }

        /// <summary>Makes the ToolStrip show the toolbar's visible tools in their order.</summary>
        private void BuildStrip()
        {
            _strip.Items.Clear();
            _strip.ImageList = Toolbar.Images;
            foreach (Tool t in Toolbar.Tools)
            {
                Tool tool = t;
                ToolStripItem item;
                if (tool is Separator) item = new ToolStripSeparator();
                else
                {
                    var b = new ToolStripButton(tool.Caption) { ToolTipText = tool.ToolTip };
                    if (tool is ToolButton tb && tb.ImageIndex >= 0) b.ImageIndex = tb.ImageIndex;
                    b.Click += (s, e) => OnToolClick(tool);
                    item = b;
                }
                item.Visible = tool.Visible;
                _strip.Items.Add(item);
            }
        }

        protected override void OnVisibleChanged(EventArgs e) { BuildStrip(); base.OnVisibleChanged(e); }

        private void OnToolClick(Tool tool)
        {
            if (tool.Id == PrintToolId && _document != null) _document.Print(true, true);
            ToolClick?.Invoke(this, new ToolClickEventArgs(tool));
        }
    }
}
