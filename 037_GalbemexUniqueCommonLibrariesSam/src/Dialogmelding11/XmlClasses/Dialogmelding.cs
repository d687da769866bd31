/*
 * Defines the root element of a dialog message for XmlSerializer in the 2013-01-23 dialog
 * namespace. The public double-underscore fields carry the XML mapping. The matching properties
 * are marked XmlIgnore and serve code callers, so each value is serialized only once. The case
 * type can be given as a coded CV, as free text, or both, and is followed by repeated Foresporsel
 * and Notat elements.
 */
using System;
using System.Xml.Serialization;
using System.Xml;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
    /// <summary>
    /// IsNullable=false on the root and on every element means a null field is left out of the
    /// output instead of being written with xsi:nil.
    /// </summary>
    [Serializable()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="Dialogmelding", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable=false)]
    public class Dialogmelding : ConvertToTypeBase
    {
        
        /// <summary>
        /// Reading SakstypeKodet through its property creates an empty CV here, so from then on the
        /// element is written when serialized.
        /// </summary>
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV) , ElementName = "SakstypeKodet", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __SakstypeKodet;
        
        [XmlElement(ElementName="Sakstype", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Sakstype;
        
        /// <summary>
        /// XmlElement on a collection field writes each item as its own Foresporsel element
        /// directly under Dialogmelding, with no wrapper element. An empty or null collection
        /// writes none.
        /// </summary>
        [XmlElement(Type=typeof(Foresporsel), ElementName="Foresporsel", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public ForesporselCollection __ForesporselCollection;
        
        [XmlElement(Type=typeof(Notat), ElementName="Notat", IsNullable=false, Form=XmlSchemaForm.Qualified, Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public NotatCollection __NotatCollection;

        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV SakstypeKodet 
        { 
            // Creates the code on first read so callers can set its members without a null check.
            get 
            {
                if ( __SakstypeKodet == null) __SakstypeKodet = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                return __SakstypeKodet;
            } 
            set 
            { 
                __SakstypeKodet = value;
            }
        }

        [XmlIgnore]
        public string Sakstype
        {
            get
            {
                return __Sakstype;
            }
            set
            {
                __Sakstype = value;
            }
        }
        
        [XmlIgnore]
        public ForesporselCollection ForesporselCollection 
        { 
            // Created on first read, like SakstypeKodet. Assigning null through the setter clears
            // it, and the next read creates a new empty collection.
            get 
            {
                if ( __ForesporselCollection == null) __ForesporselCollection = new ForesporselCollection();
                return __ForesporselCollection;
            } 
            set 
            { 
                __ForesporselCollection = value;
            }
        }

		[XmlIgnore]
        public NotatCollection NotatCollection 
        { 
            get 
            {
                if ( __NotatCollection == null) __NotatCollection = new NotatCollection();
                return __NotatCollection;
            } 
            set 
            { 
                __NotatCollection = value;
            }
        }
   }
}
