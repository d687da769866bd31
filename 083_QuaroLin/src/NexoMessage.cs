/*
 * Wraps a UTF-8 XML payload and derives text forms of it: the raw string, a request path built
 * from the SaleToPOIRequest message header, and a re-serialized copy of the XML. Each XML method
 * parses the payload again, so invalid XML throws when the method is called rather than when the
 * object is built.
 */
namespace QuaroLin
{
    using System.Text;
    using System.Xml;

    public class NexoMessage
    {
        public byte[] Payload;

        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append(Encoding.UTF8.GetString(this.Payload));
            return sb.ToString();
        }
        
        public string HttpRequestUri()
        {
            XmlDocument xDoc = new XmlDocument();
            xDoc.XmlResolver = null;
            var xs = Encoding.UTF8.GetString(this.Payload);
            xDoc.LoadXml(Encoding.UTF8.GetString(this.Payload));

            // For a header with MessageClass Service, MessageCategory Payment, SaleID S1 and POIID
            // P1 the result is
            // /EPASSaleToPOI/3.1?class="Service"&Category="Payment"&SaleID="S1"&POIID="P1"; a
            // header missing one of these attributes throws NullReferenceException.
            StringBuilder value = new StringBuilder("/EPASSaleToPOI/3.1");
            value.Append("?class=\"");

            XmlNode node = xDoc.SelectSingleNode("SaleToPOIRequest/MessageHeader");
            if (node != null)
            {
                value.Append(node.Attributes["MessageClass"].Value);
                value.Append("\"");

                value.Append("&Category=\"");
                value.Append(node.Attributes["MessageCategory"].Value);
                value.Append("\"");

                value.Append("&SaleID=\"");
                value.Append(node.Attributes["SaleID"].Value);
                value.Append("\"");

                value.Append("&POIID=\"");
                value.Append(node.Attributes["POIID"].Value);
                value.Append("\"");
            }
            return value.ToString();
        }

        public string OuterXml()
        {
            XmlDocument xDoc = new XmlDocument();
            xDoc.XmlResolver = null;
            xDoc.LoadXml(Encoding.UTF8.GetString(this.Payload));
            return xDoc.OuterXml;
        }
    }
}
