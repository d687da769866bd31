// The PO component 1.6 timed event (TidsfestetHendelse) and its lists are 1.5's (Pomelding_v15.XmlClasses: the same
// classes in the same po namespace, 2009-06-30); here each 1.6 patient-logistics notice carries the one event it tells of.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.XmlClasses
{
    public partial class OrienteringOmDod : ITidsfestetHendelseParent
    {
        /// <summary>
        /// The notice's one event is written as a single TidsfestetHendelse element in the po
        /// namespace. When the field is null, the element is left out rather than written as nil.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        /// <summary>
        /// XmlIgnore keeps this wrapper from producing the element twice. It satisfies
        /// ITidsfestetHendelseParent, so code that takes that interface can get or set the event of
        /// any of these notice classes in the same way.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class MeldingOmUtskrevetPasient : ITidsfestetHendelseParent
    {
        /// <summary>
        /// Same single-event mapping as on OrienteringOmDod: one element, omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        /// <summary>
        /// Implements ITidsfestetHendelseParent over the field above. Get and set go straight to
        /// it, so assigning null removes the element from the output.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class MeldingUtskrivningsklarPasient : ITidsfestetHendelseParent
    {
        /// <summary>
        /// Same mapping: one TidsfestetHendelse element, omitted when the field is null.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        /// <summary>
        /// An interface wrapper over the field; the serializer ignores it.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class AvmeldingUtskrivningsklarPasient : ITidsfestetHendelseParent
    {
        /// <summary>
        /// One event for AvmeldingUtskrivningsklarPasient, omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        /// <summary>
        /// An interface wrapper; get and set pass the value through to the field unchanged.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }

    public partial class MeldingInnlagtPasient : ITidsfestetHendelseParent
    {
        /// <summary>
        /// One event for MeldingInnlagtPasient, omitted when null.
        /// </summary>
        [XmlElement(Type = typeof(TidsfestetHendelse), ElementName = "TidsfestetHendelse", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public TidsfestetHendelse __TidsfestetHendelse;
        /// <summary>
        /// This wrapper lets MeldingInnlagtPasient be handled through ITidsfestetHendelseParent
        /// like the other notice classes in this file.
        /// </summary>
        [XmlIgnore]
        public TidsfestetHendelse TidsfestetHendelse { get { return __TidsfestetHendelse; } set { __TidsfestetHendelse = value; } }
    }
}
