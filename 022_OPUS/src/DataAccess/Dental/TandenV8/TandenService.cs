namespace OPUS.DataAccess.Dental.TandenV8 {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TandenBinding", Namespace="http://fk.se/tanden/wsdl")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AsyncResponseContentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitTreatmentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombination4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TandenMessageType))]
    public class TandenService : Microsoft.Web.Services3.WebServicesClientProtocol {
        
        private System.Threading.SendOrPostCallback FKTVRegisterPatientOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVGetMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVTestConnectivityOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVTestRoundTripOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSendAttachmentv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentSTBv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentSTBv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVStatisticalVisitv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVReverseClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv6OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv6OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv6OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv7OperationCompleted;
        
        /// <remarks/>
        public TandenService() {
            this.Url = "https://ws.forsakringskassan.se/ws";
            OPUS.BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
        }
        
        public TandenService(string url, int timeout) {
            this.Url = url;
            this.Timeout = timeout;
            OPUS.BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
        }
        
        /// <remarks/>
        public event FKTVRegisterPatientCompletedEventHandler FKTVRegisterPatientCompleted;
        
        /// <remarks/>
        public event FKTVGetMessageCompletedEventHandler FKTVGetMessageCompleted;
        
        /// <remarks/>
        public event FKTVTestConnectivityCompletedEventHandler FKTVTestConnectivityCompleted;
        
        /// <remarks/>
        public event FKTVTestRoundTripCompletedEventHandler FKTVTestRoundTripCompleted;
        
        /// <remarks/>
        public event FKTVSendAttachmentv2CompletedEventHandler FKTVSendAttachmentv2Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentSTBv3CompletedEventHandler FKTVPreAssessmentSTBv3Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentSTBv4CompletedEventHandler FKTVPreAssessmentSTBv4Completed;
        
        /// <remarks/>
        public event FKTVStatisticalVisitv3CompletedEventHandler FKTVStatisticalVisitv3Completed;
        
        /// <remarks/>
        public event FKTVReverseClaimv2CompletedEventHandler FKTVReverseClaimv2Completed;
        
        /// <remarks/>
        public event FKTVSubscriptionDentalCarev4CompletedEventHandler FKTVSubscriptionDentalCarev4Completed;
        
        /// <remarks/>
        public event FKTVSubscriptionDentalCarev5CompletedEventHandler FKTVSubscriptionDentalCarev5Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv4CompletedEventHandler FKTVSubmitClaimv4Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv5CompletedEventHandler FKTVSubmitClaimv5Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv6CompletedEventHandler FKTVSubmitClaimv6Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentClaimv4CompletedEventHandler FKTVPreAssessmentClaimv4Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentClaimv5CompletedEventHandler FKTVPreAssessmentClaimv5Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv4CompletedEventHandler FKTVValidateClaimv4Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv5CompletedEventHandler FKTVValidateClaimv5Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv6CompletedEventHandler FKTVValidateClaimv6Completed;
        
        /// <remarks/>
        public event FKTVCheckPatientv5CompletedEventHandler FKTVCheckPatientv5Completed;
        
        /// <remarks/>
        public event FKTVCheckPatientv6CompletedEventHandler FKTVCheckPatientv6Completed;
        
        /// <remarks/>
        public event FKTVCheckPatientv7CompletedEventHandler FKTVCheckPatientv7Completed;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/RegisterPatient", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.RegisterPatientResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public RegisterPatientResponseType FKTVRegisterPatient([System.Xml.Serialization.XmlElementAttribute("FK.TV.RegisterPatientRequest", Namespace="http://fk.se/SHS/xsd/tanden")] RegisterPatientRequestType FKTVRegisterPatientRequest) {
            object[] results = this.Invoke("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest});
            return ((RegisterPatientResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVRegisterPatient(RegisterPatientRequestType FKTVRegisterPatientRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public RegisterPatientResponseType EndFKTVRegisterPatient(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RegisterPatientResponseType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVRegisterPatientAsync(RegisterPatientRequestType FKTVRegisterPatientRequest) {
            this.FKTVRegisterPatientAsync(FKTVRegisterPatientRequest, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/GetMessage", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.GetMessageResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public GetMessageResponseType FKTVGetMessage([System.Xml.Serialization.XmlElementAttribute("FK.TV.GetMessageRequest", Namespace="http://fk.se/SHS/xsd/tanden")] GetMessageRequestType FKTVGetMessageRequest) {
            object[] results = this.Invoke("FKTVGetMessage", new object[] {
                        FKTVGetMessageRequest});
            return ((GetMessageResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVGetMessage(GetMessageRequestType FKTVGetMessageRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVGetMessage", new object[] {
                        FKTVGetMessageRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public GetMessageResponseType EndFKTVGetMessage(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((GetMessageResponseType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVGetMessageAsync(GetMessageRequestType FKTVGetMessageRequest) {
            this.FKTVGetMessageAsync(FKTVGetMessageRequest, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/TestConnectivity", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.TestConnectivityResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public TestConnectivityResponseType FKTVTestConnectivity([System.Xml.Serialization.XmlElementAttribute("FK.TV.TestConnectivityRequest", Namespace="http://fk.se/SHS/xsd/tanden")] RequestType FKTVTestConnectivityRequest) {
            object[] results = this.Invoke("FKTVTestConnectivity", new object[] {
                        FKTVTestConnectivityRequest});
            return ((TestConnectivityResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVTestConnectivity(RequestType FKTVTestConnectivityRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestConnectivity", new object[] {
                        FKTVTestConnectivityRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public TestConnectivityResponseType EndFKTVTestConnectivity(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((TestConnectivityResponseType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVTestConnectivityAsync(RequestType FKTVTestConnectivityRequest) {
            this.FKTVTestConnectivityAsync(FKTVTestConnectivityRequest, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/TestRoundTrip", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVTestRoundTrip([System.Xml.Serialization.XmlElementAttribute("FK.TV.TestRoundTripRequest", Namespace="http://fk.se/SHS/xsd/tanden")] TestRoundTripRequestType FKTVTestRoundTripRequest) {
            object[] results = this.Invoke("FKTVTestRoundTrip", new object[] {
                        FKTVTestRoundTripRequest});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVTestRoundTrip(TestRoundTripRequestType FKTVTestRoundTripRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestRoundTrip", new object[] {
                        FKTVTestRoundTripRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVTestRoundTrip(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVTestRoundTripAsync(TestRoundTripRequestType FKTVTestRoundTripRequest) {
            this.FKTVTestRoundTripAsync(FKTVTestRoundTripRequest, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SendAttachment2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSendAttachmentv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.SendAttachmentRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] SendAttachmentRequest2Type FKTVSendAttachmentRequestv2) {
            object[] results = this.Invoke("FKTVSendAttachmentv2", new object[] {
                        FKTVSendAttachmentRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSendAttachmentv2(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSendAttachmentv2", new object[] {
                        FKTVSendAttachmentRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSendAttachmentv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSendAttachmentv2Async(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2) {
            this.FKTVSendAttachmentv2Async(FKTVSendAttachmentRequestv2, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentSTB3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentSTBv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentSTBRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            object[] results = this.Invoke("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentSTBv3(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentSTBv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentSTBv3Async(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            this.FKTVPreAssessmentSTBv3Async(FKTVPreAssessmentSTBRequestv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentSTB4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentSTBv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentSTBRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentSTBRequest4Type FKTVPreAssessmentSTBRequestv4) {
            object[] results = this.Invoke("FKTVPreAssessmentSTBv4", new object[] {
                        FKTVPreAssessmentSTBRequestv4});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentSTBv4(PreAssessmentSTBRequest4Type FKTVPreAssessmentSTBRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentSTBv4", new object[] {
                        FKTVPreAssessmentSTBRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentSTBv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentSTBv4Async(PreAssessmentSTBRequest4Type FKTVPreAssessmentSTBRequestv4) {
            this.FKTVPreAssessmentSTBv4Async(FKTVPreAssessmentSTBRequestv4, null);
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentSTBv4Async(PreAssessmentSTBRequest4Type FKTVPreAssessmentSTBRequestv4, object userState) {
            if ((this.FKTVPreAssessmentSTBv4OperationCompleted == null)) {
                this.FKTVPreAssessmentSTBv4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentSTBv4OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentSTBv4", new object[] {
                        FKTVPreAssessmentSTBRequestv4}, this.FKTVPreAssessmentSTBv4OperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentSTBv4OperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentSTBv4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentSTBv4Completed(this, new FKTVPreAssessmentSTBv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/StatisticalVisit3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVStatisticalVisitv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.StatisticalVisitRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3) {
            object[] results = this.Invoke("FKTVStatisticalVisitv3", new object[] {
                        FKTVStatisticalVisitRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVStatisticalVisitv3(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVStatisticalVisitv3", new object[] {
                        FKTVStatisticalVisitRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVStatisticalVisitv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVStatisticalVisitv3Async(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3) {
            this.FKTVStatisticalVisitv3Async(FKTVStatisticalVisitRequestv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ReverseClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVReverseClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.ReverseClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            object[] results = this.Invoke("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVReverseClaimv2(ReverseClaimRequestType FKTVReverseClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVReverseClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVReverseClaimv2Async(ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            this.FKTVReverseClaimv2Async(FKTVReverseClaimRequestv2, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev4([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v4", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev4", new object[] {
                        FKTVSubscriptionDentalCareNotificationv4});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev4(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev4", new object[] {
                        FKTVSubscriptionDentalCareNotificationv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubscriptionDentalCarev4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCarev4Async(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4) {
            this.FKTVSubscriptionDentalCarev4Async(FKTVSubscriptionDentalCareNotificationv4, null);
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCarev4Async(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4, object userState) {
            if ((this.FKTVSubscriptionDentalCarev4OperationCompleted == null)) {
                this.FKTVSubscriptionDentalCarev4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubscriptionDentalCarev4OperationCompleted);
            }
            this.InvokeAsync("FKTVSubscriptionDentalCarev4", new object[] {
                        FKTVSubscriptionDentalCareNotificationv4}, this.FKTVSubscriptionDentalCarev4OperationCompleted, userState);
        }
        
        private void OnFKTVSubscriptionDentalCarev4OperationCompleted(object arg) {
            if ((this.FKTVSubscriptionDentalCarev4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubscriptionDentalCarev4Completed(this, new FKTVSubscriptionDentalCarev4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev5([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v5", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest5Type FKTVSubscriptionDentalCareNotificationv5) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev5", new object[] {
                        FKTVSubscriptionDentalCareNotificationv5});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev5(SubscriptionDentalCareNotificationRequest5Type FKTVSubscriptionDentalCareNotificationv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev5", new object[] {
                        FKTVSubscriptionDentalCareNotificationv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubscriptionDentalCarev5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCarev5Async(SubscriptionDentalCareNotificationRequest5Type FKTVSubscriptionDentalCareNotificationv5) {
            this.FKTVSubscriptionDentalCarev5Async(FKTVSubscriptionDentalCareNotificationv5, null);
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCarev5Async(SubscriptionDentalCareNotificationRequest5Type FKTVSubscriptionDentalCareNotificationv5, object userState) {
            if ((this.FKTVSubscriptionDentalCarev5OperationCompleted == null)) {
                this.FKTVSubscriptionDentalCarev5OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubscriptionDentalCarev5OperationCompleted);
            }
            this.InvokeAsync("FKTVSubscriptionDentalCarev5", new object[] {
                        FKTVSubscriptionDentalCareNotificationv5}, this.FKTVSubscriptionDentalCarev5OperationCompleted, userState);
        }
        
        private void OnFKTVSubscriptionDentalCarev5OperationCompleted(object arg) {
            if ((this.FKTVSubscriptionDentalCarev5Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubscriptionDentalCarev5Completed(this, new FKTVSubscriptionDentalCarev5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest4Type FKTVSubmitClaimRequestv4) {
            object[] results = this.Invoke("FKTVSubmitClaimv4", new object[] {
                        FKTVSubmitClaimRequestv4});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv4(FullClaimRequest4Type FKTVSubmitClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv4", new object[] {
                        FKTVSubmitClaimRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv4Async(FullClaimRequest4Type FKTVSubmitClaimRequestv4) {
            this.FKTVSubmitClaimv4Async(FKTVSubmitClaimRequestv4, null);
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv4Async(FullClaimRequest4Type FKTVSubmitClaimRequestv4, object userState) {
            if ((this.FKTVSubmitClaimv4OperationCompleted == null)) {
                this.FKTVSubmitClaimv4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubmitClaimv4OperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaimv4", new object[] {
                        FKTVSubmitClaimRequestv4}, this.FKTVSubmitClaimv4OperationCompleted, userState);
        }
        
        private void OnFKTVSubmitClaimv4OperationCompleted(object arg) {
            if ((this.FKTVSubmitClaimv4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubmitClaimv4Completed(this, new FKTVSubmitClaimv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest5Type FKTVSubmitClaimRequestv5) {
            object[] results = this.Invoke("FKTVSubmitClaimv5", new object[] {
                        FKTVSubmitClaimRequestv5});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv5(FullClaimRequest5Type FKTVSubmitClaimRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv5", new object[] {
                        FKTVSubmitClaimRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv5Async(FullClaimRequest5Type FKTVSubmitClaimRequestv5) {
            this.FKTVSubmitClaimv5Async(FKTVSubmitClaimRequestv5, null);
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv5Async(FullClaimRequest5Type FKTVSubmitClaimRequestv5, object userState) {
            if ((this.FKTVSubmitClaimv5OperationCompleted == null)) {
                this.FKTVSubmitClaimv5OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubmitClaimv5OperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaimv5", new object[] {
                        FKTVSubmitClaimRequestv5}, this.FKTVSubmitClaimv5OperationCompleted, userState);
        }
        
        private void OnFKTVSubmitClaimv5OperationCompleted(object arg) {
            if ((this.FKTVSubmitClaimv5Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubmitClaimv5Completed(this, new FKTVSubmitClaimv5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim6", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv6([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v6", Namespace="http://fk.se/SHS/xsd/tanden")] SubmitClaimRequest6Type FKTVSubmitClaimRequestv6) {
            object[] results = this.Invoke("FKTVSubmitClaimv6", new object[] {
                        FKTVSubmitClaimRequestv6});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv6(SubmitClaimRequest6Type FKTVSubmitClaimRequestv6, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv6", new object[] {
                        FKTVSubmitClaimRequestv6}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv6(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv6Async(SubmitClaimRequest6Type FKTVSubmitClaimRequestv6) {
            this.FKTVSubmitClaimv6Async(FKTVSubmitClaimRequestv6, null);
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv6Async(SubmitClaimRequest6Type FKTVSubmitClaimRequestv6, object userState) {
            if ((this.FKTVSubmitClaimv6OperationCompleted == null)) {
                this.FKTVSubmitClaimv6OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubmitClaimv6OperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaimv6", new object[] {
                        FKTVSubmitClaimRequestv6}, this.FKTVSubmitClaimv6OperationCompleted, userState);
        }
        
        private void OnFKTVSubmitClaimv6OperationCompleted(object arg) {
            if ((this.FKTVSubmitClaimv6Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubmitClaimv6Completed(this, new FKTVSubmitClaimv6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv4(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimv4Async(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            this.FKTVPreAssessmentClaimv4Async(FKTVPreAssessmentClaimRequestv4, null);
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimv4Async(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4, object userState) {
            if ((this.FKTVPreAssessmentClaimv4OperationCompleted == null)) {
                this.FKTVPreAssessmentClaimv4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentClaimv4OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4}, this.FKTVPreAssessmentClaimv4OperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentClaimv4OperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentClaimv4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentClaimv4Completed(this, new FKTVPreAssessmentClaimv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest5Type FKTVPreAssessmentClaimRequestv5) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv5", new object[] {
                        FKTVPreAssessmentClaimRequestv5});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv5(PreAssessmentClaimRequest5Type FKTVPreAssessmentClaimRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv5", new object[] {
                        FKTVPreAssessmentClaimRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentClaimv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimv5Async(PreAssessmentClaimRequest5Type FKTVPreAssessmentClaimRequestv5) {
            this.FKTVPreAssessmentClaimv5Async(FKTVPreAssessmentClaimRequestv5, null);
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimv5Async(PreAssessmentClaimRequest5Type FKTVPreAssessmentClaimRequestv5, object userState) {
            if ((this.FKTVPreAssessmentClaimv5OperationCompleted == null)) {
                this.FKTVPreAssessmentClaimv5OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentClaimv5OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentClaimv5", new object[] {
                        FKTVPreAssessmentClaimRequestv5}, this.FKTVPreAssessmentClaimv5OperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentClaimv5OperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentClaimv5Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentClaimv5Completed(this, new FKTVPreAssessmentClaimv5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v4", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse4Type FKTVValidateClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest4Type FKTVValidateClaimRequestv4) {
            object[] results = this.Invoke("FKTVValidateClaimv4", new object[] {
                        FKTVValidateClaimRequestv4});
            return ((ValidateClaimResponse4Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv4(FullClaimRequest4Type FKTVValidateClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv4", new object[] {
                        FKTVValidateClaimRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse4Type EndFKTVValidateClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse4Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv4Async(FullClaimRequest4Type FKTVValidateClaimRequestv4) {
            this.FKTVValidateClaimv4Async(FKTVValidateClaimRequestv4, null);
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv4Async(FullClaimRequest4Type FKTVValidateClaimRequestv4, object userState) {
            if ((this.FKTVValidateClaimv4OperationCompleted == null)) {
                this.FKTVValidateClaimv4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVValidateClaimv4OperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaimv4", new object[] {
                        FKTVValidateClaimRequestv4}, this.FKTVValidateClaimv4OperationCompleted, userState);
        }
        
        private void OnFKTVValidateClaimv4OperationCompleted(object arg) {
            if ((this.FKTVValidateClaimv4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVValidateClaimv4Completed(this, new FKTVValidateClaimv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v5", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse5Type FKTVValidateClaimv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest5Type FKTVValidateClaimRequestv5) {
            object[] results = this.Invoke("FKTVValidateClaimv5", new object[] {
                        FKTVValidateClaimRequestv5});
            return ((ValidateClaimResponse5Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv5(FullClaimRequest5Type FKTVValidateClaimRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv5", new object[] {
                        FKTVValidateClaimRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse5Type EndFKTVValidateClaimv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse5Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv5Async(FullClaimRequest5Type FKTVValidateClaimRequestv5) {
            this.FKTVValidateClaimv5Async(FKTVValidateClaimRequestv5, null);
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv5Async(FullClaimRequest5Type FKTVValidateClaimRequestv5, object userState) {
            if ((this.FKTVValidateClaimv5OperationCompleted == null)) {
                this.FKTVValidateClaimv5OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVValidateClaimv5OperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaimv5", new object[] {
                        FKTVValidateClaimRequestv5}, this.FKTVValidateClaimv5OperationCompleted, userState);
        }
        
        private void OnFKTVValidateClaimv5OperationCompleted(object arg) {
            if ((this.FKTVValidateClaimv5Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVValidateClaimv5Completed(this, new FKTVValidateClaimv5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim6", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v6", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse6Type FKTVValidateClaimv6([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v6", Namespace="http://fk.se/SHS/xsd/tanden")] ValidateClaimRequest6Type FKTVValidateClaimRequestv6) {
            object[] results = this.Invoke("FKTVValidateClaimv6", new object[] {
                        FKTVValidateClaimRequestv6});
            return ((ValidateClaimResponse6Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv6(ValidateClaimRequest6Type FKTVValidateClaimRequestv6, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv6", new object[] {
                        FKTVValidateClaimRequestv6}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse6Type EndFKTVValidateClaimv6(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse6Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv6Async(ValidateClaimRequest6Type FKTVValidateClaimRequestv6) {
            this.FKTVValidateClaimv6Async(FKTVValidateClaimRequestv6, null);
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv6Async(ValidateClaimRequest6Type FKTVValidateClaimRequestv6, object userState) {
            if ((this.FKTVValidateClaimv6OperationCompleted == null)) {
                this.FKTVValidateClaimv6OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVValidateClaimv6OperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaimv6", new object[] {
                        FKTVValidateClaimRequestv6}, this.FKTVValidateClaimv6OperationCompleted, userState);
        }
        
        private void OnFKTVValidateClaimv6OperationCompleted(object arg) {
            if ((this.FKTVValidateClaimv6Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVValidateClaimv6Completed(this, new FKTVValidateClaimv6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v5", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse5Type FKTVCheckPatientv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            object[] results = this.Invoke("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5});
            return ((CheckPatientResponse5Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv5(CheckPatientRequest3Type FKTVCheckPatientRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse5Type EndFKTVCheckPatientv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse5Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv5Async(CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            this.FKTVCheckPatientv5Async(FKTVCheckPatientRequestv5, null);
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv5Async(CheckPatientRequest3Type FKTVCheckPatientRequestv5, object userState) {
            if ((this.FKTVCheckPatientv5OperationCompleted == null)) {
                this.FKTVCheckPatientv5OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientv5OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5}, this.FKTVCheckPatientv5OperationCompleted, userState);
        }
        
        private void OnFKTVCheckPatientv5OperationCompleted(object arg) {
            if ((this.FKTVCheckPatientv5Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientv5Completed(this, new FKTVCheckPatientv5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient6", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v6", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse6Type FKTVCheckPatientv6([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v6", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest6Type FKTVCheckPatientRequestv6) {
            object[] results = this.Invoke("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6});
            return ((CheckPatientResponse6Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv6(CheckPatientRequest6Type FKTVCheckPatientRequestv6, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse6Type EndFKTVCheckPatientv6(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse6Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv6Async(CheckPatientRequest6Type FKTVCheckPatientRequestv6) {
            this.FKTVCheckPatientv6Async(FKTVCheckPatientRequestv6, null);
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv6Async(CheckPatientRequest6Type FKTVCheckPatientRequestv6, object userState) {
            if ((this.FKTVCheckPatientv6OperationCompleted == null)) {
                this.FKTVCheckPatientv6OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientv6OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6}, this.FKTVCheckPatientv6OperationCompleted, userState);
        }
        
        private void OnFKTVCheckPatientv6OperationCompleted(object arg) {
            if ((this.FKTVCheckPatientv6Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientv6Completed(this, new FKTVCheckPatientv6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient7", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v7", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse7Type FKTVCheckPatientv7([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v7", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest7Type FKTVCheckPatientRequestv7) {
            object[] results = this.Invoke("FKTVCheckPatientv7", new object[] {
                        FKTVCheckPatientRequestv7});
            return ((CheckPatientResponse7Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv7(CheckPatientRequest7Type FKTVCheckPatientRequestv7, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv7", new object[] {
                        FKTVCheckPatientRequestv7}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse7Type EndFKTVCheckPatientv7(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse7Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv7Async(CheckPatientRequest7Type FKTVCheckPatientRequestv7) {
            this.FKTVCheckPatientv7Async(FKTVCheckPatientRequestv7, null);
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv7Async(CheckPatientRequest7Type FKTVCheckPatientRequestv7, object userState) {
            if ((this.FKTVCheckPatientv7OperationCompleted == null)) {
                this.FKTVCheckPatientv7OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientv7OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv7", new object[] {
                        FKTVCheckPatientRequestv7}, this.FKTVCheckPatientv7OperationCompleted, userState);
        }
        
        private void OnFKTVCheckPatientv7OperationCompleted(object arg) {
            if ((this.FKTVCheckPatientv7Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientv7Completed(this, new FKTVCheckPatientv7CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
