/*
 * Builds a Print device request for a sale receipt. Reading Request wraps the OutputText lines of
 * PrintData into one OutputContent, followed by a padding line, inside a PrintOutput that asks for
 * a response at print end. OutputText turns one formatted line into XML, writing Color always and
 * the other attributes only when they differ from their defaults.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;
using System.Xml.XPath;
namespace QuaroLin.Nexo
{
	class PrintRequest : NexoRequest
	{
		public List<OutputText> PrintData { get; set; }
		public PrintRequest(string serviceId, string poiid) : base("Print", "Device", serviceId, serviceId, poiid) { }

		private XElement makeOutputContent() {
			var oc = new XElement("OutputContent",
					new XAttribute("OutputFormat", "Text")
				);
			// PrintData must be set: a null list throws NullReferenceException here, while an
			// empty list yields only the padding line.
			foreach (var td in PrintData)
			{
				oc.Add(td.XML());
			}
			var padding = new OutputText { StartRow = 224 }; // the printer cuts before the receipt is fully printed...
			oc.Add(padding.XML());

			return oc;
		}
		public override XElement Request
		{
			get
			{
				_request.XPathSelectElement("./PrintRequest").Add(
					new XElement("PrintOutput",
						new XAttribute("DocumentQualifier", "SaleReceipt"),
						new XAttribute("ResponseMode", "PrintEnd"),
						makeOutputContent()
					)
				);

				return _request;
			}
		}
	}

	public class OutputText {
		public enum Alignments { Left, Right, Centred, Justified }
		public Alignments Alignment { get; set; } = Alignments.Left;
		public enum Colors { Black, White}
		public Colors Color { get; set; } = Colors.Black;
		public enum CharacterHeights { Normal, SingleHeight, DoubleHeight, HalfHeight }
		public CharacterHeights Height { get; set; } = CharacterHeights.Normal;
		public enum CharacterWidths { Normal, SingleWidth, DoubleWidth }
		public CharacterWidths Width { get; set; } = CharacterWidths.Normal;
		/// <summary>
		/// Zero, the default, leaves out the StartRow attribute.
		/// </summary>
		public int StartRow { get; set; } = 0;
		public string Content { get; set; } = String.Empty;

		public XElement XML()
		{
			// For Alignment Centred, Height DoubleHeight and Content "Total", this gives
			// <OutputText Alignment="Centred" CharacterHeight="DoubleHeight"
			// Color="Black">Total</OutputText>.
			var ot = new XElement("OutputText", Content);
			if (Alignment != Alignments.Left) { ot.Add(new XAttribute("Alignment", Alignment.ToString())); }
			if (Height != CharacterHeights.Normal) { ot.Add(new XAttribute("CharacterHeight", Height.ToString())); }
			if (Width != CharacterWidths.Normal) { ot.Add(new XAttribute("CharacterWidth", Width.ToString())); }
			ot.Add(new XAttribute("Color", Color.ToString()));
			if (StartRow != 0) { ot.Add(new XAttribute("StartRow", StartRow.ToString())); }
			return ot;
		}
	}
}
