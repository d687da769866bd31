/*
 * Prints PDF bytes through Spire.PDF on a named printer. It applies paper size, scaling, copies,
 * orientation and paper tray from PrintFileSettings. The library license is set on the first Print
 * call of each instance, and every print goes through ApplyLicenseKey first.
 */
using System;
using System.Drawing.Printing;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.Printer;
using Spire.Pdf;
using Spire.Pdf.License;
using Spire.Pdf.Print;

namespace Rallavik.Service.Infrastructure.Printer;

public class SpirePdfService : PrintService
{
    /// <summary>
    /// Set after the license has been applied once, so later prints skip it.
    /// </summary>
    private bool _isActivated;

    public override void Print(byte[] pdfFile, string fileName, PrintFileSettings settings)
    {
        ApplyLicenseKey(settings.LicenseKey);

        using var pdfDocument = new PdfDocument();
        pdfDocument.LoadFromBytes(pdfFile);

        var printer = GetPrinter(settings.PrinterName);

        // PaperSize is an index into the printer's list of paper sizes. An index outside that list
        // throws here.
        var preferredSize = printer.PaperSizes[settings.PaperSize];

        // A custom size keeps the chosen width and kind but takes the height from settings in mm,
        // for example 297 mm gives 1169. It then prints at actual size, high resolution and
        // without compression. Otherwise the page is fitted to the chosen size.
        if (settings.CustomSize)
        {
            var customSize = new PaperSize(preferredSize.PaperName, preferredSize.Width, ToHundredOfInch(settings.Height))
            {
                RawKind = preferredSize.RawKind,
            };
            pdfDocument.PrintSettings.PaperSize = customSize;
            pdfDocument.PrintSettings.PrinterResolutionKind = PdfPrinterResolutionKind.High;
            pdfDocument.CompressionLevel = PdfCompressionLevel.None;
            pdfDocument.PrintSettings.SelectSinglePageLayout(PdfSinglePageScalingMode.ActualSize, false);
        }
        else
        {
            pdfDocument.PrintSettings.PaperSize = preferredSize;
            pdfDocument.PrintSettings.SelectSinglePageLayout(PdfSinglePageScalingMode.FitSize, false);
        }

        pdfDocument.PrintSettings.DocumentName = fileName;
        pdfDocument.PrintSettings.PrinterName = settings.PrinterName;
        pdfDocument.PrintSettings.Copies = (short)settings.Copies;
        // Exact, case-sensitive compare, so any other value prints portrait.
        pdfDocument.PrintSettings.Landscape = settings.Orientation == "Landscape";

        // Picks the paper tray by index when each page's paper is set. An index outside the tray
        // list leaves the default tray, and any other failure becomes CoreException.
        pdfDocument.PrintSettings.PaperSettings += (sender, e) =>
        {
            try
            {
                var paperSource = settings.PaperSource;
                  var printerPaperSources = printer.PaperSources;
                if (paperSource < 0 || paperSource >= printerPaperSources.Count)
                {
                    return;
                }

                e.CurrentPaperSource = printer.PaperSources[settings.PaperSource];
            }
            catch (Exception)
            {
                throw new CoreException("Unsupported paper tray");
            }
        };

        pdfDocument.Print();
    }

    /// <summary>
    /// Empty keys throw. A present key is decrypted with XorCrypt before it goes to the library.
    /// </summary>
    private void ApplyLicenseKey(string licenseKey)
    {
        if (_isActivated)
        {
            return;
        }

        if (string.IsNullOrEmpty(licenseKey))
        {
            throw new CoreException("Missing license for printing PDF files.");
        }

        LicenseProvider.SetLicenseKey(Security.XorCrypt.Decrypt(licenseKey, "XOR_KEY_PLACEHOLDER"));
        _isActivated = true;
    }
}
