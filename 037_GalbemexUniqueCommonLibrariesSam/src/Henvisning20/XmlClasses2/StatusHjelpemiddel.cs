/*
 * Pairs a status value of type Kith.XmlClasses.CS with a Hjelpemiddelbeskrivelse child, both
 * nested elements serialized from the public fields. Both getters create an empty instance the
 * first time they find a null field, so reading either property makes that element appear in the
 * next serialized output.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    [System.Xml.Serialization.XmlRootAttribute(ElementName="StatusHjelpemiddel", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class StatusHjelpemiddel
    {
    	/// <summary>
    	/// IsNullable=false means a null field is omitted rather than written with xsi:nil.
    	/// </summary>
    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(Kith.XmlClasses.CS), ElementName="Status", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public Kith.XmlClasses.CS __Status;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(Hjelpemiddelbeskrivelse), ElementName="Hjelpemiddelbeskrivelse", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public Hjelpemiddelbeskrivelse __Hjelpemiddelbeskrivelse;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public Kith.XmlClasses.CS Status
    	{
    		get
    		{
    			// Lazy creation keeps the getter from returning null but also turns an absent
    			// Status into an empty one that is written back out.
    			if ((this.__Status == null))
    			{
    				this.__Status = new Kith.XmlClasses.CS();
    			}
    			return this.__Status;
    		}
    		// Assigning null drops the element until the getter next recreates it.
    		set { this.__Status = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public Hjelpemiddelbeskrivelse Hjelpemiddelbeskrivelse
    	{
    		get
    		{
    			if ((this.__Hjelpemiddelbeskrivelse == null))
    			{
    				this.__Hjelpemiddelbeskrivelse = new Hjelpemiddelbeskrivelse();
    			}
    			return this.__Hjelpemiddelbeskrivelse;
    		}
    		set { this.__Hjelpemiddelbeskrivelse = value; }
    	}
    }
}
