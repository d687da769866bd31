/*
 * Maps a DateResult element that holds one date value. A Specified flag beside the value decides
 * whether XmlSerializer writes it at all. Both public setters raise the flag, but the constructor
 * does not.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="DateResult", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class DateResult
	{
 		[System.Xml.Serialization.XmlElement(ElementName="DateResultValue",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="date",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __DateResultValue;

		/// <summary>
		/// XmlSerializer looks for the member named like the field plus Specified. While this is
		/// false, DateResultValue is left out on write, and reading a document that contains the
		/// element sets it to true.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __DateResultValueSpecified;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime DateResultValue
		{
			get

			{
					return __DateResultValue;
			}
			set

			{
					__DateResultValue = value;
					__DateResultValueSpecified = true;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime DateResultValueUtc
		{
			get
			{
				return __DateResultValue.ToUniversalTime();
			}
			set
			{
				// At UTC+1, assigning 23:30 UTC stores 00:30 local time on the following day.
				// Since DataType date writes only the day, the written date is one day later than
				// the UTC date.
				__DateResultValue = value.ToLocalTime();
				__DateResultValueSpecified = true;
			}
		}

		public DateResult()
		{
			// Sets a default of the current local time without raising the flag, so an untouched
			// instance writes no DateResultValue element.
			__DateResultValue = System.DateTime.Now;
		}
	}
}
