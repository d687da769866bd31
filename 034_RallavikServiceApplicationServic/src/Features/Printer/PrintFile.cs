/*
 * Prints a PDF. Send passes the bytes, file name and settings from PdfFileContent to the
 * PrintService property and returns an empty Result. Both properties must be set before Send, and
 * PrintPdfDto carries the input.
 */
using Rallavik.Service.ApplicationServices.Core;
using Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;
using Rallavik.Service.Domain.Features.Printer;

namespace Rallavik.Service.ApplicationServices.Features.Printer;

public class PrintFile
{
    public class Command
    {
        public PrintPdfDto PdfFileContent { get; set; }
        public IPrintService PrintService { get; set; }

        public Result Send()
        {
            PrintService.Print(PdfFileContent.PdfContent, PdfFileContent.FileName, PdfFileContent.PrintSettings);

            return new Result();
        }
    }

    public class Result
    {
    }
}

public class PrintPdfDto
{
    public byte[] PdfContent { get; set; }
    public string FileName { get; set; }
    public PrintFileSettings PrintSettings { get; set; }
}
