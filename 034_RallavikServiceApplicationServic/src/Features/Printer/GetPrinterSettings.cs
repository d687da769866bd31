/*
 * Lists settings for every installed printer. Send walks PrinterSettings.InstalledPrinters from
 * System.Drawing.Printing, creates a PrinterSettings object for each name and wraps it in a
 * PrinterSettingsDto. The results keep the order of the installed-printers list.
 */
using Rallavik.Service.Domain.Features.Printer;
using System.Collections.Generic;
using System.Drawing.Printing;

namespace Rallavik.Service.ApplicationServices.Features.Printer;

public class GetPrinterSettings
{
    public class Query
    {
        public Result Send()
        {
            var installedPrinters = PrinterSettings.InstalledPrinters;
            var result = new List<PrinterSettingsDto>();
            foreach (string printerName in installedPrinters)
            {
                // Setting PrinterName makes this settings object describe the named printer rather
                // than the default one.
                var printerSetting = new PrinterSettings { PrinterName = printerName };
                result.Add(new PrinterSettingsDto(printerSetting));
            }

            return new Result
            {
                Settings = result,
            };
        }
    }

    public class Result
    {
        public ICollection<PrinterSettingsDto> Settings { get; set; }
    }
}
