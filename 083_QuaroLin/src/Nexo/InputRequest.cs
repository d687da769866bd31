/*
 * Builds an Input device request that shows Message on the customer display and asks for customer
 * input of the kind given by Command. Reading Request appends DisplayOutput, fills its text
 * through addOutputText, then appends InputData.
 */
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
	class InputRequest : NexoRequest
	{
		public string Message { get; set; }
		public char NewLine { get; set; } = '|';
		public InputRequestType Command { get; set; } = InputRequestType.GetConfirmation;
		/// <summary>
		/// Zero, the default, leaves out the MaxLength attribute; any other value, negative ones
		/// included, is written as is.
		/// </summary>
		public int MaxLength { get; set; } = 0;

		public InputRequest(string serviceId, string poiid) : base("Input", "Device", serviceId, serviceId, poiid) { }

		public override XElement Request
		{
			get
			{
				var input = new XElement("InputData",
					new XAttribute("Device", "CustomerInput"),
					new XAttribute("InfoQualify", "Input"),
					new XAttribute("InputCommand", this.Command.ToString())
				);
				if (this.MaxLength != 0)
				{
					input.Add( new XAttribute("MaxLength", this.MaxLength));
				}

				_request.XPathSelectElement("./InputRequest").Add(
					new XElement("DisplayOutput",
						new XAttribute("Device", "CustomerDisplay"),
						new XAttribute("InfoQualify", "Display"),
						new XElement("OutputContent",
							new XAttribute("OutputFormat", "Text")
						)
					)
				);

				var oc = _request.XPathSelectElement("./InputRequest/DisplayOutput/OutputContent");
				addOutputText(this.Message, ref oc, NewLine);

				// InputData is created first but added last, so it follows DisplayOutput in the
				// request.
				_request.XPathSelectElement("./InputRequest").Add(input);

				return _request;
			}
		}
	}
}
