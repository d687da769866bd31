// The PO component 1.6 discharge-summary stays, follow-up appointments and consultation content are 1.5's
// (Pomelding_v15.XmlClasses: the same classes in the same po namespace, 2009-06-30); here only the 1.6 roots that
// carry them (a list keeps its reading position).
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
    public partial class TverrfagligEpikrise : IOpplysningOppholdCollectionParent
    {
        /// <summary>
        /// Each OpplysningOpphold in this list is written as its own OpplysningOpphold element
        /// directly under TverrfagligEpikrise, with no enclosing list element. A null list writes
        /// no such element.
        /// </summary>
        [XmlElement(Type = typeof(OpplysningOpphold), ElementName = "OpplysningOpphold", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public OpplysningOppholdCollection __OpplysningOppholdCollection;
        /// <summary>
        /// Private, so the serializer skips it; it holds the enumerator state that
        /// OpplysningOppholdEnum reads and writes between calls.
        /// </summary>
        private IEnumerator _opplysningOppholdEnum;
        /// <summary>
        /// XmlIgnore stops this wrapper from emitting the elements a second time. It exists to
        /// satisfy IOpplysningOppholdCollectionParent.
        /// </summary>
        [XmlIgnore]
        public OpplysningOppholdCollection OpplysningOppholdCollection { get { return __OpplysningOppholdCollection; } set { __OpplysningOppholdCollection = value; } }
        /// <summary>
        /// The cache field is passed by ref, so the helper keeps its enumerator on this instance.
        /// Each TverrfagligEpikrise therefore has its own reading position.
        /// </summary>
        [XmlIgnore]
        public IEnumerator OpplysningOppholdEnum => CollectionHelper.GetEnumerator(__OpplysningOppholdCollection, ref _opplysningOppholdEnum);
        /// <summary>
        /// This is an untyped ArrayList whose items the serializer handles as InfoKontrolltime
        /// only. No settable property wraps it, so callers fill the field directly.
        /// </summary>
        [XmlElement(Type = typeof(InfoKontrolltime), ElementName = "InfoKontrolltime", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public ArrayList __InfoKontrolltimeCollection;
        private IEnumerator _infoKontrolltimeEnum;
        /// <summary>
        /// Works the same way as OpplysningOppholdEnum, with its own cache field.
        /// </summary>
        [XmlIgnore]
        public IEnumerator InfoKontrolltimeEnum => CollectionHelper.GetEnumerator(__InfoKontrolltimeCollection, ref _infoKontrolltimeEnum);
    }

    public partial class Konsultasjon
    {
        /// <summary>
        /// Because IsNullable is false, a null value leaves the InnholdKonsultasjon element out
        /// instead of writing it as nil.
        /// </summary>
        [XmlElement(Type = typeof(InnholdKonsultasjon), ElementName = "InnholdKonsultasjon", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public InnholdKonsultasjon __InnholdKonsultasjon;
    }
}
