/*
 * Carries a port number that is held as a string rather than an integer.
 */
namespace Rallavik.Service.Wpf.Models
{
    public class ApplicationPort
    {
        public string Port { get; set; }
    }
}
