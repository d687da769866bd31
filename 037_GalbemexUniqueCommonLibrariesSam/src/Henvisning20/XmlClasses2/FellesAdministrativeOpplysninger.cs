/*
 * Maps a container element of administrative details for XmlSerializer: two single child objects
 * and seven repeating children, each stored in a public field with an XmlIgnore property in front
 * of it. Only the fields are serialized, in declaration order, so the two single children come
 * before all the lists. For the list fields the attribute's Type names the item class rather than
 * the collection class, so the list's contents are mapped as elements of that item type. All nine
 * getters create an empty object or collection when they find a null field. Callers can therefore
 * add items straight through a property on a fresh object, but every read also leaves a non-null
 * field behind for the serializer.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    /// <summary>
    /// The root name and namespace are used only when this class is serialized on its own; as a
    /// nested member, the parent's field attribute decides its element name.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute(ElementName="FellesAdministrativeOpplysninger", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class FellesAdministrativeOpplysninger
    {
    	/// <summary>
    	/// Single child object; IsNullable=false means null leaves the element out rather than
    	/// writing it with xsi:nil.
    	/// </summary>
    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(InformasjonOmForsendelsen), ElementName="InformasjonOmForsendelsen", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public InformasjonOmForsendelsen __InformasjonOmForsendelsen;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(TilleggsopplysningPasient), ElementName="TilleggsopplysningPasient", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public TilleggsopplysningPasient __TilleggsopplysningPasient;

    	/// <summary>
    	/// The field's type is the collection class while Type=typeof(ParorendeForesatt) and the
    	/// element name describe one item. This is how the repeated entries are tied to the
    	/// ParorendeForesatt element name, with no separate wrapper element declared for the list.
    	/// </summary>
    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(ParorendeForesatt), ElementName="ParorendeForesatt", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public ParorendeForesattCollection __ParorendeForesattCollection;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(TilknyttetEnhet), ElementName="TilknyttetEnhet", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public TilknyttetEnhetCollection __TilknyttetEnhetCollection;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(KontaktpersonHelsepersonell), ElementName="KontaktpersonHelsepersonell", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public KontaktpersonHelsepersonellCollection __KontaktpersonHelsepersonellCollection;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(AnsvarForRapport), ElementName="AnsvarForRapport", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public AnsvarForRapportCollection __AnsvarForRapportCollection;

    	/// <summary>
    	/// Same item-typed mapping as the other list fields; a SendtDokument entry is written for
    	/// each item the collection holds.
    	/// </summary>
    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(SendtDokument), ElementName="SendtDokument", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public SendtDokumentCollection __SendtDokumentCollection;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(AssistertKommunikasjon), ElementName="AssistertKommunikasjon", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public AssistertKommunikasjonCollection __AssistertKommunikasjonCollection;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(PasientrelatertKontaktperson), ElementName="PasientrelatertKontaktperson", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public PasientrelatertKontaktpersonCollection __PasientrelatertKontaktpersonCollection;

    	/// <summary>
    	/// XmlIgnore stops the serializer from treating this property as a second member for the
    	/// InformasjonOmForsendelsen element that the field already maps.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public InformasjonOmForsendelsen InformasjonOmForsendelsen
    	{
    		get
    		{
    			// Reading on a message that had no InformasjonOmForsendelsen element stores an
    			// empty instance, so a read-then-reserialize round trip adds an element that was
    			// not in the input.
    			if ((this.__InformasjonOmForsendelsen == null))
    			{
    				this.__InformasjonOmForsendelsen = new InformasjonOmForsendelsen();
    			}
    			return this.__InformasjonOmForsendelsen;
    		}
    		// Assigning null drops the element from output until a later read recreates it.
    		set { this.__InformasjonOmForsendelsen = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public TilleggsopplysningPasient TilleggsopplysningPasient
    	{
    		get
    		{
    			if ((this.__TilleggsopplysningPasient == null))
    			{
    				this.__TilleggsopplysningPasient = new TilleggsopplysningPasient();
    			}
    			return this.__TilleggsopplysningPasient;
    		}
    		set { this.__TilleggsopplysningPasient = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public ParorendeForesattCollection ParorendeForesattCollection
    	{
    		get
    		{
    			// Because of this lazy step, callers can add entries through
    			// ParorendeForesattCollection on a newly created object without first assigning a
    			// collection.
    			if ((this.__ParorendeForesattCollection == null))
    			{
    				this.__ParorendeForesattCollection = new ParorendeForesattCollection();
    			}
    			return this.__ParorendeForesattCollection;
    		}
    		// Assigning replaces the whole list object; assigning null makes the next read create
    		// a fresh empty collection, discarding no data that is still referenced elsewhere.
    		set { this.__ParorendeForesattCollection = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public TilknyttetEnhetCollection TilknyttetEnhetCollection
    	{
    		get
    		{
    			if ((this.__TilknyttetEnhetCollection == null))
    			{
    				this.__TilknyttetEnhetCollection = new TilknyttetEnhetCollection();
    			}
    			return this.__TilknyttetEnhetCollection;
    		}
    		set { this.__TilknyttetEnhetCollection = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public KontaktpersonHelsepersonellCollection KontaktpersonHelsepersonellCollection
    	{
    		get
    		{
    			if ((this.__KontaktpersonHelsepersonellCollection == null))
    			{
    				this.__KontaktpersonHelsepersonellCollection = new KontaktpersonHelsepersonellCollection();
    			}
    			return this.__KontaktpersonHelsepersonellCollection;
    		}
    		set { this.__KontaktpersonHelsepersonellCollection = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public AnsvarForRapportCollection AnsvarForRapportCollection
    	{
    		get
    		{
    			if ((this.__AnsvarForRapportCollection == null))
    			{
    				this.__AnsvarForRapportCollection = new AnsvarForRapportCollection();
    			}
    			return this.__AnsvarForRapportCollection;
    		}
    		set { this.__AnsvarForRapportCollection = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public SendtDokumentCollection SendtDokumentCollection
    	{
    		get
    		{
    			if ((this.__SendtDokumentCollection == null))
    			{
    				this.__SendtDokumentCollection = new SendtDokumentCollection();
    			}
    			return this.__SendtDokumentCollection;
    		}
    		set { this.__SendtDokumentCollection = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public AssistertKommunikasjonCollection AssistertKommunikasjonCollection
    	{
    		get
    		{
    			if ((this.__AssistertKommunikasjonCollection == null))
    			{
    				this.__AssistertKommunikasjonCollection = new AssistertKommunikasjonCollection();
    			}
    			return this.__AssistertKommunikasjonCollection;
    		}
    		set { this.__AssistertKommunikasjonCollection = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public PasientrelatertKontaktpersonCollection PasientrelatertKontaktpersonCollection
    	{
    		get
    		{
    			// Lazy creation here too; like the other list getters, it never returns null.
    			if ((this.__PasientrelatertKontaktpersonCollection == null))
    			{
    				this.__PasientrelatertKontaktpersonCollection = new PasientrelatertKontaktpersonCollection();
    			}
    			return this.__PasientrelatertKontaktpersonCollection;
    		}
    		set { this.__PasientrelatertKontaktpersonCollection = value; }
    	}
    }
}
