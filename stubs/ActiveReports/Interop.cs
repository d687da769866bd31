// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll), DataDynamics.ActiveReports.Interop.SystemPrinter: a print
// job drawn page by page through a Graphics. Each page is drawn into a bitmap; EndJob sends the bitmaps to the printer
// through System.Drawing.Printing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;

namespace DataDynamics.ActiveReports.Interop
{
    public class SystemPrinter : IDisposable
    {
        private PrinterSettings _settings;
        private readonly List<Bitmap> _pages = new List<Bitmap>();
        private Bitmap _bitmap;
        private string _jobName;

        private PrinterSettings Settings => _settings ?? (_settings = new PrinterSettings());

        public string PrinterName { get { return Settings.PrinterName; } set { Settings.PrinterName = value; } }
        public short Copies { get { return Settings.Copies; } set { Settings.Copies = value; } }
        public bool Landscape { get { return Settings.DefaultPageSettings.Landscape; } set { Settings.DefaultPageSettings.Landscape = value; } }
        public PrinterSettings.PaperSourceCollection PaperSources => Settings.PaperSources;
        public PrinterSettings.PaperSizeCollection PaperSizes => Settings.PaperSizes;
        public PaperSource PaperSource { get { return Settings.DefaultPageSettings.PaperSource; } set { Settings.DefaultPageSettings.PaperSource = value; } }
        public PaperSize PaperSize { get { return Settings.DefaultPageSettings.PaperSize; } set { Settings.DefaultPageSettings.PaperSize = value; } }

        /// <summary>Drawing surface of the current page.</summary>
        public Graphics Graphics { get; private set; }

        public void StartJob(string jobName) { _jobName = jobName; _pages.Clear(); }

        public void StartPage()
        {
            PaperSize size = PaperSize;
            int w = size.Width, h = size.Height; // hundredths of an inch
            if (Landscape) { int t = w; w = h; h = t; }
            _bitmap = new Bitmap(Math.Max(1, w), Math.Max(1, h));
            _bitmap.SetResolution(100f, 100f);
            Graphics = Graphics.FromImage(_bitmap);
            Graphics.Clear(Color.White);
        }

        public void EndPage()
        {
            Graphics?.Dispose();
            Graphics = null;
            if (_bitmap != null) _pages.Add(_bitmap);
            _bitmap = null;
        }

        public void EndJob()
        {
            if (_pages.Count == 0) return;
            using (var pd = new PrintDocument { PrinterSettings = Settings, DocumentName = _jobName ?? string.Empty })
            {
                int index = 0;
                pd.PrintPage += (s, e) =>
                {
                    e.Graphics.DrawImage(_pages[index], 0, 0);
                    index++;
                    e.HasMorePages = index < _pages.Count;
                };
                pd.Print();
            }
            foreach (Bitmap b in _pages) b.Dispose();
            _pages.Clear();
        }

        public bool SetupDialog()
        {
            using (var dlg = new System.Windows.Forms.PrintDialog { PrinterSettings = Settings, UseEXDialog = true })
                return dlg.ShowDialog() == System.Windows.Forms.DialogResult.OK;
        }

        public void Dispose() { EndPage(); foreach (Bitmap b in _pages) b.Dispose(); _pages.Clear(); }
    }
}
