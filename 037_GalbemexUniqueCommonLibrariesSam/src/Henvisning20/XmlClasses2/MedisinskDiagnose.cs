/*
 * Maps one diagnosis entry: a boolean main-diagnosis flag, a code held in a Kith.XmlClasses.CV
 * field, and a free-text description. The flag uses XmlSerializer's Specified convention, so it is
 * written only after being set through the property or read from input. The code field is created
 * lazily by its getter, while the description string has no default and is omitted when null.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    [System.Xml.Serialization.XmlRootAttribute(ElementName="MedisinskDiagnose", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
    [System.SerializableAttribute()]
    public class MedisinskDiagnose
    {
    	[System.Xml.Serialization.XmlElementAttribute(ElementName="Hoveddiagnose", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="boolean", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __Hoveddiagnose;

    	/// <summary>
    	/// Matched to __Hoveddiagnose by name; while false, the Hoveddiagnose element is not
    	/// written, even when the value is true.
    	/// </summary>
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public bool __HoveddiagnoseSpecified;

    	[System.Xml.Serialization.XmlElementAttribute(Type=typeof(Kith.XmlClasses.CV), ElementName="Diagnosekode", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public Kith.XmlClasses.CV __Diagnosekode;

    	[System.Xml.Serialization.XmlElementAttribute(ElementName="DiagnoseBeskrivelse", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
    	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    	public string __DiagnoseBeskrivelse;

    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public bool Hoveddiagnose
    	{
    		get { return this.__Hoveddiagnose; }
    		// Once set through the property, the flag stays true; only writing false to
    		// __HoveddiagnoseSpecified removes the element again.
    		set { this.__Hoveddiagnose = value; this.__HoveddiagnoseSpecified = true; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public Kith.XmlClasses.CV Diagnosekode
    	{
    		get
    		{
    			// Reading Diagnosekode on an entry parsed without a code stores a new empty
    			// Kith.XmlClasses.CV, which is then written on the next serialize.
    			if ((this.__Diagnosekode == null))
    			{
    				this.__Diagnosekode = new Kith.XmlClasses.CV();
    			}
    			return this.__Diagnosekode;
    		}
    		set { this.__Diagnosekode = value; }
    	}
    	[System.Xml.Serialization.XmlIgnoreAttribute()]
    	public string DiagnoseBeskrivelse
    	{
    		// No lazy default for strings: a missing element reads back as null and stays omitted,
    		// whereas an empty string still produces an empty element.
    		get { return this.__DiagnoseBeskrivelse; }
    		set { this.__DiagnoseBeskrivelse = value; }
    	}
    }
}
