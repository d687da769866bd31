/*
 * Turns the installed-printer settings objects into plain lists of paper sizes and sources.
 * PrinterSettingsDto walks a PrinterSettings and builds one PaperSizeDto per paper size and one
 * PaperSourceDto per paper source. PaperSizeDto converts dimensions to whole millimetres.
 * PrintersSettings.FromName looks an installed printer up by name and throws CoreException when
 * there is none.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Printing;
using System.Linq;
using Rallavik.Service.Domain.Exceptions;

namespace Rallavik.Service.Domain.Features.Printer;

public class PaperSizeDto
{
    public PaperSizeDto()
    {
    }

    public PaperSizeDto(PaperSize paperSize)
    {
        PaperName = paperSize.PaperName;
        Hieght = HundredthOfInchToMm(paperSize.Height);
        Width = HundredthOfInchToMm(paperSize.Width);
        Kind = paperSize.Kind;
        RawKind = paperSize.RawKind;
    }

    public string PaperName { get; set; }
    public int Hieght { get; set; }
    public int Width { get; set; }
    public PaperKind Kind { get; set; }
    public int RawKind { get; set; }

    /// <summary>
    /// Input is in hundredths of an inch. For example, 827 becomes 8.27 × 25.4 = 210.058, which
    /// rounds to 210, and 1169 becomes 296.926, which rounds to 297. Math.Round uses its default
    /// rounding, so exact halves go to the even number.
    /// </summary>
    private static int HundredthOfInchToMm(int value)
    {
        return (int)Math.Round(value / (double)100 * 25.4);
    }
}

public class PaperSourceDto
{
    public PaperSourceDto()
    {
    }

    public PaperSourceDto(PaperSource paperSource)
    {
        Kind = paperSource.Kind;
        RawKind = paperSource.RawKind;
        SourceName = paperSource.SourceName;
    }

    public PaperSourceKind Kind { get; set; }
    public int RawKind { get; set; }
    public string SourceName { get; set; }
}

public class PrinterSettingsDto
{
    public PrinterSettingsDto()
    {
    }

    public PrinterSettingsDto(PrinterSettings printerSettings)
    {
        PrinterName = printerSettings.PrinterName;

        var paperSizes = new List<PaperSizeDto>();
        // The collections are not generic, so the loops cast each item explicitly; the list order
        // follows the order the printer reports.
        foreach (PaperSize item in printerSettings.PaperSizes)
        {
            paperSizes.Add(new PaperSizeDto(item));
        }

        PaperSizes = paperSizes;

        var paperSources = new List<PaperSourceDto>();
        foreach (PaperSource item in printerSettings.PaperSources)
        {
            paperSources.Add(new PaperSourceDto(item));
        }

        PaperSources = paperSources;
    }

    public string PrinterName { get; set; }
    public List<PaperSizeDto> PaperSizes { get; set; }
    public List<PaperSourceDto> PaperSources { get; set; }
}

public class PrintersSettings
{
    /// <summary>
    ///     Get the printer from its name.
    /// </summary>
    public static PrinterSettings FromName(string printerName)
    {
        // The match ignores case, and the settings take the installed spelling of the name rather
        // than the caller's. If more than one name matches, the first one wins.
        PrinterSettings.StringCollection printerNames = PrinterSettings.InstalledPrinters;
        PrinterSettings settings = null;
        foreach (string name in printerNames)
        {
            if (string.Equals(name, printerName, StringComparison.OrdinalIgnoreCase))
            {
                settings = new PrinterSettings { PrinterName = name };
                break;
            }
        }

        // No match, including a null or empty name, ends in CoreException with the localized "not
        // installed" message rather than a null result.
        if (settings == null)
        {
            throw new CoreException(Rallavik.Service.i18n.PrinterSettings.Msg_PrinterNotInstalled);
        }

        return settings;
    }
}
