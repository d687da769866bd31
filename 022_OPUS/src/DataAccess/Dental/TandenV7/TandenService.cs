#pragma warning disable 1591

namespace OPUS.DataAccess.Dental.TandenV7 {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using Microsoft.Web.Services3;
    using System;
    
    
    /// <remarks/>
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
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv4OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv5OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv6OperationCompleted;
        
        /// <remarks/>
        public TandenService() {
            this.Url = "https://ws.forsakringskassan.se/ws";
            OPUS.BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
        }


        /// <remarks/>
        public TandenService(String url, int timeout) {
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
        public event FKTVStatisticalVisitv3CompletedEventHandler FKTVStatisticalVisitv3Completed;
        
        /// <remarks/>
        public event FKTVReverseClaimv2CompletedEventHandler FKTVReverseClaimv2Completed;
        
        /// <remarks/>
        public event FKTVSubscriptionDentalCarev4CompletedEventHandler FKTVSubscriptionDentalCarev4Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv4CompletedEventHandler FKTVSubmitClaimv4Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv5CompletedEventHandler FKTVSubmitClaimv5Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentClaimv4CompletedEventHandler FKTVPreAssessmentClaimv4Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv4CompletedEventHandler FKTVValidateClaimv4Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv5CompletedEventHandler FKTVValidateClaimv5Completed;
        
        /// <remarks/>
        public event FKTVCheckPatientv5CompletedEventHandler FKTVCheckPatientv5Completed;
        
        /// <remarks/>
        public event FKTVCheckPatientv6CompletedEventHandler FKTVCheckPatientv6Completed;


        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/RegisterPatient", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.RegisterPatientResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public RegisterPatientResponseType FKTVRegisterPatient([System.Xml.Serialization.XmlElementAttribute("FK.TV.RegisterPatientRequest", Namespace="http://fk.se/SHS/xsd/tanden")] RegisterPatientRequestType FKTVRegisterPatientRequest) {
            object[] results = this.Invoke("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest});
            return ((OPUS.DataAccess.Dental.TandenV7.RegisterPatientResponseType)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BeginFKTVRegisterPatient(RegisterPatientRequestType FKTVRegisterPatientRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVRegisterPatient", new object[] {
                        FKTVRegisterPatientRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public RegisterPatientResponseType EndFKTVRegisterPatient(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.RegisterPatientResponseType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVGetMessage(GetMessageRequestType FKTVGetMessageRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVGetMessage", new object[] {
                        FKTVGetMessageRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public GetMessageResponseType EndFKTVGetMessage(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.TestConnectivityResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVTestConnectivity(RequestType FKTVTestConnectivityRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestConnectivity", new object[] {
                        FKTVTestConnectivityRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public TestConnectivityResponseType EndFKTVTestConnectivity(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.TestConnectivityResponseType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVTestRoundTrip(TestRoundTripRequestType FKTVTestRoundTripRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestRoundTrip", new object[] {
                        FKTVTestRoundTripRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVTestRoundTrip(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSendAttachmentv2(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSendAttachmentv2", new object[] {
                        FKTVSendAttachmentRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSendAttachmentv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentSTB3", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentSTBv3([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentSTBRequest.v3", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            object[] results = this.Invoke("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3});
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentSTBv3(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentSTBv3", new object[] {
                        FKTVPreAssessmentSTBRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentSTBv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVStatisticalVisitv3(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVStatisticalVisitv3", new object[] {
                        FKTVStatisticalVisitRequestv3}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVStatisticalVisitv3(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ReverseClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVReverseClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.ReverseClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            object[] results = this.Invoke("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2});
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVReverseClaimv2(ReverseClaimRequestType FKTVReverseClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVReverseClaimv2", new object[] {
                        FKTVReverseClaimRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVReverseClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev4(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev4", new object[] {
                        FKTVSubscriptionDentalCareNotificationv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubscriptionDentalCarev4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv4(FullClaimRequest4Type FKTVSubmitClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv4", new object[] {
                        FKTVSubmitClaimRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest5Type FKTVSubmitClaimRequestv5) {
            object[] results = this.Invoke("FKTVSubmitClaimv5", new object[] {
                        FKTVSubmitClaimRequestv5});
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv5(FullClaimRequest5Type FKTVSubmitClaimRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv5", new object[] {
                        FKTVSubmitClaimRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim4", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv4([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v4", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4});
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv4(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv4", new object[] {
                        FKTVPreAssessmentClaimRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ReceiptType)(results[0]));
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
            return ((OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse4Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv4(FullClaimRequest4Type FKTVValidateClaimRequestv4, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv4", new object[] {
                        FKTVValidateClaimRequestv4}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse4Type EndFKTVValidateClaimv4(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse4Type)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v5", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse5Type FKTVValidateClaimv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequest5Type FKTVValidateClaimRequestv5) {
            object[] results = this.Invoke("FKTVValidateClaimv5", new object[] {
                        FKTVValidateClaimRequestv5});
            return ((OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv5(FullClaimRequest5Type FKTVValidateClaimRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv5", new object[] {
                        FKTVValidateClaimRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse5Type EndFKTVValidateClaimv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient5", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v5", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse5Type FKTVCheckPatientv5([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v5", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            object[] results = this.Invoke("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5});
            return ((OPUS.DataAccess.Dental.TandenV7.CheckPatientResponse5Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv5(CheckPatientRequest3Type FKTVCheckPatientRequestv5, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv5", new object[] {
                        FKTVCheckPatientRequestv5}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse5Type EndFKTVCheckPatientv5(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.CheckPatientResponse5Type)(results[0]));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient6", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v6", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse6Type FKTVCheckPatientv6([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v6", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequest6Type FKTVCheckPatientRequestv6) {
            object[] results = this.Invoke("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6});
            return ((OPUS.DataAccess.Dental.TandenV7.CheckPatientResponse6Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv6(CheckPatientRequest6Type FKTVCheckPatientRequestv6, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv6", new object[] {
                        FKTVCheckPatientRequestv6}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse6Type EndFKTVCheckPatientv6(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((OPUS.DataAccess.Dental.TandenV7.CheckPatientResponse6Type)(results[0]));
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
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}

#pragma warning restore 1591
