// The PO component 1.6 dispatch information (InformasjonOmForsendelsen, its request Foresporsel, the parent interface)
// is 1.5's (Pomelding_v15.XmlClasses: the same classes in the same po namespace, 2009-06-30, whose constant Po the 1.6
// classes name); here each 1.6 message root carries it.
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.XmlClasses
{
    public partial class HelseopplysningerVedSoknad : IInformasjonOmForsendelsenParent
    {
        /// <summary>
        /// Serialized as one InformasjonOmForsendelsen child qualified with the 1.5 po namespace
        /// constant, so the dispatch element keeps that namespace whatever namespace the root
        /// itself uses. With IsNullable = false, a null field writes no element at all rather than
        /// an xsi:nil one, and on reading the field stays null when the element is absent.
        /// </summary>
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        /// <summary>
        /// XmlIgnore stops the serializer from writing the element a second time through this
        /// property. The property reads and writes the same field, and it is the member
        /// IInformasjonOmForsendelsenParent requires, so code working through that interface sees
        /// whatever was set on the field.
        /// </summary>
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class Innleggelsesrapport : IInformasjonOmForsendelsenParent
    {
        /// <summary>
        /// Same mapping as in HelseopplysningerVedSoknad. The six roots in this file declare it
        /// identically, so a change to the element name, type or namespace has to be repeated in
        /// each of them to keep them alike.
        /// </summary>
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class Konsultasjon : IInformasjonOmForsendelsenParent
    {
        /// <summary>
        /// The field is public so that XmlSerializer can reach it. EditorBrowsable Advanced only
        /// hides it from the editor's member lists, so ordinary code should go through the property
        /// below.
        /// </summary>
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class OrienteringOmTjenestetilbud : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class OverforingMedisinskeOpplysninger : IInformasjonOmForsendelsenParent
    {
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }

    public partial class TverrfagligEpikrise : IInformasjonOmForsendelsenParent
    {
        /// <summary>
        /// TverrfagligEpikrise gets the same field and property pair. Both are public and share one
        /// storage field, so a write through either one is seen by the other.
        /// </summary>
        [XmlElement(Type = typeof(InformasjonOmForsendelsen), ElementName = "InformasjonOmForsendelsen", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InformasjonOmForsendelsen __InformasjonOmForsendelsen;
        [XmlIgnore]
        public InformasjonOmForsendelsen InformasjonOmForsendelsen { get { return __InformasjonOmForsendelsen; } set { __InformasjonOmForsendelsen = value; } }
    }
}
