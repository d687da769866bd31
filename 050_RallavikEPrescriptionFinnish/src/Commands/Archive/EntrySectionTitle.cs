/*
 * Holds an entry section title as a numeric code string plus free text.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	[SerializeAs(Name = "title")]
	[DeserializeAs(Name = "title")]
	public class EntrySectionTitle
	{
		public EntrySectionTitle()
		{
		}

		public EntrySectionTitle(TitleCodes titleCode)
		{
			// Uses the code's underlying number, not its name, so a value of 12 is stored as "12".
			Code =((int)titleCode).ToString();
		}

		[SerializeAs(Name = "code")]
		[DeserializeAs(Name = "code")]
		public string Code { get; set; }

		[SerializeAs(Name = "text")]
		[DeserializeAs(Name = "text")]
		public string Text { get; set; }
	}
}
