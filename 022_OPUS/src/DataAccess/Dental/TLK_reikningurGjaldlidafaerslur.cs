using System.Xml.Serialization;
namespace OPUS.DataAccess.Dental
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class TLK_reikningurGjaldlidafaerslur
    {
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("gjaldlidafaersla")]
        public TLK_reikningurGjaldlidafaerslurGjaldlidafaersla[] gjaldlidafaersla
        {
            get
            {
                return this.gjaldlidafaerslaField;
            }
            set
            {
                this.gjaldlidafaerslaField = value;
            }
        }

        private TLK_reikningurGjaldlidafaerslurGjaldlidafaersla[] gjaldlidafaerslaField;
    }
}
