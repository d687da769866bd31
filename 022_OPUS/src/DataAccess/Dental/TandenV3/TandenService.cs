namespace OPUS.DataAccess.Dental.TandenV3 {
    using Microsoft.Web.Services3;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TandenBinding", Namespace="http://fk.se/tanden/wsdl")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AsyncResponseContentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitTreatmentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombination2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombinationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TandenMessageType))]
    public class TandenService : WebServicesClientProtocol {
        
        private System.Threading.SendOrPostCallback FKTVRegisterPatientOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVGetMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVTestConnectivityOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVTestRoundTripOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVReverseClaimv1OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSendAttachmentv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentSTBv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVStatisticalVisitv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVReverseClaimv2OperationCompleted;
        
        public TandenService() {
            this.Url = "https://ws.forsakringskassan.se/ws";
        }
        
        public TandenService(string url, int timeout) {
            this.Url = url;
            this.Timeout = timeout;
        }
        
        public event FKTVRegisterPatientCompletedEventHandler FKTVRegisterPatientCompleted;
        
        public event FKTVGetMessageCompletedEventHandler FKTVGetMessageCompleted;
        
        public event FKTVTestConnectivityCompletedEventHandler FKTVTestConnectivityCompleted;
        
        public event FKTVTestRoundTripCompletedEventHandler FKTVTestRoundTripCompleted;
        
        public event FKTVCheckPatientv2CompletedEventHandler FKTVCheckPatientv2Completed;
        
        public event FKTVSubmitClaimv2CompletedEventHandler FKTVSubmitClaimv2Completed;
        
        public event FKTVPreAssessmentClaimv2CompletedEventHandler FKTVPreAssessmentClaimv2Completed;
        
        public event FKTVValidateClaimv2CompletedEventHandler FKTVValidateClaimv2Completed;
        
        public event FKTVReverseClaimv1CompletedEventHandler FKTVReverseClaimv1Completed;
        
        public event FKTVSubscriptionDentalCarev2CompletedEventHandler FKTVSubscriptionDentalCarev2Completed;
        
        public event FKTVSendAttachmentv2CompletedEventHandler FKTVSendAttachmentv2Completed;
        
        public event FKTVCheckPatientv3CompletedEventHandler FKTVCheckPatientv3Completed;
        
        public event FKTVPreAssessmentClaimv3CompletedEventHandler FKTVPreAssessmentClaimv3Completed;
        
        public event FKTVPreAssessmentSTBv3CompletedEventHandler FKTVPreAssessmentSTBv3Completed;
        
        public event FKTVStatisticalVisitv3CompletedEventHandler FKTVStatisticalVisitv3Completed;
        
        public event FKTVSubmitClaimv3CompletedEventHandler FKTVSubmitClaimv3Completed;
        
        public event FKTVSubscriptionDentalCarev3CompletedEventHandler FKTVSubscriptionDentalCarev3Completed;
        
        public event FKTVValidateClaimv3CompletedEventHandler FKTVValidateClaimv3Completed;
        
        public event FKTVReverseClaimv2CompletedEventHandler FKTVReverseClaimv2Completed;
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/RegisterPatient", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.RegisterPatientResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public RegisterPatientResponseType FKTVRegisterPatient([System.Xml.Serialization.XmlElementAttribute("FK.TV.RegisterPatientRequest", Namespace="http://fk.se/SHS/xsd/tanden")] RegisterPatientRequestType FKTVRegisterPatientRequest) {
            object[] results = this.Invoke("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest});
            return ((RegisterPatientResponseType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVRegisterPatient(RegisterPatientRequestType FKTVRegisterPatientRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest}, callback, asyncState);
        }
        
        public RegisterPatientResponseType EndFKTVRegisterPatient(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RegisterPatientResponseType)(results[0]));
        }
        
        public void FKTVRegisterPatientAsync(RegisterPatientRequestType FKTVRegisterPatientRequest) {
            this.FKTVRegisterPatientAsync(FKTVRegisterPatientRequest, null);
        }
        
        public void FKTVRegisterPatientAsync(RegisterPatientRequestType FKTVRegisterPatientRequest, object userState) {
            if ((this.FKTVRegisterPatientOperationCompleted == null)) {
                this.FKTVRegisterPatientOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVRegisterPatientOperationCompleted);
            }
            this.InvokeAsync("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest}, this.FKTVRegisterPatientOperationCompleted, userState);
        }
        
        private void OnFKTVRegisterPatientOperationCompleted(object arg) {
            if ((this.FKTVRegisterPatientCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVRegisterPatientCompleted(this, new FKTVRegisterPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/GetMessage", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.GetMessageResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public GetMessageResponseType FKTVGetMessage([System.Xml.Serialization.XmlElementAttribute("FK.TV.GetMessageRequest", Namespace="http://fk.se/SHS/xsd/tanden")] GetMessageRequestType FKTVGetMessageRequest) {
            object[] results = this.Invoke("FKTVGetMessage", new object[] {
                        FKTVGetMessageRequest});
            return ((GetMessageResponseType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVGetMessage(GetMessageRequestType FKTVGetMessageRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVGetMessage", new object[] {
                        FKTVGetMessageRequest}, callback, asyncState);
        }
        
        public GetMessageResponseType EndFKTVGetMessage(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((GetMessageResponseType)(results[0]));
        }
        
        public void FKTVGetMessageAsync(GetMessageRequestType FKTVGetMessageRequest) {
            this.FKTVGetMessageAsync(FKTVGetMessageRequest, null);
        }
        
        public void FKTVGetMessageAsync(GetMessageRequestType FKTVGetMessageRequest, object userState) {
            if ((this.FKTVGetMessageOperationCompleted == null)) {
                this.FKTVGetMessageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVGetMessageOperationCompleted);
            }
            this.InvokeAsync("FKTVGetMessage", new object[] {
                        FKTVGetMessageRequest}, this.FKTVGetMessageOperationCompleted, userState);
        }
        
        private void OnFKTVGetMessageOperationCompleted(object arg) {
            if ((this.FKTVGetMessageCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVGetMessageCompleted(this, new FKTVGetMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/TestConnectivity", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.TestConnectivityResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public TestConnectivityResponseType FKTVTestConnectivity([System.Xml.Serialization.XmlElementAttribute("FK.TV.TestConnectivityRequest", Namespace="http://fk.se/SHS/xsd/tanden")] RequestType FKTVTestConnectivityRequest) {
            object[] results = this.Invoke("FKTVTestConnectivity", new object[] {
                        FKTVTestConnectivityRequest});
            return ((TestConnectivityResponseType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVTestConnectivity(RequestType FKTVTestConnectivityRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestConnectivity", new object[] {
                        FKTVTestConnectivityRequest}, callback, asyncState);
        }
        
        public TestConnectivityResponseType EndFKTVTestConnectivity(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TestConnectivityResponseType)(results[0]));
        }
        
        public void FKTVTestConnectivityAsync(RequestType FKTVTestConnectivityRequest) {
            this.FKTVTestConnectivityAsync(FKTVTestConnectivityRequest, null);
        }
        
        public void FKTVTestConnectivityAsync(RequestType FKTVTestConnectivityRequest, object userState) {
            if ((this.FKTVTestConnectivityOperationCompleted == null)) {
                this.FKTVTestConnectivityOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVTestConnectivityOperationCompleted);
            }
            this.InvokeAsync("FKTVTestConnectivity", new object[] {
                        FKTVTestConnectivityRequest}, this.FKTVTestConnectivityOperationCompleted, userState);
        }
        
        private void OnFKTVTestConnectivityOperationCompleted(object arg) {
            if ((this.FKTVTestConnectivityCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVTestConnectivityCompleted(this, new FKTVTestConnectivityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/TestRoundTrip", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVTestRoundTrip([System.Xml.Serialization.XmlElementAttribute("FK.TV.TestRoundTripRequest", Namespace="http://fk.se/SHS/xsd/tanden")] TestRoundTripRequestType FKTVTestRoundTripRequest) {
            object[] results = this.Invoke("FKTVTestRoundTrip", new object[] {
                        FKTVTestRoundTripRequest});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVTestRoundTrip(TestRoundTripRequestType FKTVTestRoundTripRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestRoundTrip", new object[] {
                        FKTVTestRoundTripRequest}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVTestRoundTrip(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVTestRoundTripAsync(TestRoundTripRequestType FKTVTestRoundTripRequest) {
            this.FKTVTestRoundTripAsync(FKTVTestRoundTripRequest, null);
        }
        
        public void FKTVTestRoundTripAsync(TestRoundTripRequestType FKTVTestRoundTripRequest, object userState) {
            if ((this.FKTVTestRoundTripOperationCompleted == null)) {
                this.FKTVTestRoundTripOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVTestRoundTripOperationCompleted);
            }
            this.InvokeAsync("FKTVTestRoundTrip", new object[] {
                        FKTVTestRoundTripRequest}, this.FKTVTestRoundTripOperationCompleted, userState);
        }
        
        private void OnFKTVTestRoundTripOperationCompleted(object arg) {
            if ((this.FKTVTestRoundTripCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVTestRoundTripCompleted(this, new FKTVTestRoundTripCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v2", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse2Type FKTVCheckPatientv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequestType FKTVCheckPatientRequestv2) {
            object[] results = this.Invoke("FKTVCheckPatientv2", new object[] {
                        FKTVCheckPatientRequestv2});
            return ((CheckPatientResponse2Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVCheckPatientv2(CheckPatientRequestType FKTVCheckPatientRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv2", new object[] {
                        FKTVCheckPatientRequestv2}, callback, asyncState);
        }
        
        public CheckPatientResponse2Type EndFKTVCheckPatientv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse2Type)(results[0]));
        }
        
        public void FKTVCheckPatientv2Async(CheckPatientRequestType FKTVCheckPatientRequestv2) {
            this.FKTVCheckPatientv2Async(FKTVCheckPatientRequestv2, null);
        }
        
        public void FKTVCheckPatientv2Async(CheckPatientRequestType FKTVCheckPatientRequestv2, object userState) {
            if ((this.FKTVCheckPatientv2OperationCompleted == null)) {
                this.FKTVCheckPatientv2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientv2OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv2", new object[] {
                        FKTVCheckPatientRequestv2}, this.FKTVCheckPatientv2OperationCompleted, userState);
        }
        
        private void OnFKTVCheckPatientv2OperationCompleted(object arg) {
            if ((this.FKTVCheckPatientv2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientv2Completed(this, new FKTVCheckPatientv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequestType FKTVSubmitClaimRequestv2) {
            object[] results = this.Invoke("FKTVSubmitClaimv2", new object[] {
                        FKTVSubmitClaimRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubmitClaimv2(FullClaimRequestType FKTVSubmitClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv2", new object[] {
                        FKTVSubmitClaimRequestv2}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubmitClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubmitClaimv2Async(FullClaimRequestType FKTVSubmitClaimRequestv2) {
            this.FKTVSubmitClaimv2Async(FKTVSubmitClaimRequestv2, null);
        }
        
        public void FKTVSubmitClaimv2Async(FullClaimRequestType FKTVSubmitClaimRequestv2, object userState) {
            if ((this.FKTVSubmitClaimv2OperationCompleted == null)) {
                this.FKTVSubmitClaimv2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubmitClaimv2OperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaimv2", new object[] {
                        FKTVSubmitClaimRequestv2}, this.FKTVSubmitClaimv2OperationCompleted, userState);
        }
        
        private void OnFKTVSubmitClaimv2OperationCompleted(object arg) {
            if ((this.FKTVSubmitClaimv2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubmitClaimv2Completed(this, new FKTVSubmitClaimv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv2", new object[] {
                        FKTVPreAssessmentClaimRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv2(PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv2", new object[] {
                        FKTVPreAssessmentClaimRequestv2}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVPreAssessmentClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVPreAssessmentClaimv2Async(PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2) {
            this.FKTVPreAssessmentClaimv2Async(FKTVPreAssessmentClaimRequestv2, null);
        }
        
        public void FKTVPreAssessmentClaimv2Async(PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2, object userState) {
            if ((this.FKTVPreAssessmentClaimv2OperationCompleted == null)) {
                this.FKTVPreAssessmentClaimv2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentClaimv2OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentClaimv2", new object[] {
                        FKTVPreAssessmentClaimRequestv2}, this.FKTVPreAssessmentClaimv2OperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentClaimv2OperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentClaimv2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentClaimv2Completed(this, new FKTVPreAssessmentClaimv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v2", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse2Type FKTVValidateClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequestType FKTVValidateClaimRequestv2) {
            object[] results = this.Invoke("FKTVValidateClaimv2", new object[] {
                        FKTVValidateClaimRequestv2});
            return ((ValidateClaimResponse2Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVValidateClaimv2(FullClaimRequestType FKTVValidateClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv2", new object[] {
                        FKTVValidateClaimRequestv2}, callback, asyncState);
        }
        
        public ValidateClaimResponse2Type EndFKTVValidateClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse2Type)(results[0]));
        }
        
        public void FKTVValidateClaimv2Async(FullClaimRequestType FKTVValidateClaimRequestv2) {
            this.FKTVValidateClaimv2Async(FKTVValidateClaimRequestv2, null);
        }
        
        public void FKTVValidateClaimv2Async(FullClaimRequestType FKTVValidateClaimRequestv2, object userState) {
            if ((this.FKTVValidateClaimv2OperationCompleted == null)) {
                this.FKTVValidateClaimv2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVValidateClaimv2OperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaimv2", new object[] {
                        FKTVValidateClaimRequestv2}, this.FKTVValidateClaimv2OperationCompleted, userState);
        }
        
        private void OnFKTVValidateClaimv2OperationCompleted(object arg) {
            if ((this.FKTVValidateClaimv2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVValidateClaimv2Completed(this, new FKTVValidateClaimv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ReverseClaim1", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVReverseClaimv1([System.Xml.Serialization.XmlElementAttribute("FK.TV.ReverseClaimRequest.v1", Namespace="http://fk.se/SHS/xsd/tanden")] ReverseClaimRequestType FKTVReverseClaimRequestv1) {
            object[] results = this.Invoke("FKTVReverseClaimv1", new object[] {
                        FKTVReverseClaimRequestv1});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVReverseClaimv1(ReverseClaimRequestType FKTVReverseClaimRequestv1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVReverseClaimv1", new object[] {
                        FKTVReverseClaimRequestv1}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVReverseClaimv1(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVReverseClaimv1Async(ReverseClaimRequestType FKTVReverseClaimRequestv1) {
            this.FKTVReverseClaimv1Async(FKTVReverseClaimRequestv1, null);
        }
        
        public void FKTVReverseClaimv1Async(ReverseClaimRequestType FKTVReverseClaimRequestv1, object userState) {
            if ((this.FKTVReverseClaimv1OperationCompleted == null)) {
                this.FKTVReverseClaimv1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVReverseClaimv1OperationCompleted);
            }
            this.InvokeAsync("FKTVReverseClaimv1", new object[] {
                        FKTVReverseClaimRequestv1}, this.FKTVReverseClaimv1OperationCompleted, userState);
        }
        
        private void OnFKTVReverseClaimv1OperationCompleted(object arg) {
            if ((this.FKTVReverseClaimv1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVReverseClaimv1Completed(this, new FKTVReverseClaimv1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev2([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v2", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev2", new object[] {
                        FKTVSubscriptionDentalCareNotificationv2});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev2(SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev2", new object[] {
                        FKTVSubscriptionDentalCareNotificationv2}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubscriptionDentalCarev2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubscriptionDentalCarev2Async(SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2) {
            this.FKTVSubscriptionDentalCarev2Async(FKTVSubscriptionDentalCareNotificationv2, null);
        }
        
        public void FKTVSubscriptionDentalCarev2Async(SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2, object userState) {
            if ((this.FKTVSubscriptionDentalCarev2OperationCompleted == null)) {
                this.FKTVSubscriptionDentalCarev2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubscriptionDentalCarev2OperationCompleted);
            }
            this.InvokeAsync("FKTVSubscriptionDentalCarev2", new object[] {
                        FKTVSubscriptionDentalCareNotificationv2}, this.FKTVSubscriptionDentalCarev2OperationCompleted, userState);
        }
        
        private void OnFKTVSubscriptionDentalCarev2OperationCompleted(object arg) {
            if ((this.FKTVSubscriptionDentalCarev2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubscriptionDentalCarev2Completed(this, new FKTVSubscriptionDentalCarev2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SendAttachment2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSendAttachmentv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.SendAttachmentRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] SendAttachmentRequest2Type FKTVSendAttachmentRequestv2) {
            object[] results = this.Invoke("FKTVSendAttachmentv2", new object[] {
                        FKTVSendAttachmentRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSendAttachmentv2(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSendAttachmentv2", new object[] {
                        FKTVSendAttachmentRequestv2}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSendAttachmentv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSendAttachmentv2Async(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2) {
            this.FKTVSendAttachmentv2Async(FKTVSendAttachmentRequestv2, null);
        }
        
        public void FKTVSendAttachmentv2Async(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2, object userState) {
            if ((this.FKTVSendAttachmentv2OperationCompleted == null)) {
                this.FKTVSendAttachmentv2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSendAttachmentv2OperationCompleted);
            }
            this.InvokeAsync("FKTVSendAttachmentv2", new object[] {
                        FKTVSendAttachmentRequestv2}, this.FKTVSendAttachmentv2OperationCompleted, userState);
        }
        
        private void OnFKTVSendAttachmentv2OperationCompleted(object arg) {
            if ((this.FKTVSendAttachmentv2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSendAttachmentv2Completed(this, new FKTVSendAttachmentv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v3", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse3Type FKTVCheckPatientv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv3) {
            object[] results = this.Invoke("FKTVCheckPatientv3", new object[] {
                        FKTVCheckPatientRequestv3});
            return ((CheckPatientResponse3Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVCheckPatientv3(CheckPatientRequest3Type FKTVCheckPatientRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv3", new object[] {
                        FKTVCheckPatientRequestv3}, callback, asyncState);
        }
        
        public CheckPatientResponse3Type EndFKTVCheckPatientv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse3Type)(results[0]));
        }
        
        public void FKTVCheckPatientv3Async(CheckPatientRequest3Type FKTVCheckPatientRequestv3) {
            this.FKTVCheckPatientv3Async(FKTVCheckPatientRequestv3, null);
        }
        
        public void FKTVCheckPatientv3Async(CheckPatientRequest3Type FKTVCheckPatientRequestv3, object userState) {
            if ((this.FKTVCheckPatientv3OperationCompleted == null)) {
                this.FKTVCheckPatientv3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientv3OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv3", new object[] {
                        FKTVCheckPatientRequestv3}, this.FKTVCheckPatientv3OperationCompleted, userState);
        }
        
        private void OnFKTVCheckPatientv3OperationCompleted(object arg) {
            if ((this.FKTVCheckPatientv3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientv3Completed(this, new FKTVCheckPatientv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv3", new object[] {
                        FKTVPreAssessmentClaimRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv3(PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv3", new object[] {
                        FKTVPreAssessmentClaimRequestv3}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVPreAssessmentClaimv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVPreAssessmentClaimv3Async(PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3) {
            this.FKTVPreAssessmentClaimv3Async(FKTVPreAssessmentClaimRequestv3, null);
        }
        
        public void FKTVPreAssessmentClaimv3Async(PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3, object userState) {
            if ((this.FKTVPreAssessmentClaimv3OperationCompleted == null)) {
                this.FKTVPreAssessmentClaimv3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentClaimv3OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentClaimv3", new object[] {
                        FKTVPreAssessmentClaimRequestv3}, this.FKTVPreAssessmentClaimv3OperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentClaimv3OperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentClaimv3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentClaimv3Completed(this, new FKTVPreAssessmentClaimv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentSTB3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentSTBv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentSTBRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            object[] results = this.Invoke("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVPreAssessmentSTBv3(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVPreAssessmentSTBv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVPreAssessmentSTBv3Async(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            this.FKTVPreAssessmentSTBv3Async(FKTVPreAssessmentSTBRequestv3, null);
        }
        
        public void FKTVPreAssessmentSTBv3Async(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3, object userState) {
            if ((this.FKTVPreAssessmentSTBv3OperationCompleted == null)) {
                this.FKTVPreAssessmentSTBv3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentSTBv3OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3}, this.FKTVPreAssessmentSTBv3OperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentSTBv3OperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentSTBv3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentSTBv3Completed(this, new FKTVPreAssessmentSTBv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/StatisticalVisit3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVStatisticalVisitv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.StatisticalVisitRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3) {
            object[] results = this.Invoke("FKTVStatisticalVisitv3", new object[] {
                        FKTVStatisticalVisitRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVStatisticalVisitv3(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVStatisticalVisitv3", new object[] {
                        FKTVStatisticalVisitRequestv3}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVStatisticalVisitv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVStatisticalVisitv3Async(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3) {
            this.FKTVStatisticalVisitv3Async(FKTVStatisticalVisitRequestv3, null);
        }
        
        public void FKTVStatisticalVisitv3Async(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3, object userState) {
            if ((this.FKTVStatisticalVisitv3OperationCompleted == null)) {
                this.FKTVStatisticalVisitv3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVStatisticalVisitv3OperationCompleted);
            }
            this.InvokeAsync("FKTVStatisticalVisitv3", new object[] {
                        FKTVStatisticalVisitRequestv3}, this.FKTVStatisticalVisitv3OperationCompleted, userState);
        }
        
        private void OnFKTVStatisticalVisitv3OperationCompleted(object arg) {
            if ((this.FKTVStatisticalVisitv3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVStatisticalVisitv3Completed(this, new FKTVStatisticalVisitv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest3Type FKTVSubmitClaimRequestv3) {
            object[] results = this.Invoke("FKTVSubmitClaimv3", new object[] {
                        FKTVSubmitClaimRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubmitClaimv3(FullClaimRequest3Type FKTVSubmitClaimRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv3", new object[] {
                        FKTVSubmitClaimRequestv3}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubmitClaimv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubmitClaimv3Async(FullClaimRequest3Type FKTVSubmitClaimRequestv3) {
            this.FKTVSubmitClaimv3Async(FKTVSubmitClaimRequestv3, null);
        }
        
        public void FKTVSubmitClaimv3Async(FullClaimRequest3Type FKTVSubmitClaimRequestv3, object userState) {
            if ((this.FKTVSubmitClaimv3OperationCompleted == null)) {
                this.FKTVSubmitClaimv3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubmitClaimv3OperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaimv3", new object[] {
                        FKTVSubmitClaimRequestv3}, this.FKTVSubmitClaimv3OperationCompleted, userState);
        }
        
        private void OnFKTVSubmitClaimv3OperationCompleted(object arg) {
            if ((this.FKTVSubmitClaimv3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubmitClaimv3Completed(this, new FKTVSubmitClaimv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev3([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v3", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev3", new object[] {
                        FKTVSubscriptionDentalCareNotificationv3});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev3(SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev3", new object[] {
                        FKTVSubscriptionDentalCareNotificationv3}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubscriptionDentalCarev3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubscriptionDentalCarev3Async(SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3) {
            this.FKTVSubscriptionDentalCarev3Async(FKTVSubscriptionDentalCareNotificationv3, null);
        }
        
        public void FKTVSubscriptionDentalCarev3Async(SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3, object userState) {
            if ((this.FKTVSubscriptionDentalCarev3OperationCompleted == null)) {
                this.FKTVSubscriptionDentalCarev3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubscriptionDentalCarev3OperationCompleted);
            }
            this.InvokeAsync("FKTVSubscriptionDentalCarev3", new object[] {
                        FKTVSubscriptionDentalCareNotificationv3}, this.FKTVSubscriptionDentalCarev3OperationCompleted, userState);
        }
        
        private void OnFKTVSubscriptionDentalCarev3OperationCompleted(object arg) {
            if ((this.FKTVSubscriptionDentalCarev3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubscriptionDentalCarev3Completed(this, new FKTVSubscriptionDentalCarev3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v3", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse3Type FKTVValidateClaimv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest3Type FKTVValidateClaimRequestv3) {
            object[] results = this.Invoke("FKTVValidateClaimv3", new object[] {
                        FKTVValidateClaimRequestv3});
            return ((ValidateClaimResponse3Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVValidateClaimv3(FullClaimRequest3Type FKTVValidateClaimRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv3", new object[] {
                        FKTVValidateClaimRequestv3}, callback, asyncState);
        }
        
        public ValidateClaimResponse3Type EndFKTVValidateClaimv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse3Type)(results[0]));
        }
        
        public void FKTVValidateClaimv3Async(FullClaimRequest3Type FKTVValidateClaimRequestv3) {
            this.FKTVValidateClaimv3Async(FKTVValidateClaimRequestv3, null);
        }
        
        public void FKTVValidateClaimv3Async(FullClaimRequest3Type FKTVValidateClaimRequestv3, object userState) {
            if ((this.FKTVValidateClaimv3OperationCompleted == null)) {
                this.FKTVValidateClaimv3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVValidateClaimv3OperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaimv3", new object[] {
                        FKTVValidateClaimRequestv3}, this.FKTVValidateClaimv3OperationCompleted, userState);
        }
        
        private void OnFKTVValidateClaimv3OperationCompleted(object arg) {
            if ((this.FKTVValidateClaimv3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVValidateClaimv3Completed(this, new FKTVValidateClaimv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ReverseClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVReverseClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.ReverseClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            object[] results = this.Invoke("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVReverseClaimv2(ReverseClaimRequestType FKTVReverseClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVReverseClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVReverseClaimv2Async(ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            this.FKTVReverseClaimv2Async(FKTVReverseClaimRequestv2, null);
        }
        
        public void FKTVReverseClaimv2Async(ReverseClaimRequestType FKTVReverseClaimRequestv2, object userState) {
            if ((this.FKTVReverseClaimv2OperationCompleted == null)) {
                this.FKTVReverseClaimv2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVReverseClaimv2OperationCompleted);
            }
            this.InvokeAsync("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2}, this.FKTVReverseClaimv2OperationCompleted, userState);
        }
        
        private void OnFKTVReverseClaimv2OperationCompleted(object arg) {
            if ((this.FKTVReverseClaimv2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVReverseClaimv2Completed(this, new FKTVReverseClaimv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
