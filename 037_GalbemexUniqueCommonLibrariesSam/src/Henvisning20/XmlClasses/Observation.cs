/*
 * Maps an Observation element with two optional text children, Description and Comment. Both are
 * plain strings held in fields that XmlSerializer writes. The XmlIgnore properties only pass
 * values through, with no defaults and no lazy creation.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="Observation", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class Observation
	{
 		/// <summary>
 		/// A null value omits Description, while an empty string writes an empty element.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(ElementName="Description",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Description;

 		[System.Xml.Serialization.XmlElement(ElementName="Comment",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Comment;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public string Description
		{
			get

			{
					return __Description;
			}
			set

			{
					// Assigning null drops Description from the next serialization.
					__Description = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public string Comment
		{
			get

			{
					return __Comment;
			}
			set

			{
					__Comment = value;
			}
		}
	}
}
