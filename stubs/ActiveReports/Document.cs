// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll), namespace DataDynamics.ActiveReports.Document: the run
// report's document. A page is plain: the texts the controls ended with, each at its place (inches from the page's top left).
// Printing draws those texts through System.Drawing.Printing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Text;

namespace DataDynamics.ActiveReports.Document
{
    public enum PageOrientation { Default = 0, Portrait = 1, Landscape = 2 }

    public enum Units { Inches = 0, Centimeters = 1, Millimeters = 2, Pixel = 3, Point = 4, Twip = 5 }

    /// <summary>One text on a page: where it stands (inches) and what it says.</summary>
    public class PageText
    {
        public PageText(float left, float top, string text, Font font) { Left = left; Top = top; Text = text; Font = font; }
        public float Left { get; }
        public float Top { get; }
        public string Text { get; internal set; }
        public Font Font { get; }
    }

    public class Page
    {
        private readonly List<PageText> _texts = new List<PageText>();

        public Page() { Units = Units.Inches; Width = 8.5f; Height = 11f; }

        public Units Units { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
        public PageOrientation Orientation { get; set; }

        /// <summary>The texts on the page, top to bottom in the order they printed.</summary>
        public IList<PageText> Texts => _texts;

        internal void Add(PageText t) { _texts.Add(t); }

        /// <summary>Draws the page's texts into the bounds (in the page's Units).</summary>
        public void Draw(Graphics graphics, RectangleF bounds)
        {
            float scale = UnitsPerInch(Units);
            using (var fallback = new Font(FontFamily.GenericSansSerif, 10f))
            {
                foreach (PageText t in _texts)
                {
                    if (string.IsNullOrEmpty(t.Text)) continue;
                    graphics.DrawString(t.Text, t.Font ?? fallback, Brushes.Black, bounds.Left + t.Left * scale, bounds.Top + t.Top * scale);
                }
            }
        }

        internal static float UnitsPerInch(Units u)
        {
            switch (u)
            {
                case Units.Centimeters: return 2.54f;
                case Units.Millimeters: return 25.4f;
                case Units.Pixel: return 96f;
                case Units.Point: return 72f;
                case Units.Twip: return 1440f;
                default: return 1f;
            }
        }

        /// <summary>The page as plain text: one line per text.</summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            foreach (PageText t in _texts) sb.AppendLine(t.Text);
            return sb.ToString();
        }
    }

    public class PagesCollection : CollectionBase
    {
        internal event EventHandler Changed;
        protected override void OnInsertComplete(int index, object value) { Changed?.Invoke(this, EventArgs.Empty); }
        protected override void OnRemoveComplete(int index, object value) { Changed?.Invoke(this, EventArgs.Empty); }
        protected override void OnClearComplete() { Changed?.Invoke(this, EventArgs.Empty); }

        public Page this[int index] { get { return (Page)List[index]; } set { List[index] = value; } }
        public int Add(Page page) { return List.Add(page); }
        public void AddRange(Page[] pages) { foreach (Page p in pages) Add(p); }
        public void AddRange(PagesCollection pages) { foreach (Page p in new ArrayList(pages.InnerList)) Add(p); }
        public void InsertRange(int index, PagesCollection pages) { foreach (Page p in new ArrayList(pages.InnerList)) Insert(index++, p); }
        public void Insert(int index, Page page) { List.Insert(index, page); }
        public void Remove(Page page) { List.Remove(page); }
        public int IndexOf(Page page) { return List.IndexOf(page); }
        public void Commit() { }
    }

    /// <summary>The printer the document goes to: a .NET PrintDocument; printing draws the pages' texts.</summary>
    public class Printer : PrintDocument
    {
        public string PrinterName
        {
            get { return PrinterSettings.PrinterName; }
            set { PrinterSettings.PrinterName = value; }
        }

        public bool Landscape
        {
            get { return DefaultPageSettings.Landscape; }
            set { DefaultPageSettings.Landscape = value; }
        }

        public PaperSize PaperSize
        {
            get { return DefaultPageSettings.PaperSize; }
            set { DefaultPageSettings.PaperSize = value; }
        }

        public PaperKind PaperKind
        {
            get { return DefaultPageSettings.PaperSize.Kind; }
            set { DefaultPageSettings.PaperSize = new PaperSize { RawKind = (int)value }; }
        }

        /// <summary>Paper height and width in inches.</summary>
        public float PaperHeight => DefaultPageSettings.PaperSize.Height / 100f;
        public float PaperWidth => DefaultPageSettings.PaperSize.Width / 100f;
    }

    public class Document : IDisposable
    {
        private Printer _printer;

        public Document() { Pages = new PagesCollection(); Pages.Changed += (s, e) => Changed?.Invoke(this, EventArgs.Empty); }

        public Document(string name) : this() { Name = name; }

        /// <summary>Raised when pages are added or removed (the viewer shows them again).</summary>
        internal event EventHandler Changed;

        public string Name { get; set; }
        public PagesCollection Pages { get; }
        /// <summary>Made on first use, so that a report that is never printed does not ask the system for printers.</summary>
        public Printer Printer => _printer ?? (_printer = new Printer());

        /// <summary>The bookmarks that sections added (Section.AddBookmark) with the pages they printed on.</summary>
        public Toc.BookmarksCollection Bookmarks { get; } = new Toc.BookmarksCollection();

        /// <summary>Prints the pages: each page's texts are drawn on one printed page.</summary>
        public bool Print(bool showPrintDialog, bool showPrintProgressDialog) { return Print(showPrintDialog, showPrintProgressDialog, false); }

        public bool Print(bool showPrintDialog, bool showPrintProgressDialog, bool usePrintingThread)
        {
            if (Pages.Count == 0) return false;
            Printer pd = Printer;
            pd.DocumentName = Name ?? string.Empty;
            if (showPrintDialog)
            {
                using (var dlg = new System.Windows.Forms.PrintDialog { Document = pd, UseEXDialog = true })
                    if (dlg.ShowDialog() != System.Windows.Forms.DialogResult.OK) return false;
            }
            int index = 0;
            PrintPageEventHandler handler = (s, e) =>
            {
                e.Graphics.PageUnit = GraphicsUnit.Inch;
                Page p = Pages[index];
                Units old = p.Units;
                p.Units = Units.Inches;
                p.Draw(e.Graphics, new RectangleF(0, 0, p.Width, p.Height));
                p.Units = old;
                index++;
                e.HasMorePages = index < Pages.Count;
            };
            pd.PrintPage += handler;
            try { pd.Print(); }
            finally { pd.PrintPage -= handler; }
            return true;
        }

        /// <summary>Writes the pages as plain text (a stand-in for the RDF document file).</summary>
        public void Save(string fileName) { using (var fs = File.Create(fileName)) Save(fs); }

        public void Save(Stream stream)
        {
            var w = new StreamWriter(stream, Encoding.UTF8);
            w.Write(ToString());
            w.Flush();
        }

        public override string ToString()
        {
            var sb = new StringBuilder();
            for (int i = 0; i < Pages.Count; i++)
            {
                sb.AppendLine("--- page " + (i + 1) + " ---");
                sb.Append(Pages[i].ToString());
            }
            return sb.ToString();
        }

        public void Dispose() { Pages.Clear(); _printer?.Dispose(); }
    }
}
