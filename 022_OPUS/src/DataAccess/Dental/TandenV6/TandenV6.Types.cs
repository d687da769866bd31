// FK "Tanden" schema classes of this version that the clients and the facade use and that stand in no file of
// this namespace: copied from the same generated class of another version where it stands there (source named
// above each), else plain XmlSerializer classes with the members the callers read or set.
namespace OPUS.DataAccess.Dental.TandenV6 {
    // from DataAccess/Dental/TandenV8/TandenV8.designer.cs (OPUS TandenV8)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CommentaryType {
        
        private string codeField;
        
        private string commentaryField;
        
        private string idField;
        
        /// <remarks/>
        public string code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        /// <remarks/>
        public string commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="positiveInteger")]
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV6 {
    // from DataAccess/Dental/TandenV7/Reference.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SendAttachmentResponse2Type : AsyncResponseContentType {

        public static explicit operator OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type(OPUS.DataAccess.Dental.TandenV6.SendAttachmentResponse2Type msg)
        {
            OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type items =
                new OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type
                    {
                        requestid = msg.requestid,
                    };

            return items;
        }


    }
}

namespace OPUS.DataAccess.Dental.TandenV6 {
    // from 033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV5/TandenMessage-1.8.xsd.cs (RALLAVIK TandenV5)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlRootAttribute("FK.TV.TestRoundTripRequest", Namespace="http://fk.se/SHS/xsd/tanden", IsNullable=false)]
    public partial class TestRoundTripRequestType : RequestType {
        
        private string clinicidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
    }
}

