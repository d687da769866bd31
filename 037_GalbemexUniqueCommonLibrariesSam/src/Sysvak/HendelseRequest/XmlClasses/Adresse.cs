/*
 * Holds the address of a person without an identifier. XmlSerializer maps it to an Adresse element
 * with optional Bostedsomrade and Gateadresse children, and a child whose field is null is left
 * out of the output. In the handler, AddAdresseTarget attaches an empty instance and pushes it as
 * the current target, so callers fill the children afterwards.
 */
using System;
using System.CodeDom.Compiler;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses
{
    /// <remarks/>
    [XmlType(TypeName = "Adresse")]
    [System.Serializable]
    #pragma warning disable 1591
    public class Adresse: IBostedsomradeParent, IGateadresseParent
    {
        /// <remarks/>
        [XmlElement(typeof(Bostedsomrade), ElementName = "Bostedsomrade", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Bostedsomrade __Bostedsomrade;
        /// <remarks/>
        [XmlElement(typeof(Gateadresse), ElementName = "Gateadresse", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Gateadresse __Gateadresse;
        /// <summary>
        /// These properties read and write the same fields the serializer uses. XmlIgnore keeps
        /// each child from being written a second time.
        /// </summary>
        [XmlIgnore]
        public Bostedsomrade Bostedsomrade
        {
            get{return __Bostedsomrade;}
            set{__Bostedsomrade= value;}
        }
        [XmlIgnore]
        public Gateadresse Gateadresse
        {
            get{return __Gateadresse;}
            set{__Gateadresse= value;}
        }

        public Adresse()
        {
        }
    }


    #pragma warning restore 1591
}
