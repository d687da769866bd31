// Stand-in for DataDynamics ActiveReports 3 exports (ActiveReports.PdfExport.dll, ActiveReports.XlsExport.dll). This is
// not a PDF writer: Export writes the document's pages as plain text pages ("--- page n ---" and one line per text) to
// the file or stream it is given.
using System;
using System.IO;
using System.Text;

namespace DataDynamics.ActiveReports.Export.Pdf
{
    public enum PdfVersion { Pdf11 = 0, Pdf12 = 1, Pdf13 = 2, Version14 = 3 }

    [Flags]
    public enum PdfPermissions
    {
        None = 0, AllowPrint = 4, AllowModifyContents = 8, AllowCopy = 16, AllowModifyAnnotations = 32,
        AllowFillIn = 256, AllowAccessibleReaders = 512, AllowAssembly = 1024
    }

    public class PdfSecurity
    {
        public PdfPermissions Permissions { get; set; }
        public string OwnerPassword { get; set; }
        public string UserPassword { get; set; }
        public bool Use128Bit { get; set; }
    }

    public class PdfExport : System.ComponentModel.Component
    {
        public PdfVersion Version { get; set; } = PdfVersion.Version14;
        public PdfSecurity Security { get; } = new PdfSecurity();

        public void Export(Document.Document document, string filePath)
        {
            using (var fs = File.Create(filePath)) Export(document, fs);
        }

        public void Export(Document.Document document, Stream stream)
        {
            var w = new StreamWriter(stream, new UTF8Encoding(false));
            w.Write(document.ToString());
            w.Flush();
        }
    }
}

namespace DataDynamics.ActiveReports.Export.Excel
{
    /// <summary>Writes the document's texts as tab-separated lines, one text per line (a stand-in for the XLS writer).</summary>
    public class XlsExport : System.ComponentModel.Component
    {
        public void Export(Document.Document document, string filePath)
        {
            File.WriteAllText(filePath, document.ToString(), new UTF8Encoding(false));
        }
    }
}
