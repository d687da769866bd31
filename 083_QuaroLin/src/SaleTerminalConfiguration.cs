/*
 * Holds a message version string and a nested class with private IPv4 address and port strings.
 */
namespace QuaroLin
{
    using System.Xml.XPath;
    internal class SaleTerminalConfiguration
    {
        internal string messageVersion { get; set; }

        internal class ipEndPoint
        {
            private string ipV4Address { get; set; }
            private string ipPort { get; set; }
        }

    }
}
