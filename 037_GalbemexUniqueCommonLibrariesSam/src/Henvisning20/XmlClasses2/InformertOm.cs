/*
 * Holds two optional yes/no answers as XML boolean elements, using XmlSerializer's Specified
 * convention so that an answer never set is left out instead of being written as false. Each
 * property setter stores the value and raises the matching flag in one step.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    [System.Xml.Serialization.XmlRootAttribute(ElementName="InformertOm", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class InformertOm
    {
    	[System.Xml.Serialization.XmlElementAttribute(ElementName="PasientInformert", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __PasientInformert;

    	/// <summary>
    	/// The serializer pairs this flag with __PasientInformert by its name plus the Specified
    	/// suffix. While the flag is false, the element is not written; on reading, the serializer
    	/// sets it to true when the element is present.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __PasientInformertSpecified;

    	[System.Xml.Serialization.XmlElementAttribute(ElementName="ParorendeInformert", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __ParorendeInformert;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __ParorendeInformertSpecified;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public bool PasientInformert
    	{
    		get { return this.__PasientInformert; }
    		// Example: a new object writes no PasientInformert element, but after PasientInformert
    		// = false it writes false. Writing __PasientInformert directly skips the flag, so that
    		// value would not appear in the output.
    		set { this.__PasientInformert = value; this.__PasientInformertSpecified = true; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public bool ParorendeInformert
    	{
    		get { return this.__ParorendeInformert; }
    		// Independent of the first answer, so either element can appear without the other.
    		set { this.__ParorendeInformert = value; this.__ParorendeInformertSpecified = true; }
    	}
    }
}
