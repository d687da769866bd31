// The PO component 1.5 absence assistant (Fraversassistent: the recipient is away, whether the message was passed on, the
// period, a note) that poKomponentHandlerBaseV15's members read and add on the absence message's root; for those members in
// the Legemidler and Cave classes' form.
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses
{
    public partial class MeldingFravar
    {
        [XmlElement(Type = typeof(Fraversassistent), ElementName = "Fraversassistent", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Fraversassistent __Fraversassistent;
    }

    /// <summary>The absence assistant: the recipient is away, the message passed on or not, the period, a note.</summary>
    [Serializable]
    public class Fraversassistent
    {
        [XmlElement(ElementName = "MottakerFravarende", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __MottakerFravarende;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __MottakerFravarendeSpecified;
        [XmlElement(ElementName = "MeldingVideresendt", Form = XmlSchemaForm.Qualified, DataType = "boolean", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __MeldingVideresendt;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __MeldingVideresendtSpecified;
        [XmlElement(ElementName = "FravarendeFraDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __FravarendeFraDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FravarendeFraDatoSpecified;
        [XmlElement(ElementName = "FravarendeTilDato", Form = XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __FravarendeTilDato;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FravarendeTilDatoSpecified;
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = InformasjonOmForsendelsen.Po), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Merknad;
    }
}
