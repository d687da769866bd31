/*
 * Maps facts about an individual plan: two optional booleans and a free-text remark. Each boolean
 * is paired with a Specified flag that XmlSerializer uses to decide whether the element appears.
 * The property setters raise that flag, so an unset boolean is left out rather than sent as false.
 * The remark is a plain string written only when non-null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    [System.Xml.Serialization.XmlRootAttribute(ElementName="OpplysningerOmIndividuellPlan", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class OpplysningerOmIndividuellPlan
    {
    	[System.Xml.Serialization.XmlElementAttribute(ElementName="IndividuellPlanForeligger", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __IndividuellPlanForeligger;

    	/// <summary>
    	/// Paired with __IndividuellPlanForeligger by name. It is set to true by the serializer
    	/// when the element is read and by the property setter below; while it is false, the
    	/// element is omitted.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __IndividuellPlanForeliggerSpecified;

    	[System.Xml.Serialization.XmlElementAttribute(ElementName="KoordinatorOppnevnt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __KoordinatorOppnevnt;

    	/// <summary>
    	/// Tracked separately, so KoordinatorOppnevnt can be present or absent regardless of the
    	/// first flag.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __KoordinatorOppnevntSpecified;

    	[System.Xml.Serialization.XmlElementAttribute(ElementName="Merknad", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public string __Merknad;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public bool IndividuellPlanForeligger
    	{
    		get { return this.__IndividuellPlanForeligger; }
    		// Example: setting IndividuellPlanForeligger = false makes the output contain the
    		// element with false, while leaving it untouched writes nothing for it.
    		set { this.__IndividuellPlanForeligger = value; this.__IndividuellPlanForeliggerSpecified = true; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public bool KoordinatorOppnevnt
    	{
    		get { return this.__KoordinatorOppnevnt; }
    		set { this.__KoordinatorOppnevnt = value; this.__KoordinatorOppnevntSpecified = true; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public string Merknad
    	{
    		// Null leaves Merknad out of the output; there is no lazy default here.
    		get { return this.__Merknad; }
    		set { this.__Merknad = value; }
    	}
    }
}
