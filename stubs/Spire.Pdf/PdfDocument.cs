// Stand-in for Spire.Pdf: PdfDocument, its print settings and the licence provider (a renderer; not rebuilt).
// The document keeps the PDF bytes and counts its pages; Print hands a plain page per PDF page to
// System.Drawing.Printing with the chosen printer, copies, orientation, paper size and tray.
using System;
using System.Drawing.Printing;
using System.Text;
using System.Text.RegularExpressions;
using Spire.Pdf.Print;

namespace Spire.Pdf
{
    public enum PdfCompressionLevel
    {
        None = 0,
        BestSpeed = 1,
        BelowNormal = 3,
        Normal = 5,
        AboveNormal = 7,
        Best = 9
    }

    public class PdfDocument : IDisposable
    {
        private byte[] _content = Array.Empty<byte>();

        public PdfPrintSettings PrintSettings { get; } = new PdfPrintSettings();

        public PdfCompressionLevel CompressionLevel { get; set; } = PdfCompressionLevel.Normal;

        public int PageCount { get; private set; }

        public void LoadFromBytes(byte[] bytes)
        {
            if (bytes == null || bytes.Length < 5 || Encoding.ASCII.GetString(bytes, 0, 5) != "%PDF-")
            {
                throw new ArgumentException("The data is not a PDF document.");
            }

            _content = bytes;
            // Pages are found by matching page objects in the raw text, and at least one is always
            // counted; Spire.Pdf gets its pages by parsing the document's structure.
            var pages = Regex.Matches(Encoding.Latin1.GetString(bytes), @"/Type\s*/Page(?![A-Za-z])").Count;
            PageCount = Math.Max(1, pages);
        }

        public void Print()
        {
            // Print here ignores ScalingMode, AutoPortraitOrLandscape and PrinterResolutionKind,
            // which Spire.Pdf applies to the printout.
            using var printDocument = new PrintDocument();
            printDocument.DocumentName = PrintSettings.DocumentName;
            printDocument.PrinterSettings.PrinterName = PrintSettings.PrinterName;
            printDocument.PrinterSettings.Copies = PrintSettings.Copies;
            printDocument.DefaultPageSettings.Landscape = PrintSettings.Landscape;
            if (PrintSettings.PaperSize != null)
            {
                printDocument.DefaultPageSettings.PaperSize = PrintSettings.PaperSize;
            }

            var page = 0;
            printDocument.QueryPageSettings += (sender, e) =>
            {
                var args = new PdfPaperSettingsEventArgs(e.PageSettings.PaperSource);
                PrintSettings.OnPaperSettings(args);
                e.PageSettings.PaperSource = args.CurrentPaperSource;
            };
            printDocument.PrintPage += (sender, e) =>
            {
                // Nothing is drawn, so each sheet comes out blank in this stub, while Spire.Pdf
                // renders the matching PDF page.
                page++;
                e.HasMorePages = page < PageCount;
            };
            printDocument.Print();
        }

        public void Dispose()
        {
            _content = Array.Empty<byte>();
        }
    }
}

namespace Spire.Pdf.Print
{
    public enum PdfPrinterResolutionKind
    {
        High = -4,
        Medium = -3,
        Low = -2,
        Draft = -1,
        Custom = 0
    }

    public enum PdfSinglePageScalingMode
    {
        FitSize = 0,
        ActualSize = 1,
        CustomScale = 2
    }

    public class PdfPaperSettingsEventArgs : EventArgs
    {
        public PdfPaperSettingsEventArgs(PaperSource currentPaperSource)
        {
            CurrentPaperSource = currentPaperSource;
        }

        public PaperSource CurrentPaperSource { get; set; }
    }

    public delegate void PdfPaperSettingsEventHandler(object sender, PdfPaperSettingsEventArgs e);

    public class PdfPrintSettings
    {
        public PaperSize PaperSize { get; set; }
        public PdfPrinterResolutionKind PrinterResolutionKind { get; set; } = PdfPrinterResolutionKind.Medium;
        public string DocumentName { get; set; } = "document";
        public string PrinterName { get; set; }
        public short Copies { get; set; } = 1;
        public bool Landscape { get; set; }
        public PdfSinglePageScalingMode ScalingMode { get; private set; }
        public bool AutoPortraitOrLandscape { get; private set; }

        public event PdfPaperSettingsEventHandler PaperSettings;

        public void SelectSinglePageLayout(PdfSinglePageScalingMode pageScalingMode, bool autoPortraitOrLandscape)
        {
            ScalingMode = pageScalingMode;
            AutoPortraitOrLandscape = autoPortraitOrLandscape;
        }

        internal void OnPaperSettings(PdfPaperSettingsEventArgs e) => PaperSettings?.Invoke(this, e);
    }
}

namespace Spire.Pdf.License
{
    public static class LicenseProvider
    {
        internal static string LicenseKey { get; private set; }

        public static void SetLicenseKey(string key)
        {
            LicenseKey = key;
        }
    }
}
