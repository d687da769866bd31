/*
 * Maps a TextResult element that wraps a single Result. The field carries the mapping, and the
 * XmlIgnore property creates an empty Result on first read, which is then written.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="TextResult", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class TextResult
	{
 		[System.Xml.Serialization.XmlElement(Type=typeof(Result),ElementName="Result",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Result __Result;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public Result Result
		{
			get
			{
				// Check __Result rather than this property to test for an existing Result without
				// creating one.
				if (__Result == null)
				{
					__Result = new Result();
				}
					return __Result;
			}
			set

			{
					__Result = value;
			}
		}
	}
}
