using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class TestRoundTripResponseType : AsyncResponseContentType {
        
        /// <remarks/>
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType(TestRoundTripResponseType msg) {
            OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType result = new OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType();
            result.requestid = msg.requestid;
            return result;
        }
    }
}
