/*
 * Wraps RestSharp's XmlSerializer, passing content type, date format, namespace and root element
 * through to one inner instance. After serializing, it rewrites the XML text for certain request
 * types. For most of them it uses regular expressions to remove a placeholder tag_to_be_removed
 * wrapper, together with the whitespace next to it, from inside a named parent element, so the
 * wrapped content sits directly in the parent. TestSerialize repeats the same branches as a public
 * method, so the output can be produced without going through the interface.
 */
using System.Text.RegularExpressions;
using RestSharp.Serializers;
using RestSharp.Serialization.Xml;

namespace Rallavik.EPrescription.Finnish.Commands
{
	public class OpusXmlSerializer : IXmlSerializer
	{
		/// <summary>
		/// Every interface setting is forwarded to this single instance, so values set through the
		/// interface apply to both Serialize and TestSerialize.
		/// </summary>
		private readonly XmlSerializer xmlSerializer = new XmlSerializer();

		string ISerializer.ContentType
		{
			get { return xmlSerializer.ContentType; }
			set { xmlSerializer.ContentType = value; }
		}

		string IXmlSerializer.DateFormat
		{
			get { return xmlSerializer.DateFormat; }
			set { xmlSerializer.DateFormat = value; }
		}

		string IXmlSerializer.Namespace
		{
			get { return xmlSerializer.Namespace; }
			set { xmlSerializer.Namespace = value; }
		}

		string RestSharp.Serialization.IWithRootElement.RootElement
		{
			get { return xmlSerializer.RootElement; }
			set { xmlSerializer.RootElement = value; }
		}

		/// <summary>
		/// The checks compare exact runtime types, so a subclass of one of these request types
		/// falls through to the final block.
		/// </summary>
		string ISerializer.Serialize(object obj)
		{
			// Hack to remove extra spaces in parent nodes that get introduced by the ISerializer
			if (obj.GetType() == typeof(Archive.SendDataReleaseNotification.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				// For example, "<entry_oid>\n  <tag_to_be_removed>" becomes "<entry_oid>". The
				// pattern needs at least one whitespace character between the tags, so tags
				// written with nothing between them are not touched.
				result = Regex.Replace(result, "<entry_oid>\\s+<tag_to_be_removed>", "<entry_oid>");
				// This is the closing counterpart; both replacements must run so the start and end
				// tags stay balanced.
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</entry_oid>", "</entry_oid>");
				return result;
			}

			if (obj.GetType() == typeof(StartLogin.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<event>\\s+<tag_to_be_removed>", "<event>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</event>", "</event>");
				return result;
			}

			if (obj.GetType() == typeof(ServiceEvents.GetServiceEvents.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<status>\\s+<tag_to_be_removed>", "<status>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</status>", "</status>");
				return result;
			}

			if (obj.GetType() == typeof(Dental.AddDentalTreatment.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				// The self-closing empty element is turned into an explicit open and close pair.
				// The literal only matches the exact form with a space before "/>".
				result = Regex.Replace(result, "<treatment_details />", "<treatment_details></treatment_details>");
				return result;
			}

			{
				// Every other type ends here and gets the material replacement. If its XML has no
				// such tags, both Regex calls leave the text unchanged.
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<material>\\s+<tag_to_be_removed>", "<material>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</material>", "</material>");
				return result;
			}
		}

		/// <summary>
		/// This has the same branches as ISerializer.Serialize, so any change to one must be made
		/// in the other to keep their outputs identical.
		/// </summary>
		public string TestSerialize(object obj)
		{
			if (obj.GetType() == typeof(Archive.SendDataReleaseNotification.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<entry_oid>\\s+<tag_to_be_removed>", "<entry_oid>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</entry_oid>", "</entry_oid>");
				return result;
			}

			if (obj.GetType() == typeof(StartLogin.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<event>\\s+<tag_to_be_removed>", "<event>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</event>", "</event>");
				return result;
			}

			if (obj.GetType() == typeof(ServiceEvents.GetServiceEvents.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<status>\\s+<tag_to_be_removed>", "<status>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</status>", "</status>");
				return result;
			}

			if (obj.GetType() == typeof(Dental.AddDentalTreatment.Request))
			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<treatment_details />", "<treatment_details></treatment_details>");
				return result;
			}

			{
				var result = xmlSerializer.Serialize(obj);
				result = Regex.Replace(result, "<material>\\s+<tag_to_be_removed>", "<material>");
				result = Regex.Replace(result, "</tag_to_be_removed>\\s+</material>", "</material>");
				return result;
			}
		}
	}
}
