/*
 * Prints a PDF given as bytes, using a file name and print settings.
 */
using Rallavik.Service.Domain.Features.Printer;

namespace Rallavik.Service.ApplicationServices.Features.Printer.Interfaces;

public interface IPrintService
{
    void Print(byte[] pdfFile, string fileName, PrintFileSettings settings);
}
