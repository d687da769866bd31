/*
 * Maps one XML element to an object for XmlSerializer, with five child elements each held in a
 * public field and reached through a matching property. The serializer reads and writes only the
 * double-underscore fields, so a child element is written when its field is non-null and left out
 * when it is null. The properties are marked XmlIgnore and serve code that builds or reads the
 * message. Every getter creates an empty child the first time it finds its field null, so merely
 * reading a property is enough to add that element to the next serialized output.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    /// <summary>
    /// The root name and namespace apply only when this class is the top-level object given to
    /// XmlSerializer; when it is nested, the attribute on the parent's field decides the element
    /// name.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute(ElementName="BistandLegemiddelhandteringOgGjennomgang", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class BistandLegemiddelhandteringOgGjennomgang
    {
    	/// <summary>
    	/// IsNullable=false means a null field is simply omitted rather than written with xsi:nil.
    	/// EditorBrowsable Advanced hides these raw fields from IntelliSense by default, steering
    	/// callers to the properties below.
    	/// </summary>
    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(BistandLegemiddelhandtering), ElementName="BistandLegemiddelhandtering", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public BistandLegemiddelhandtering __BistandLegemiddelhandtering;

    	/// <summary>
    	/// XmlSerializer emits members in declaration order, so reordering these fields changes the
    	/// sequence of child elements in the output, which matters where the schema fixes that
    	/// sequence.
    	/// </summary>
    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(LegemidlerUtdelt), ElementName="LegemidlerUtdelt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public LegemidlerUtdelt __LegemidlerUtdelt;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(AvtaleOmAdmLegemidler), ElementName="AvtaleOmAdmLegemidler", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public AvtaleOmAdmLegemidler __AvtaleOmAdmLegemidler;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(Legemiddelgjennomgang), ElementName="Legemiddelgjennomgang", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public Legemiddelgjennomgang __Legemiddelgjennomgang;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(Reseptinformasjon), ElementName="Reseptinformasjon", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public Reseptinformasjon __Reseptinformasjon;

    	/// <summary>
    	/// Without XmlIgnore the serializer would see this property as a second member mapped to
    	/// the same element name as the field it wraps.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public BistandLegemiddelhandtering BistandLegemiddelhandtering
    	{
    		get
    		{
    			// Lazy creation: a null field is replaced by a new empty instance and kept, so
    			// from then on the element is serialized even if nothing in it was filled in.
    			if ((this.__BistandLegemiddelhandtering == null))
    			{
    				this.__BistandLegemiddelhandtering = new BistandLegemiddelhandtering();
    			}
    			return this.__BistandLegemiddelhandtering;
    		}
    		// Assigning null removes the element from the output again, until the next read of the
    		// getter recreates an empty one.
    		set { this.__BistandLegemiddelhandtering = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public LegemidlerUtdelt LegemidlerUtdelt
    	{
    		get
    		{
    			if ((this.__LegemidlerUtdelt == null))
    			{
    				this.__LegemidlerUtdelt = new LegemidlerUtdelt();
    			}
    			return this.__LegemidlerUtdelt;
    		}
    		set { this.__LegemidlerUtdelt = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public AvtaleOmAdmLegemidler AvtaleOmAdmLegemidler
    	{
    		get
    		{
    			if ((this.__AvtaleOmAdmLegemidler == null))
    			{
    				this.__AvtaleOmAdmLegemidler = new AvtaleOmAdmLegemidler();
    			}
    			return this.__AvtaleOmAdmLegemidler;
    		}
    		set { this.__AvtaleOmAdmLegemidler = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public Legemiddelgjennomgang Legemiddelgjennomgang
    	{
    		get
    		{
    			if ((this.__Legemiddelgjennomgang == null))
    			{
    				this.__Legemiddelgjennomgang = new Legemiddelgjennomgang();
    			}
    			return this.__Legemiddelgjennomgang;
    		}
    		set { this.__Legemiddelgjennomgang = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public Reseptinformasjon Reseptinformasjon
    	{
    		get
    		{
    			if ((this.__Reseptinformasjon == null))
    			{
    				this.__Reseptinformasjon = new Reseptinformasjon();
    			}
    			return this.__Reseptinformasjon;
    		}
    		set { this.__Reseptinformasjon = value; }
    	}
    }
}
