/*
 * Wraps an array of PrinterSettingsDto entries in a single Settings property.
 */
using Rallavik.Service.Domain.Features.Printer;

namespace Rallavik.Service.Wpf.Models
{
    public class PrinterSettingsModel
    {
        public PrinterSettingsDto[] Settings { get; set; }
    }
}
