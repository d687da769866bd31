// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): a report's page settings (inches), plain properties.
using System;
using System.Drawing.Printing;

namespace DataDynamics.ActiveReports
{
    public class Margins
    {
        public float Left { get; set; } = 1f;
        public float Right { get; set; } = 1f;
        public float Top { get; set; } = 1f;
        public float Bottom { get; set; } = 1f;
    }

    public class PageSettings
    {
        public enum PrinterCollate { Default = 0, True = 1, False = 2 }

        public Margins Margins { get; } = new Margins();
        public Document.PageOrientation Orientation { get; set; }
        public float PaperHeight { get; set; } = 11f;
        public float PaperWidth { get; set; } = 8.5f;
        public PaperKind PaperKind { get; set; } = PaperKind.Letter;
        public string PaperName { get; set; }
        public PaperSourceKind PaperSource { get; set; }
        public bool DefaultPaperSource { get; set; } = true;
        public bool DefaultPaperSize { get; set; } = true;
        public PrinterCollate Collate { get; set; }
        public Duplex Duplex { get; set; } = Duplex.Default;
        public float Gutter { get; set; }
        public bool MirrorMargins { get; set; }

        /// <summary>The paper's height and width as laid out (swapped in landscape).</summary>
        internal float LayoutHeight => Orientation == Document.PageOrientation.Landscape ? PaperWidth : PaperHeight;
        internal float LayoutWidth => Orientation == Document.PageOrientation.Landscape ? PaperHeight : PaperWidth;
    }
}
