/*
 * Wraps one optional text element, StedHendelse, for XmlSerializer: the public field is what gets
 * read or written, and the property only forwards to it.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    [System.Xml.Serialization.XmlRootAttribute(ElementName="StedForHendelse", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class StedForHendelse
    {
    	[System.Xml.Serialization.XmlElementAttribute(ElementName="StedHendelse", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public string __StedHendelse;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public string StedHendelse
    	{
    		// The value stays null when the element is missing, and a null value leaves the
    		// element out when written.
    		get { return this.__StedHendelse; }
    		set { this.__StedHendelse = value; }
    	}
    }
}
