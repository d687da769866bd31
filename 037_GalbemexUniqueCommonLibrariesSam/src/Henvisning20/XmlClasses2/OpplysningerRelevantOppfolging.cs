/*
 * Maps follow-up details: one optional boolean and two free-text fields. The boolean follows
 * XmlSerializer's Specified convention, so it is written only after being set through its property
 * or read from input. The two strings are written whenever they are non-null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    [System.Xml.Serialization.XmlRootAttribute(ElementName="OpplysningerRelevantOppfolging", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class OpplysningerRelevantOppfolging
    {
    	[System.Xml.Serialization.XmlElementAttribute(ElementName="BandasjemateriellEngangsutstyr", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __BandasjemateriellEngangsutstyr;

    	/// <summary>
    	/// The serializer links this flag to __BandasjemateriellEngangsutstyr by name and omits the
    	/// element while the flag is false.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __BandasjemateriellEngangsutstyrSpecified;

    	[System.Xml.Serialization.XmlElementAttribute(ElementName="EndringFunksjonsnivaa", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public string __EndringFunksjonsnivaa;

    	[System.Xml.Serialization.XmlElementAttribute(ElementName="MerknadTilBandasjemateriell", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public string __MerknadTilBandasjemateriell;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public bool BandasjemateriellEngangsutstyr
    	{
    		get { return this.__BandasjemateriellEngangsutstyr; }
    		// Setting through the property is the only step here that raises the flag; assigning
    		// the raw field leaves the element unwritten.
    		set { this.__BandasjemateriellEngangsutstyr = value; this.__BandasjemateriellEngangsutstyrSpecified = true; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public string EndringFunksjonsnivaa
    	{
    		// Null means the element is absent; these string properties add no default or
    		// validation.
    		get { return this.__EndringFunksjonsnivaa; }
    		set { this.__EndringFunksjonsnivaa = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public string MerknadTilBandasjemateriell
    	{
    		get { return this.__MerknadTilBandasjemateriell; }
    		set { this.__MerknadTilBandasjemateriell = value; }
    	}
    }
}
