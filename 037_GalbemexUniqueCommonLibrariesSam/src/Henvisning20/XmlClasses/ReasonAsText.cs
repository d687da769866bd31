/*
 * Maps a ReasonAsText element with a Heading CV, a free-text TextResultValue, and any number of
 * TextCode entries. The fields carry the XML mapping, and the XmlIgnore properties wrap them.
 * Heading and the TextCode collection are created empty on first read, while the string passes
 * through as is.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="ReasonAsText", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class ReasonAsText
	{
 		/// <summary>
 		/// Heading here is a CV, whereas Result.Heading is a CS, so the two classes are not
 		/// interchangeable despite sharing the element name.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="Heading",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Heading;

 		[System.Xml.Serialization.XmlElement(ElementName="TextResultValue",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __TextResultValue;

 		/// <summary>
 		/// Each item becomes a separate TextCode element. An empty but non-null collection writes
 		/// no TextCode elements at all.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="TextCode",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CVCollection __TextCodeCollection;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Heading
		{
			get
			{
				// Reading Heading on a fresh instance adds an empty Heading element to the output.
				if (__Heading == null)
				{
					__Heading = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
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
					return __TextResultValue;
			}
			set

			{
					__TextResultValue = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public CVCollection TextCodeCollection
		{
			get
			{
				// Creating an empty collection on read does not change the output, since zero
				// items write zero elements. Callers can therefore use this property without a
				// null check.
				if (__TextCodeCollection == null)
				{
					__TextCodeCollection = new CVCollection();
				}
					return __TextCodeCollection;
			}
			set

			{
					__TextCodeCollection = value;
			}
		}
	}
}
