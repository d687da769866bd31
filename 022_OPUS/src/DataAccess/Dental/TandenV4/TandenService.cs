namespace OPUS.DataAccess.Dental.TandenV4 {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Web.Services;
    using Microsoft.Web.Services3;
    using OPUS.BusinessLogic.Helpers;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TandenBinding", Namespace="http://fk.se/tanden/wsdl")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AsyncResponseContentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitTreatmentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombination4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombination2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TandenMessageType))]
    public class TandenService : Microsoft.Web.Services3.WebServicesClientProtocol
    {

        private System.Threading.SendOrPostCallback FKTVRegisterPatientOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVGetMessageOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVTestConnectivityOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVTestRoundTripOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVSendAttachmentv2OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVCheckPatientv3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVPreAssessmentSTBv3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVStatisticalVisitv3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVSubmitClaimv3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVValidateClaimv3OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVReverseClaimv2OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev4OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVSubmitClaimv4OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv4OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVValidateClaimv4OperationCompleted;

        private System.Threading.SendOrPostCallback FKTVCheckPatientv4OperationCompleted;

        /// <remarks/>
        public TandenService() {
            this.Url = "https://ws.forsakringskassan.se/ws";
            OPUS.BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
        }

        public TandenService(string url, int timeout) : base() {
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
        public event FKTVCheckPatientv3CompletedEventHandler FKTVCheckPatientv3Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentClaimv3CompletedEventHandler FKTVPreAssessmentClaimv3Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentSTBv3CompletedEventHandler FKTVPreAssessmentSTBv3Completed;
        
        /// <remarks/>
        public event FKTVStatisticalVisitv3CompletedEventHandler FKTVStatisticalVisitv3Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv3CompletedEventHandler FKTVSubmitClaimv3Completed;
        
        /// <remarks/>
        public event FKTVSubscriptionDentalCarev3CompletedEventHandler FKTVSubscriptionDentalCarev3Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv3CompletedEventHandler FKTVValidateClaimv3Completed;
        
        /// <remarks/>
        public event FKTVReverseClaimv2CompletedEventHandler FKTVReverseClaimv2Completed;

        /// <remarks/>
        public event FKTVSubscriptionDentalCarev4CompletedEventHandler FKTVSubscriptionDentalCarev4Completed;

        /// <remarks/>
        public event FKTVSubmitClaimv4CompletedEventHandler FKTVSubmitClaimv4Completed;

        /// <remarks/>
        public event FKTVPreAssessmentClaimv4CompletedEventHandler FKTVPreAssessmentClaimv4Completed;

        /// <remarks/>
        public event FKTVValidateClaimv4CompletedEventHandler FKTVValidateClaimv4Completed;

        /// <remarks/>
        public event FKTVCheckPatientv4CompletedEventHandler FKTVCheckPatientv4Completed;

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/RegisterPatient", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/GetMessage", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/TestConnectivity", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/TestRoundTrip", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SendAttachment2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v3", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse3Type FKTVCheckPatientv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv3) {
            object[] results = this.Invoke("FKTVCheckPatientv3", new object[] {
                        FKTVCheckPatientRequestv3});
            return ((CheckPatientResponse3Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv3(CheckPatientRequest3Type FKTVCheckPatientRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv3", new object[] {
                        FKTVCheckPatientRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse3Type EndFKTVCheckPatientv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse3Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv3Async(CheckPatientRequest3Type FKTVCheckPatientRequestv3) {
            this.FKTVCheckPatientv3Async(FKTVCheckPatientRequestv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv3", new object[] {
                        FKTVPreAssessmentClaimRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv3(PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv3", new object[] {
                        FKTVPreAssessmentClaimRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentClaimv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimv3Async(PreAssessmentClaimRequest3Type FKTVPreAssessmentClaimRequestv3) {
            this.FKTVPreAssessmentClaimv3Async(FKTVPreAssessmentClaimRequestv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentSTB3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/StatisticalVisit3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest3Type FKTVSubmitClaimRequestv3) {
            object[] results = this.Invoke("FKTVSubmitClaimv3", new object[] {
                        FKTVSubmitClaimRequestv3});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv3(FullClaimRequest3Type FKTVSubmitClaimRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv3", new object[] {
                        FKTVSubmitClaimRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv3Async(FullClaimRequest3Type FKTVSubmitClaimRequestv3) {
            this.FKTVSubmitClaimv3Async(FKTVSubmitClaimRequestv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev3([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v3", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev3", new object[] {
                        FKTVSubscriptionDentalCareNotificationv3});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev3(SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev3", new object[] {
                        FKTVSubscriptionDentalCareNotificationv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubscriptionDentalCarev3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCarev3Async(SubscriptionDentalCareNotificationRequest3Type FKTVSubscriptionDentalCareNotificationv3) {
            this.FKTVSubscriptionDentalCarev3Async(FKTVSubscriptionDentalCareNotificationv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v3", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse3Type FKTVValidateClaimv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest3Type FKTVValidateClaimRequestv3) {
            object[] results = this.Invoke("FKTVValidateClaimv3", new object[] {
                        FKTVValidateClaimRequestv3});
            return ((ValidateClaimResponse3Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv3(FullClaimRequest3Type FKTVValidateClaimRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv3", new object[] {
                        FKTVValidateClaimRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse3Type EndFKTVValidateClaimv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse3Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv3Async(FullClaimRequest3Type FKTVValidateClaimRequestv3) {
            this.FKTVValidateClaimv3Async(FKTVValidateClaimRequestv3, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ReverseClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v4", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse3Type FKTVCheckPatientv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv4) {
            object[] results = this.Invoke("FKTVCheckPatientv4", new object[] {
                        FKTVCheckPatientRequestv4});
            return ((CheckPatientResponse3Type)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv4(CheckPatientRequest3Type FKTVCheckPatientRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv4", new object[] {
                        FKTVCheckPatientRequestv4}, callback, asyncState);
        }

        /// <remarks/>
        public CheckPatientResponse3Type EndFKTVCheckPatientv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse3Type)(results[0]));
        }

        /// <remarks/>
        public void FKTVCheckPatientv4Async(CheckPatientRequest3Type FKTVCheckPatientRequestv4) {
            this.FKTVCheckPatientv4Async(FKTVCheckPatientRequestv4, null);
        }

        /// <remarks/>
        public void FKTVCheckPatientv4Async(CheckPatientRequest3Type FKTVCheckPatientRequestv4, object userState) {
            if ((this.FKTVCheckPatientv4OperationCompleted == null)) {
                this.FKTVCheckPatientv4OperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientv4OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv4", new object[] {
                        FKTVCheckPatientRequestv4}, this.FKTVCheckPatientv4OperationCompleted, userState);
        }

        private void OnFKTVCheckPatientv4OperationCompleted(object arg) {
            if ((this.FKTVCheckPatientv4Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientv4Completed(this, new FKTVCheckPatientv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
