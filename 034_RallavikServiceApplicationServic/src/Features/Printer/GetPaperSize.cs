/*
 * Returns one paper size of a named printer, chosen by its position in that printer's list of
 * paper sizes.
 */
using Rallavik.Service.Domain.Features.Printer;
using Rallavik.Service.i18n;
using System;

namespace Rallavik.Service.ApplicationServices.Features.Printer;

public class GetPaperSize
{
    public class Query
    {
        public string PrinterName { get; set; }
        public int Index { get; set; }

        public Result Send()
        {
            var printerSettings = new PrinterSettingsDto(PrintersSettings.FromName(PrinterName));

            // Index must be below the number of paper sizes. With three sizes, Index 3 or more
            // throws with the localized printer-not-loaded message.
            if (printerSettings.PaperSizes.Count <= Index)
            {
                throw new Exception(PrinterSettings.Msg_PrinterNotLoaded);
            }

            return new Result()
            {
                PaperSize = printerSettings.PaperSizes[Index]
            };
        }
    }

    public class Result
    {
        public PaperSizeDto PaperSize { get; set; }
    }
}
