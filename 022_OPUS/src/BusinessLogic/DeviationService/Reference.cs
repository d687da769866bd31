namespace OPUS.BusinessLogic.DeviationService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="DeviationView", Namespace="http://schemas.datacontract.org/2004/07/DeviationService.DTO")]
    public partial class DeviationView : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BusinessDisplayedNameField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int BusinessLicenseIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool CustomercareAuditField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool CustomercareCalculationsField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool CustomercareDissatisfactionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool CustomercareNewField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime DateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Guid DeviationGUIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmployeeDisplayedNameField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmployeeLicenseIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsCrownRootFractureField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsInstrumentFractureField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsPerforationField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsProvisoriumDislodgedField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsRootFillingExcessField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsShortRootfillingField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool EndodonticsSymptomaticField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool FillingDroppedFracturedField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool FillingGrindingField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool FillingHypersensibilityPercussionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool FillingRemakeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ItBackUpField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ItInfringementPrivacyField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ItSystemOutOfOrderField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool OrthodonticsCariesField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool OrthodonticsPulpaNecrosisField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool OrthodonticsRootResorptionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool OtherField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int PatientCustomerNoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PatientNameField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PatientPersonalNoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool PedodonticsField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsDeliveryDentalLabField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsFittingField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsFractureField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsHypersensibilityPercussionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsImpressionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsProvisoriumField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool ProstheticsScanField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string StatusCodeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool SurgeryParesthesiaField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool SurgeryPostOpSymptomField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool XrayCbctField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool XrayIoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool XrayLostRadiographField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool XrayOpgField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string BusinessDisplayedName {
            get {
                return this.BusinessDisplayedNameField;
            }
            set {
                if ((object.ReferenceEquals(this.BusinessDisplayedNameField, value) != true)) {
                    this.BusinessDisplayedNameField = value;
                    this.RaisePropertyChanged("BusinessDisplayedName");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int BusinessLicenseID {
            get {
                return this.BusinessLicenseIDField;
            }
            set {
                if ((this.BusinessLicenseIDField.Equals(value) != true)) {
                    this.BusinessLicenseIDField = value;
                    this.RaisePropertyChanged("BusinessLicenseID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool CustomercareAudit {
            get {
                return this.CustomercareAuditField;
            }
            set {
                if ((this.CustomercareAuditField.Equals(value) != true)) {
                    this.CustomercareAuditField = value;
                    this.RaisePropertyChanged("CustomercareAudit");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool CustomercareCalculations {
            get {
                return this.CustomercareCalculationsField;
            }
            set {
                if ((this.CustomercareCalculationsField.Equals(value) != true)) {
                    this.CustomercareCalculationsField = value;
                    this.RaisePropertyChanged("CustomercareCalculations");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool CustomercareDissatisfaction {
            get {
                return this.CustomercareDissatisfactionField;
            }
            set {
                if ((this.CustomercareDissatisfactionField.Equals(value) != true)) {
                    this.CustomercareDissatisfactionField = value;
                    this.RaisePropertyChanged("CustomercareDissatisfaction");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool CustomercareNew {
            get {
                return this.CustomercareNewField;
            }
            set {
                if ((this.CustomercareNewField.Equals(value) != true)) {
                    this.CustomercareNewField = value;
                    this.RaisePropertyChanged("CustomercareNew");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime Date {
            get {
                return this.DateField;
            }
            set {
                if ((this.DateField.Equals(value) != true)) {
                    this.DateField = value;
                    this.RaisePropertyChanged("Date");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Guid DeviationGUID {
            get {
                return this.DeviationGUIDField;
            }
            set {
                if ((this.DeviationGUIDField.Equals(value) != true)) {
                    this.DeviationGUIDField = value;
                    this.RaisePropertyChanged("DeviationGUID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string EmployeeDisplayedName {
            get {
                return this.EmployeeDisplayedNameField;
            }
            set {
                if ((object.ReferenceEquals(this.EmployeeDisplayedNameField, value) != true)) {
                    this.EmployeeDisplayedNameField = value;
                    this.RaisePropertyChanged("EmployeeDisplayedName");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string EmployeeLicenseID {
            get {
                return this.EmployeeLicenseIDField;
            }
            set {
                if ((object.ReferenceEquals(this.EmployeeLicenseIDField, value) != true)) {
                    this.EmployeeLicenseIDField = value;
                    this.RaisePropertyChanged("EmployeeLicenseID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsCrownRootFracture {
            get {
                return this.EndodonticsCrownRootFractureField;
            }
            set {
                if ((this.EndodonticsCrownRootFractureField.Equals(value) != true)) {
                    this.EndodonticsCrownRootFractureField = value;
                    this.RaisePropertyChanged("EndodonticsCrownRootFracture");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsInstrumentFracture {
            get {
                return this.EndodonticsInstrumentFractureField;
            }
            set {
                if ((this.EndodonticsInstrumentFractureField.Equals(value) != true)) {
                    this.EndodonticsInstrumentFractureField = value;
                    this.RaisePropertyChanged("EndodonticsInstrumentFracture");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsPerforation {
            get {
                return this.EndodonticsPerforationField;
            }
            set {
                if ((this.EndodonticsPerforationField.Equals(value) != true)) {
                    this.EndodonticsPerforationField = value;
                    this.RaisePropertyChanged("EndodonticsPerforation");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsProvisoriumDislodged {
            get {
                return this.EndodonticsProvisoriumDislodgedField;
            }
            set {
                if ((this.EndodonticsProvisoriumDislodgedField.Equals(value) != true)) {
                    this.EndodonticsProvisoriumDislodgedField = value;
                    this.RaisePropertyChanged("EndodonticsProvisoriumDislodged");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsRootFillingExcess {
            get {
                return this.EndodonticsRootFillingExcessField;
            }
            set {
                if ((this.EndodonticsRootFillingExcessField.Equals(value) != true)) {
                    this.EndodonticsRootFillingExcessField = value;
                    this.RaisePropertyChanged("EndodonticsRootFillingExcess");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsShortRootfilling {
            get {
                return this.EndodonticsShortRootfillingField;
            }
            set {
                if ((this.EndodonticsShortRootfillingField.Equals(value) != true)) {
                    this.EndodonticsShortRootfillingField = value;
                    this.RaisePropertyChanged("EndodonticsShortRootfilling");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool EndodonticsSymptomatic {
            get {
                return this.EndodonticsSymptomaticField;
            }
            set {
                if ((this.EndodonticsSymptomaticField.Equals(value) != true)) {
                    this.EndodonticsSymptomaticField = value;
                    this.RaisePropertyChanged("EndodonticsSymptomatic");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool FillingDroppedFractured {
            get {
                return this.FillingDroppedFracturedField;
            }
            set {
                if ((this.FillingDroppedFracturedField.Equals(value) != true)) {
                    this.FillingDroppedFracturedField = value;
                    this.RaisePropertyChanged("FillingDroppedFractured");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool FillingGrinding {
            get {
                return this.FillingGrindingField;
            }
            set {
                if ((this.FillingGrindingField.Equals(value) != true)) {
                    this.FillingGrindingField = value;
                    this.RaisePropertyChanged("FillingGrinding");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool FillingHypersensibilityPercussion {
            get {
                return this.FillingHypersensibilityPercussionField;
            }
            set {
                if ((this.FillingHypersensibilityPercussionField.Equals(value) != true)) {
                    this.FillingHypersensibilityPercussionField = value;
                    this.RaisePropertyChanged("FillingHypersensibilityPercussion");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool FillingRemake {
            get {
                return this.FillingRemakeField;
            }
            set {
                if ((this.FillingRemakeField.Equals(value) != true)) {
                    this.FillingRemakeField = value;
                    this.RaisePropertyChanged("FillingRemake");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ItBackUp {
            get {
                return this.ItBackUpField;
            }
            set {
                if ((this.ItBackUpField.Equals(value) != true)) {
                    this.ItBackUpField = value;
                    this.RaisePropertyChanged("ItBackUp");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ItInfringementPrivacy {
            get {
                return this.ItInfringementPrivacyField;
            }
            set {
                if ((this.ItInfringementPrivacyField.Equals(value) != true)) {
                    this.ItInfringementPrivacyField = value;
                    this.RaisePropertyChanged("ItInfringementPrivacy");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ItSystemOutOfOrder {
            get {
                return this.ItSystemOutOfOrderField;
            }
            set {
                if ((this.ItSystemOutOfOrderField.Equals(value) != true)) {
                    this.ItSystemOutOfOrderField = value;
                    this.RaisePropertyChanged("ItSystemOutOfOrder");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool OrthodonticsCaries {
            get {
                return this.OrthodonticsCariesField;
            }
            set {
                if ((this.OrthodonticsCariesField.Equals(value) != true)) {
                    this.OrthodonticsCariesField = value;
                    this.RaisePropertyChanged("OrthodonticsCaries");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool OrthodonticsPulpaNecrosis {
            get {
                return this.OrthodonticsPulpaNecrosisField;
            }
            set {
                if ((this.OrthodonticsPulpaNecrosisField.Equals(value) != true)) {
                    this.OrthodonticsPulpaNecrosisField = value;
                    this.RaisePropertyChanged("OrthodonticsPulpaNecrosis");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool OrthodonticsRootResorption {
            get {
                return this.OrthodonticsRootResorptionField;
            }
            set {
                if ((this.OrthodonticsRootResorptionField.Equals(value) != true)) {
                    this.OrthodonticsRootResorptionField = value;
                    this.RaisePropertyChanged("OrthodonticsRootResorption");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool Other {
            get {
                return this.OtherField;
            }
            set {
                if ((this.OtherField.Equals(value) != true)) {
                    this.OtherField = value;
                    this.RaisePropertyChanged("Other");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int PatientCustomerNo {
            get {
                return this.PatientCustomerNoField;
            }
            set {
                if ((this.PatientCustomerNoField.Equals(value) != true)) {
                    this.PatientCustomerNoField = value;
                    this.RaisePropertyChanged("PatientCustomerNo");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PatientName {
            get {
                return this.PatientNameField;
            }
            set {
                if ((object.ReferenceEquals(this.PatientNameField, value) != true)) {
                    this.PatientNameField = value;
                    this.RaisePropertyChanged("PatientName");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PatientPersonalNo {
            get {
                return this.PatientPersonalNoField;
            }
            set {
                if ((object.ReferenceEquals(this.PatientPersonalNoField, value) != true)) {
                    this.PatientPersonalNoField = value;
                    this.RaisePropertyChanged("PatientPersonalNo");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool Pedodontics {
            get {
                return this.PedodonticsField;
            }
            set {
                if ((this.PedodonticsField.Equals(value) != true)) {
                    this.PedodonticsField = value;
                    this.RaisePropertyChanged("Pedodontics");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsDeliveryDentalLab {
            get {
                return this.ProstheticsDeliveryDentalLabField;
            }
            set {
                if ((this.ProstheticsDeliveryDentalLabField.Equals(value) != true)) {
                    this.ProstheticsDeliveryDentalLabField = value;
                    this.RaisePropertyChanged("ProstheticsDeliveryDentalLab");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsFitting {
            get {
                return this.ProstheticsFittingField;
            }
            set {
                if ((this.ProstheticsFittingField.Equals(value) != true)) {
                    this.ProstheticsFittingField = value;
                    this.RaisePropertyChanged("ProstheticsFitting");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsFracture {
            get {
                return this.ProstheticsFractureField;
            }
            set {
                if ((this.ProstheticsFractureField.Equals(value) != true)) {
                    this.ProstheticsFractureField = value;
                    this.RaisePropertyChanged("ProstheticsFracture");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsHypersensibilityPercussion {
            get {
                return this.ProstheticsHypersensibilityPercussionField;
            }
            set {
                if ((this.ProstheticsHypersensibilityPercussionField.Equals(value) != true)) {
                    this.ProstheticsHypersensibilityPercussionField = value;
                    this.RaisePropertyChanged("ProstheticsHypersensibilityPercussion");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsImpression {
            get {
                return this.ProstheticsImpressionField;
            }
            set {
                if ((this.ProstheticsImpressionField.Equals(value) != true)) {
                    this.ProstheticsImpressionField = value;
                    this.RaisePropertyChanged("ProstheticsImpression");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsProvisorium {
            get {
                return this.ProstheticsProvisoriumField;
            }
            set {
                if ((this.ProstheticsProvisoriumField.Equals(value) != true)) {
                    this.ProstheticsProvisoriumField = value;
                    this.RaisePropertyChanged("ProstheticsProvisorium");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool ProstheticsScan {
            get {
                return this.ProstheticsScanField;
            }
            set {
                if ((this.ProstheticsScanField.Equals(value) != true)) {
                    this.ProstheticsScanField = value;
                    this.RaisePropertyChanged("ProstheticsScan");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string StatusCode {
            get {
                return this.StatusCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.StatusCodeField, value) != true)) {
                    this.StatusCodeField = value;
                    this.RaisePropertyChanged("StatusCode");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool SurgeryParesthesia {
            get {
                return this.SurgeryParesthesiaField;
            }
            set {
                if ((this.SurgeryParesthesiaField.Equals(value) != true)) {
                    this.SurgeryParesthesiaField = value;
                    this.RaisePropertyChanged("SurgeryParesthesia");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool SurgeryPostOpSymptom {
            get {
                return this.SurgeryPostOpSymptomField;
            }
            set {
                if ((this.SurgeryPostOpSymptomField.Equals(value) != true)) {
                    this.SurgeryPostOpSymptomField = value;
                    this.RaisePropertyChanged("SurgeryPostOpSymptom");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool XrayCbct {
            get {
                return this.XrayCbctField;
            }
            set {
                if ((this.XrayCbctField.Equals(value) != true)) {
                    this.XrayCbctField = value;
                    this.RaisePropertyChanged("XrayCbct");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool XrayIo {
            get {
                return this.XrayIoField;
            }
            set {
                if ((this.XrayIoField.Equals(value) != true)) {
                    this.XrayIoField = value;
                    this.RaisePropertyChanged("XrayIo");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool XrayLostRadiograph {
            get {
                return this.XrayLostRadiographField;
            }
            set {
                if ((this.XrayLostRadiographField.Equals(value) != true)) {
                    this.XrayLostRadiographField = value;
                    this.RaisePropertyChanged("XrayLostRadiograph");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool XrayOpg {
            get {
                return this.XrayOpgField;
            }
            set {
                if ((this.XrayOpgField.Equals(value) != true)) {
                    this.XrayOpgField = value;
                    this.RaisePropertyChanged("XrayOpg");
                }
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}


namespace OPUS.BusinessLogic.DeviationService {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class DeviationClient : System.ServiceModel.ClientBase<IDeviation>, IDeviation {
        
        public DeviationClient() {
        }
        
        public DeviationClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public DeviationClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public DeviationClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public DeviationClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public void CreateDeviation(Deviation deviation) {
            base.Channel.CreateDeviation(deviation);
        }
        
        public DeviationView[] ListDeviations() {
            return base.Channel.ListDeviations();
        }
        
        public void AlterDeviation(Deviation deviation) {
            base.Channel.AlterDeviation(deviation);
        }
        
        public DeviationView GetDeviation(System.Guid deviationId) {
            return base.Channel.GetDeviation(deviationId);
        }
    }
}
