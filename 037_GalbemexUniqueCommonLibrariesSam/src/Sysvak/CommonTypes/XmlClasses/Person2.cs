/*
 * Carries patient personal data from the population register, serialized in the sysvak namespace:
 * an identifier, birth date, gender code, register status, the three name parts and an Adresse.
 * Most members are reference fields, written only when non-null. The birth date is the only value
 * type and follows the XmlSerializer Specified pattern. The constructor fills it with the current
 * time without marking it, so the element appears only after the Fodselsdato setter runs or the
 * flag is set directly.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Xml;
    using System;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// Plain data holder; every member except Fodselsdato is read and written through its
    /// double-underscore field, and the address is built from nested Adresse, Gateadresse and
    /// Bostedsomrade objects.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName="Person2", Namespace="http://www.kith.no/xmlstds/sysvak")]
    public class Person2
    {
        /// <summary>
        /// Ident type from the Felleskomponent1 classes, written as the Ident element in the sysvak
        /// namespace; null leaves it out.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident), ElementName="Ident", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident __Ident;
        
        /// <summary>
        /// Fødselsdato mottatt fra folkeregister.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Fodselsdato", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public System.DateTime __Fodselsdato;
        
        /// <summary>
        /// The serializer emits Fodselsdato only while this is true and sets it to true when it
        /// parses the element.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool __FodselsdatoSpecified;
        
        /// <summary>
        /// Pasientens kjønn.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="Kjonn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Kjonn;
        
        /// <summary>
        /// Registerstatus i Folkeregisteret - oppslaget er mot pasientens folkeregisterident.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName="RegisterstatusIFolkeregisteret", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __RegisterstatusIFolkeregisteret;
        
        /// <summary>
        /// Fornavn registrert i Folkeregisteret.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Fornavn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Fornavn;
        
        /// <summary>
        /// Mellomnavn registrert i Folkeregisteret.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Mellomnavn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Mellomnavn;
        
        /// <summary>
        /// Etternavn registrert i Folkeregisteret.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(ElementName="Etternavn", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/sysvak")]
        public string __Etternavn;
        
        /// <summary>
        /// Adressen til pasienten, slik denne er registrert i Folkeregisteret.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(Adresse), ElementName="Adresse", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/sysvak")]
        public Adresse __Adresse;
        
        /// <summary>
        /// Fødselsdato mottatt fra folkeregister.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public System.DateTime Fodselsdato
        {
            // Returns the stored date even when unspecified, which for a new object is its
            // construction time.
            get
            {
                return this.__Fodselsdato;
            }
            set
            {
                this.__Fodselsdato = value;
                // Any assignment marks the birth date present; DataType date then writes only the
                // day part of the value.
                this.__FodselsdatoSpecified = true;
            }
        }

        /// <summary>
        /// Sets the birth date field only; every reference field, including __Adresse, stays null
        /// until the caller assigns it.
        /// </summary>
        public Person2()
        {
            // Uses DateTime.Now instead of the default DateTime.MinValue; the flag remains false,
            // so this initial value does not reach the XML by itself.
            this.__Fodselsdato = System.DateTime.Now;
        }
    }
}
