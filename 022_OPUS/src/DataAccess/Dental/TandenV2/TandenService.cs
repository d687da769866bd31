using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using Microsoft.Web.Services3;

namespace OPUS.DataAccess.Dental.TandenV2 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TandenBinding", Namespace="http://fk.se/tanden/wsdl")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AsyncResponseContentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombinationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TandenMessageType))]
    public class TandenService : WebServicesClientProtocol {
        private System.Threading.SendOrPostCallback FKTVRegisterPatientOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVGetMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCareOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVTestConnectivityOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVTestRoundTripOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVValidateClaimv2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVReverseClaimv1OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCarev2OperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSendAttachmentv2OperationCompleted;
        
        /// <remarks/>
        public TandenService(string url, int timeout) {
            this.Url = url;
            this.Timeout = timeout;
        }
        
        /// <remarks/>
        public event FKTVRegisterPatientCompletedEventHandler FKTVRegisterPatientCompleted;
        
        /// <remarks/>
        public event FKTVCheckPatientCompletedEventHandler FKTVCheckPatientCompleted;
        
        /// <remarks/>
        public event FKTVValidateClaimCompletedEventHandler FKTVValidateClaimCompleted;
        
        /// <remarks/>
        public event FKTVGetMessageCompletedEventHandler FKTVGetMessageCompleted;
        
        /// <remarks/>
        public event FKTVPreAssessmentClaimCompletedEventHandler FKTVPreAssessmentClaimCompleted;
        
        /// <remarks/>
        public event FKTVSubmitClaimCompletedEventHandler FKTVSubmitClaimCompleted;
        
        /// <remarks/>
        public event FKTVSubscriptionDentalCareCompletedEventHandler FKTVSubscriptionDentalCareCompleted;
        
        /// <remarks/>
        public event FKTVTestConnectivityCompletedEventHandler FKTVTestConnectivityCompleted;
        
        /// <remarks/>
        public event FKTVTestRoundTripCompletedEventHandler FKTVTestRoundTripCompleted;
        
        /// <remarks/>
        public event FKTVCheckPatientv2CompletedEventHandler FKTVCheckPatientv2Completed;
        
        /// <remarks/>
        public event FKTVSubmitClaimv2CompletedEventHandler FKTVSubmitClaimv2Completed;
        
        /// <remarks/>
        public event FKTVPreAssessmentClaimv2CompletedEventHandler FKTVPreAssessmentClaimv2Completed;
        
        /// <remarks/>
        public event FKTVValidateClaimv2CompletedEventHandler FKTVValidateClaimv2Completed;
        
        /// <remarks/>
        public event FKTVReverseClaimv1CompletedEventHandler FKTVReverseClaimv1Completed;
        
        /// <remarks/>
        public event FKTVSubscriptionDentalCarev2CompletedEventHandler FKTVSubscriptionDentalCarev2Completed;
        
        /// <remarks/>
        public event FKTVSendAttachmentv2CompletedEventHandler FKTVSendAttachmentv2Completed;
        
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponseType FKTVCheckPatient([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequestType FKTVCheckPatientRequest) {
            object[] results = this.Invoke("FKTVCheckPatient", new object[] {
                        FKTVCheckPatientRequest});
            return ((CheckPatientResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatient(CheckPatientRequestType FKTVCheckPatientRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatient", new object[] {
                        FKTVCheckPatientRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponseType EndFKTVCheckPatient(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponseType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVCheckPatientAsync(CheckPatientRequestType FKTVCheckPatientRequest) {
            this.FKTVCheckPatientAsync(FKTVCheckPatientRequest, null);
        }
        
        /// <remarks/>
        public void FKTVCheckPatientAsync(CheckPatientRequestType FKTVCheckPatientRequest, object userState) {
            if ((this.FKTVCheckPatientOperationCompleted == null)) {
                this.FKTVCheckPatientOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVCheckPatientOperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatient", new object[] {
                        FKTVCheckPatientRequest}, this.FKTVCheckPatientOperationCompleted, userState);
        }
        
        private void OnFKTVCheckPatientOperationCompleted(object arg) {
            if ((this.FKTVCheckPatientCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVCheckPatientCompleted(this, new FKTVCheckPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponseType FKTVValidateClaim([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest", Namespace="http://fk.se/SHS/xsd/tanden")] SubmitClaimRequestType FKTVValidateClaimRequest) {
            object[] results = this.Invoke("FKTVValidateClaim", new object[] {
                        FKTVValidateClaimRequest});
            return ((ValidateClaimResponseType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaim(SubmitClaimRequestType FKTVValidateClaimRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaim", new object[] {
                        FKTVValidateClaimRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponseType EndFKTVValidateClaim(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponseType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVValidateClaimAsync(SubmitClaimRequestType FKTVValidateClaimRequest) {
            this.FKTVValidateClaimAsync(FKTVValidateClaimRequest, null);
        }
        
        /// <remarks/>
        public void FKTVValidateClaimAsync(SubmitClaimRequestType FKTVValidateClaimRequest, object userState) {
            if ((this.FKTVValidateClaimOperationCompleted == null)) {
                this.FKTVValidateClaimOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVValidateClaimOperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaim", new object[] {
                        FKTVValidateClaimRequest}, this.FKTVValidateClaimOperationCompleted, userState);
        }
        
        private void OnFKTVValidateClaimOperationCompleted(object arg) {
            if ((this.FKTVValidateClaimCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVValidateClaimCompleted(this, new FKTVValidateClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaim([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest", Namespace="http://fk.se/SHS/xsd/tanden")] ClaimType FKTVPreAssessmentClaimRequest) {
            object[] results = this.Invoke("FKTVPreAssessmentClaim", new object[] {
                        FKTVPreAssessmentClaimRequest});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentClaim(ClaimType FKTVPreAssessmentClaimRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaim", new object[] {
                        FKTVPreAssessmentClaimRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentClaim(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimAsync(ClaimType FKTVPreAssessmentClaimRequest) {
            this.FKTVPreAssessmentClaimAsync(FKTVPreAssessmentClaimRequest, null);
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimAsync(ClaimType FKTVPreAssessmentClaimRequest, object userState) {
            if ((this.FKTVPreAssessmentClaimOperationCompleted == null)) {
                this.FKTVPreAssessmentClaimOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVPreAssessmentClaimOperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentClaim", new object[] {
                        FKTVPreAssessmentClaimRequest}, this.FKTVPreAssessmentClaimOperationCompleted, userState);
        }
        
        private void OnFKTVPreAssessmentClaimOperationCompleted(object arg) {
            if ((this.FKTVPreAssessmentClaimCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVPreAssessmentClaimCompleted(this, new FKTVPreAssessmentClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaim([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest", Namespace="http://fk.se/SHS/xsd/tanden")] SubmitClaimRequestType FKTVSubmitClaimRequest) {
            object[] results = this.Invoke("FKTVSubmitClaim", new object[] {
                        FKTVSubmitClaimRequest});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaim(SubmitClaimRequestType FKTVSubmitClaimRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaim", new object[] {
                        FKTVSubmitClaimRequest}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaim(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimAsync(SubmitClaimRequestType FKTVSubmitClaimRequest) {
            this.FKTVSubmitClaimAsync(FKTVSubmitClaimRequest, null);
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimAsync(SubmitClaimRequestType FKTVSubmitClaimRequest, object userState) {
            if ((this.FKTVSubmitClaimOperationCompleted == null)) {
                this.FKTVSubmitClaimOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubmitClaimOperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaim", new object[] {
                        FKTVSubmitClaimRequest}, this.FKTVSubmitClaimOperationCompleted, userState);
        }
        
        private void OnFKTVSubmitClaimOperationCompleted(object arg) {
            if ((this.FKTVSubmitClaimCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubmitClaimCompleted(this, new FKTVSubmitClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCare([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequestType FKTVSubscriptionDentalCareNotification) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCare", new object[] {
                        FKTVSubscriptionDentalCareNotification});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubscriptionDentalCare(SubscriptionDentalCareNotificationRequestType FKTVSubscriptionDentalCareNotification, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCare", new object[] {
                        FKTVSubscriptionDentalCareNotification}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubscriptionDentalCare(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCareAsync(SubscriptionDentalCareNotificationRequestType FKTVSubscriptionDentalCareNotification) {
            this.FKTVSubscriptionDentalCareAsync(FKTVSubscriptionDentalCareNotification, null);
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCareAsync(SubscriptionDentalCareNotificationRequestType FKTVSubscriptionDentalCareNotification, object userState) {
            if ((this.FKTVSubscriptionDentalCareOperationCompleted == null)) {
                this.FKTVSubscriptionDentalCareOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFKTVSubscriptionDentalCareOperationCompleted);
            }
            this.InvokeAsync("FKTVSubscriptionDentalCare", new object[] {
                        FKTVSubscriptionDentalCareNotification}, this.FKTVSubscriptionDentalCareOperationCompleted, userState);
        }
        
        private void OnFKTVSubscriptionDentalCareOperationCompleted(object arg) {
            if ((this.FKTVSubscriptionDentalCareCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FKTVSubscriptionDentalCareCompleted(this, new FKTVSubscriptionDentalCareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse.v2", Namespace="http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse2Type FKTVCheckPatientv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] CheckPatientRequestType FKTVCheckPatientRequestv2) {
            object[] results = this.Invoke("FKTVCheckPatientv2", new object[] {
                        FKTVCheckPatientRequestv2});
            return ((CheckPatientResponse2Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVCheckPatientv2(CheckPatientRequestType FKTVCheckPatientRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv2", new object[] {
                        FKTVCheckPatientRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public CheckPatientResponse2Type EndFKTVCheckPatientv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponse2Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVCheckPatientv2Async(CheckPatientRequestType FKTVCheckPatientRequestv2) {
            this.FKTVCheckPatientv2Async(FKTVCheckPatientRequestv2, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequestType FKTVSubmitClaimRequestv2) {
            object[] results = this.Invoke("FKTVSubmitClaimv2", new object[] {
                        FKTVSubmitClaimRequestv2});
            return ((ReceiptType)(results[0]));
        }

        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubmitClaimv2(FullClaimRequestType FKTVSubmitClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv2", new object[] {
                        FKTVSubmitClaimRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubmitClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubmitClaimv2Async(FullClaimRequestType FKTVSubmitClaimRequestv2) {
            this.FKTVSubmitClaimv2Async(FKTVSubmitClaimRequestv2, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv2", new object[] {
                        FKTVPreAssessmentClaimRequestv2});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVPreAssessmentClaimv2(PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv2", new object[] {
                        FKTVPreAssessmentClaimRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVPreAssessmentClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVPreAssessmentClaimv2Async(PreAssessmentClaimRequest2Type FKTVPreAssessmentClaimRequestv2) {
            this.FKTVPreAssessmentClaimv2Async(FKTVPreAssessmentClaimRequestv2, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse.v2", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse2Type FKTVValidateClaimv2([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest.v2", Namespace="http://fk.se/SHS/xsd/tanden")] FullClaimRequestType FKTVValidateClaimRequestv2) {
            object[] results = this.Invoke("FKTVValidateClaimv2", new object[] {
                        FKTVValidateClaimRequestv2});
            return ((ValidateClaimResponse2Type)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVValidateClaimv2(FullClaimRequestType FKTVValidateClaimRequestv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv2", new object[] {
                        FKTVValidateClaimRequestv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ValidateClaimResponse2Type EndFKTVValidateClaimv2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponse2Type)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVValidateClaimv2Async(FullClaimRequestType FKTVValidateClaimRequestv2) {
            this.FKTVValidateClaimv2Async(FKTVValidateClaimRequestv2, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ReverseClaim1", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVReverseClaimv1([System.Xml.Serialization.XmlElementAttribute("FK.TV.ReverseClaimRequest.v1", Namespace="http://fk.se/SHS/xsd/tanden")] ReverseClaimRequestType FKTVReverseClaimRequestv1) {
            object[] results = this.Invoke("FKTVReverseClaimv1", new object[] {
                        FKTVReverseClaimRequestv1});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVReverseClaimv1(ReverseClaimRequestType FKTVReverseClaimRequestv1, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVReverseClaimv1", new object[] {
                        FKTVReverseClaimRequestv1}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVReverseClaimv1(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVReverseClaimv1Async(ReverseClaimRequestType FKTVReverseClaimRequestv1) {
            this.FKTVReverseClaimv1Async(FKTVReverseClaimRequestv1, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare2", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev2([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification.v2", Namespace="http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev2", new object[] {
                        FKTVSubscriptionDentalCareNotificationv2});
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginFKTVSubscriptionDentalCarev2(SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev2", new object[] {
                        FKTVSubscriptionDentalCareNotificationv2}, callback, asyncState);
        }
        
        /// <remarks/>
        public ReceiptType EndFKTVSubscriptionDentalCarev2(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        /// <remarks/>
        public void FKTVSubscriptionDentalCarev2Async(SubscriptionDentalCareNotificationRequest2Type FKTVSubscriptionDentalCareNotificationv2) {
            this.FKTVSubscriptionDentalCarev2Async(FKTVSubscriptionDentalCareNotificationv2, null);
        }
        
        /// <remarks/>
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
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
