/*
 * Base for PDF print services. Subclasses implement Print and use the helpers to look up printer
 * settings by name and to turn millimetres into the hundredths of an inch used by paper sizes.
 */
using System.Drawing.Printing;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using Rallavik.Service.Domain.Features.Printer;

namespace Rallavik.Service.Infrastructure.Printer;

public abstract class PrintService : IPrintService
{
    public abstract void Print(byte[] pdfFile, string fileName, PrintFileSettings settings);

  protected PrinterSettings GetPrinter(string printerName)
    {
      return PrintersSettings.FromName(printerName);
    }

    /// <summary>
    /// Divides by 25.4 mm per inch and rounds: 210 mm becomes 826.77, which gives 827.
    /// </summary>
    protected static int ToHundredOfInch(int mm)
    {
        return (int)System.Math.Round(mm / 25.4d * 100, 0);
    }
}
