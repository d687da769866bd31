namespace OPUS.DataAccess.Dental.TandenV6 {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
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
        
        private System.Threading.SendOrPostCallback FKTVStatisticalVisitv3OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVReverseClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv6OperationCompleted;
        
        public TandenService() {
            this.Url = "https://ws.forsakringskassan.se/ws";
            OPUS.BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
        }

        public TandenService(string url, int timeout)
        {
            this.Url = url;
            this.Timeout = timeout;
            OPUS.BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
        }
        
        public event FKTVRegisterPatientCompletedEventHandler FKTVRegisterPatientCompleted;
        
        public event FKTVGetMessageCompletedEventHandler FKTVGetMessageCompleted;
        
        public event FKTVTestConnectivityCompletedEventHandler FKTVTestConnectivityCompleted;
        
        public event FKTVTestRoundTripCompletedEventHandler FKTVTestRoundTripCompleted;
        
        public event FKTVSendAttachmentv2CompletedEventHandler FKTVSendAttachmentv2Completed;
        
        public event FKTVPreAssessmentSTBv3CompletedEventHandler FKTVPreAssessmentSTBv3Completed;
        
        public event FKTVStatisticalVisitv3CompletedEventHandler FKTVStatisticalVisitv3Completed;
        
        public event FKTVReverseClaimv2CompletedEventHandler FKTVReverseClaimv2Completed;
        
        public event FKTVSubscriptionDentalCarev4CompletedEventHandler FKTVSubscriptionDentalCarev4Completed;
        
        public event FKTVSubmitClaimv4CompletedEventHandler FKTVSubmitClaimv4Completed;
        
        public event FKTVPreAssessmentClaimv4CompletedEventHandler FKTVPreAssessmentClaimv4Completed;
        
        public event FKTVValidateClaimv4CompletedEventHandler FKTVValidateClaimv4Completed;
        
        public event FKTVCheckPatientv5CompletedEventHandler FKTVCheckPatientv5Completed;
        
        public event FKTVCheckPatientv6CompletedEventHandler FKTVCheckPatientv6Completed;
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/RegisterPatient", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/GetMessage", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/TestConnectivity", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/TestRoundTrip", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/SendAttachment2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/PreAssessmentSTB3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/StatisticalVisit3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/ReverseClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/SubscriptionDentalCare4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev4([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v4", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev4", new object[] {
                        FKTVSubscriptionDentalCareNotificationv4});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev4(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev4", new object[] {
                        FKTVSubscriptionDentalCareNotificationv4}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubscriptionDentalCarev4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubscriptionDentalCarev4Async(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4) {
            this.FKTVSubscriptionDentalCarev4Async(FKTVSubscriptionDentalCareNotificationv4, null);
        }
        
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/SubmitClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest4Type FKTVSubmitClaimRequestv4) {
            object[] results = this.Invoke("FKTVSubmitClaimv4", new object[] {
                        FKTVSubmitClaimRequestv4});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubmitClaimv4(FullClaimRequest4Type FKTVSubmitClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv4", new object[] {
                        FKTVSubmitClaimRequestv4}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubmitClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubmitClaimv4Async(FullClaimRequest4Type FKTVSubmitClaimRequestv4) {
            this.FKTVSubmitClaimv4Async(FKTVSubmitClaimRequestv4, null);
        }
        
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/PreAssessmentClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv4(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVPreAssessmentClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVPreAssessmentClaimv4Async(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            this.FKTVPreAssessmentClaimv4Async(FKTVPreAssessmentClaimRequestv4, null);
        }
        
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/ValidateClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v4", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse4Type FKTVValidateClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest4Type FKTVValidateClaimRequestv4) {
            object[] results = this.Invoke("FKTVValidateClaimv4", new object[] {
                        FKTVValidateClaimRequestv4});
            return ((ValidateClaimResponse4Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVValidateClaimv4(FullClaimRequest4Type FKTVValidateClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv4", new object[] {
                        FKTVValidateClaimRequestv4}, callback, asyncState);
        }
        
        public ValidateClaimResponse4Type EndFKTVValidateClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse4Type)(results[0]));
        }
        
        public void FKTVValidateClaimv4Async(FullClaimRequest4Type FKTVValidateClaimRequestv4) {
            this.FKTVValidateClaimv4Async(FKTVValidateClaimRequestv4, null);
        }
        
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/CheckPatient5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v5", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse5Type FKTVCheckPatientv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            object[] results = this.Invoke("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5});
            return ((CheckPatientResponse5Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVCheckPatientv5(CheckPatientRequest3Type FKTVCheckPatientRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5}, callback, asyncState);
        }
        
        public CheckPatientResponse5Type EndFKTVCheckPatientv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse5Type)(results[0]));
        }
        
        public void FKTVCheckPatientv5Async(CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            this.FKTVCheckPatientv5Async(FKTVCheckPatientRequestv5, null);
        }
        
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://shsext.forsakringskassan.se:8026/ws/CheckPatient6", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v6", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse6Type FKTVCheckPatientv6([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v6", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest6Type FKTVCheckPatientRequestv6) {
            object[] results = this.Invoke("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6});
            return ((CheckPatientResponse6Type)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVCheckPatientv6(CheckPatientRequest6Type FKTVCheckPatientRequestv6, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6}, callback, asyncState);
        }
        
        public CheckPatientResponse6Type EndFKTVCheckPatientv6(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse6Type)(results[0]));
        }
        
        public void FKTVCheckPatientv6Async(CheckPatientRequest6Type FKTVCheckPatientRequestv6) {
            this.FKTVCheckPatientv6Async(FKTVCheckPatientRequestv6, null);
        }
        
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
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
