/*
 * Maps a NumResult element that pairs an ArithmeticComp code with a NumResultValue quantity. The
 * fields carry the XML mapping, and the XmlIgnore properties wrap them, creating empty CS or PQ
 * objects on first read. Each element is left out of the output for as long as its field stays
 * null.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="NumResult", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class NumResult
	{
 		/// <summary>
 		/// ArithmeticComp is typed as CS, while NumResultValue is typed as PQ, so the two are
 		/// serialized through different types.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="ArithmeticComp",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __ArithmeticComp;

 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ),ElementName="NumResultValue",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ __NumResultValue;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS ArithmeticComp
		{
			get
			{
				// Reading ArithmeticComp just to inspect it creates an empty CS, which is then
				// written as an ArithmeticComp element. Check __ArithmeticComp when only a real
				// value should be emitted.
				if (__ArithmeticComp == null)
				{
					__ArithmeticComp = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
				}
					return __ArithmeticComp;
			}
			set

			{
					__ArithmeticComp = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ NumResultValue
		{
			get
			{
				// Uses the same on-read creation as ArithmeticComp. Reading both properties on a
				// fresh NumResult therefore leaves two empty child elements in the output.
				if (__NumResultValue == null)
				{
					__NumResultValue = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.PQ();
				}
					return __NumResultValue;
			}
			set

			{
					__NumResultValue = value;
			}
		}
	}
}
