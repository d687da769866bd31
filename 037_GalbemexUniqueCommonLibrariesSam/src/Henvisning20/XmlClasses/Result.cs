/*
 * Maps a Result element with a Heading CS, a free-text TextResultValue and a single TextCode CV.
 * It differs from ReasonAsText in that Heading is a CS and TextCode is one CV rather than a
 * collection. The fields carry the mapping, and the XmlIgnore properties wrap them, creating empty
 * objects on first read for the two coded values.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="Result", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class Result
	{
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="Heading",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Heading;

 		[System.Xml.Serialization.XmlElement(ElementName="TextResultValue",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __TextResultValue;

 		/// <summary>
 		/// Unlike ReasonAsText, this field holds only one TextCode.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="TextCode",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __TextCode;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Heading
		{
			get
			{
				// Reading Heading creates an empty CS when none is set, and that empty Heading is
				// then written.
				if (__Heading == null)
				{
					__Heading = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
				}
					return __Heading;
			}
			set

			{
					__Heading = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public string TextResultValue
		{
			get

			{
					// Returned as stored, so null means the TextResultValue element is absent.
					return __TextResultValue;
			}
			set

			{
					__TextResultValue = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV TextCode
		{
			get
			{
				// Reading TextCode adds an empty CV, which will then be written on the next
				// serialization.
				if (__TextCode == null)
				{
					__TextCode = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
					return __TextCode;
			}
			set

			{
					__TextCode = value;
			}
		}
	}
}
