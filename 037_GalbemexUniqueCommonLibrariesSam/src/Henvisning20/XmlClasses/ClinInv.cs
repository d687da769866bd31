/*
 * Maps a ClinInv element in the 2017-11-30 henvisning namespace for XmlSerializer. It holds one Id
 * and any number of Spec entries. The double-underscore public fields carry the XML mapping. The
 * matching properties are marked XmlIgnore and only wrap those fields, so each value is written
 * once, not twice.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="ClinInv", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class ClinInv
	{
 		/// <summary>
 		/// IsNullable is false, so a null __Id leaves the Id element out of the output instead of
 		/// writing an xsi:nil element.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="Id",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Id;

 		/// <summary>
 		/// Type names CV as the item type, so each item of the collection is written as its own
 		/// Spec element with no wrapping element around them.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV),ElementName="Spec",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public CVCollection __SpecCollection;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Id
		{
			get
			{
				// Reading Id creates an empty CV when none is set. Because the field is then
				// non-null, an Id element appears on the next serialization, so test __Id directly
				// to check whether a value exists.
				if (__Id == null)
				{
					__Id = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
				}
					return __Id;
			}
			set

			{
					__Id = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public CVCollection SpecCollection
		{
			get
			{
				if (__SpecCollection == null)
				{
					__SpecCollection = new CVCollection();
				}
					return __SpecCollection;
			}
			set

			{
					__SpecCollection = value;
			}
		}
	}
}
