using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class fylgiskjol
    {

        private fylgiskjal[] fylgiskjalField;

        [System.Xml.Serialization.XmlElementAttribute("fylgiskjal")]
        public fylgiskjal[] fylgiskjal
        {
            get
            {
                return this.fylgiskjalField;
            }
            set
            {
                this.fylgiskjalField = value;
            }
        }
    }
}
