namespace OPUS.BusinessLogic.ServiceAlfaErecept {
    using System.Runtime.Serialization;
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="ServiceAlfaErecept.IServiceAlfaErecept")]
    public interface IServiceAlfaErecept {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/GetPrescriptions", ReplyAction="http://tempuri.org/IServiceAlfaErecept/GetPrescriptionsResponse")]
        System.Collections.Generic.List<PrescriptionSet> GetPrescriptions(Ticket ticket, int historydays);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/GetPrescriptionsByHealthCareAgent", ReplyAction="http://tempuri.org/IServiceAlfaErecept/GetPrescriptionsByHealthCareAgentResponse")]
        System.Collections.Generic.List<PrescriptionSet> GetPrescriptionsByHealthCareAgent(Ticket ticket, HealthCareAgent healthCareAgent, int historydays);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/GetPrescriptionBySessionGuid", ReplyAction="http://tempuri.org/IServiceAlfaErecept/GetPrescriptionBySessionGuidResponse")]
        PrescriptionSet GetPrescriptionBySessionGuid(Ticket ticket, System.Guid sessionGuid);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/LoginHealthCareAgent", ReplyAction="http://tempuri.org/IServiceAlfaErecept/LoginHealthCareAgentResponse")]
        string LoginHealthCareAgent(Ticket ticket, HealthCareAgent healthCareAgent);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/AddPatient", ReplyAction="http://tempuri.org/IServiceAlfaErecept/AddPatientResponse")]
        string AddPatient(Ticket ticket, HealthCareAgent healthCareAgent, Patient patient);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/AddPatientAndPrescriptionSet", ReplyAction="http://tempuri.org/IServiceAlfaErecept/AddPatientAndPrescriptionSetResponse")]
        string AddPatientAndPrescriptionSet(Ticket ticket, HealthCareAgent healthCareAgent, Patient patient, PrescriptionSet prescriptionSet);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IServiceAlfaErecept/GetValidationErrors", ReplyAction="http://tempuri.org/IServiceAlfaErecept/GetValidationErrorsResponse")]
        System.Collections.Generic.List<ValidationError> GetValidationErrors();
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="CareCoverageType", Namespace="http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public enum CareCoverageType {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        U,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        R,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="IdScheme", Namespace="http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public enum IdScheme {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        PNR,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        FDA,

        // 056's OpenEprescriptionCreateNew names the schemes by country: a personal number of more than 8 characters is
        // the Norwegian one (PNR), a shorter one the other (FDA).
        Norwegian = PNR,
        Finnish = FDA,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="IdType", Namespace="http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public enum IdType {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        NVN,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="TimeUnit", Namespace="http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public enum TimeUnit {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Dg,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        V,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Mn,
    }
}
