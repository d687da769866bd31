/*
 * Builds a Display device request that shows Message as text on the customer display. Reading
 * Request adds the DisplayOutput skeleton and then has addOutputText fill its OutputContent.
 */
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
	class DisplayRequest : NexoRequest
	{
		public string Message { get; set; }
		public char NewLine { get; set; } = '|';

		public DisplayRequest(string serviceId, string poiid) : base("Display", "Device", serviceId, serviceId, poiid) { }
		public override XElement Request
		{
			get
			{
				_request.XPathSelectElement("./DisplayRequest").Add(
						new XElement("DisplayOutput",
							new XAttribute("Device", "CustomerDisplay"),
							new XAttribute("InfoQualify", "Display"),
							new XElement("OutputContent",
								new XAttribute("OutputFormat", "Text")
							)
						)
					);

				// Looked up again after adding, so addOutputText gets the element that now sits in
				// the request tree.
				var oc = _request.XPathSelectElement("./DisplayRequest/DisplayOutput/OutputContent");
				addOutputText(this.Message, ref oc, NewLine);

				return _request;
			}
		}
	}
}
