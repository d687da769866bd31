using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class QueueEmptyResponseType : AsyncResponseContentType {
    }
}
