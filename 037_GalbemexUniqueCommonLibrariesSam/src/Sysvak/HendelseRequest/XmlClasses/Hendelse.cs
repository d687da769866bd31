/*
 * Holds the event part of a request as an optional Vaksinasjon child element and an optional
 * ManglendeVaksinering child element. Each is written only when its field is non-null. The
 * handler's GetHendelse checks both properties for null separately, so it can report both as
 * present or neither.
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
    [XmlType(TypeName = "Hendelse")]
    [System.Serializable]
    #pragma warning disable 1591
    public class Hendelse: IVaksinasjonSingleParent, IManglendeVaksineringSingleParent
    {
        /// <remarks/>
        [XmlElement(typeof(Vaksinasjon), ElementName = "Vaksinasjon", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public Vaksinasjon __Vaksinasjon;
        /// <remarks/>
        [XmlElement(typeof(ManglendeVaksinering), ElementName = "ManglendeVaksinering", IsNullable = false, Form = XmlSchemaForm.Qualified)]
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public ManglendeVaksinering __ManglendeVaksinering;
        /// <summary>
        /// Wrapper over __Vaksinasjon. It is marked XmlIgnore so the element is emitted once,
        /// through the field.
        /// </summary>
        [XmlIgnore]
        public Vaksinasjon Vaksinasjon
        {
            get{return __Vaksinasjon;}
            set{__Vaksinasjon= value;}
        }
        [XmlIgnore]
        public ManglendeVaksinering ManglendeVaksinering
        {
            get{return __ManglendeVaksinering;}
            set{__ManglendeVaksinering= value;}
        }

        /// <summary>
        /// Both fields start null, so a new instance serializes as an empty Hendelse element.
        /// </summary>
        public Hendelse()
        {
        }
    }


    #pragma warning restore 1591
}
