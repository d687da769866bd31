namespace OPUS.DataAccess.Dental.TandenV1 {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TandenBinding", Namespace="http://fk.se/tanden/wsdl")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(AsyncResponseContentType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TreatmentCombinationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TandenMessageType))]
    public class TandenService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        private System.Threading.SendOrPostCallback FKTVRegisterPatientOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVCheckPatientOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVValidateClaimOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVGetMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVPreAssessmentClaimOperationCompleted;
        
        private System.Threading.SendOrPostCallback FKTVSubmitClaimOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVSubscriptionDentalCareOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVTestConnectivityOperationCompleted;

        private System.Threading.SendOrPostCallback FKTVTestRoundTripOperationCompleted;
        
        public TandenService(string url) {
            this.Url = url;
            this.Timeout = 120000;
        }

        public event FKTVRegisterPatientCompletedEventHandler FKTVRegisterPatientCompleted;

        public event FKTVCheckPatientCompletedEventHandler FKTVCheckPatientCompleted;

        public event FKTVValidateClaimCompletedEventHandler FKTVValidateClaimCompleted;

        public event FKTVGetMessageCompletedEventHandler FKTVGetMessageCompleted;
        
        public event FKTVPreAssessmentClaimCompletedEventHandler FKTVPreAssessmentClaimCompleted;
        
        public event FKTVSubmitClaimCompletedEventHandler FKTVSubmitClaimCompleted;

        public event FKTVSubscriptionDentalCareCompletedEventHandler FKTVSubscriptionDentalCareCompleted;

        public event FKTVTestConnectivityCompletedEventHandler FKTVTestConnectivityCompleted;

        public event FKTVTestRoundTripCompletedEventHandler FKTVTestRoundTripCompleted;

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

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/CheckPatient", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponseType FKTVCheckPatient([System.Xml.Serialization.XmlElementAttribute("FK.TV.CheckPatientRequest", Namespace = "http://fk.se/SHS/xsd/tanden")] CheckPatientRequestType FKTVCheckPatientRequest) {
            object[] results = this.Invoke("FKTVCheckPatient", new object[] {
                        FKTVCheckPatientRequest});
            return ((CheckPatientResponseType)(results[0]));
        }

        public System.IAsyncResult BeginFKTVCheckPatient(CheckPatientRequestType FKTVCheckPatientRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatient", new object[] {
                        FKTVCheckPatientRequest}, callback, asyncState);
        }

        public CheckPatientResponseType EndFKTVCheckPatient(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CheckPatientResponseType)(results[0]));
        }

        public void FKTVCheckPatientAsync(CheckPatientRequestType FKTVCheckPatientRequest) {
            this.FKTVCheckPatientAsync(FKTVCheckPatientRequest, null);
        }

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
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/ValidateClaim", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponseType FKTVValidateClaim([System.Xml.Serialization.XmlElementAttribute("FK.TV.ValidateClaimRequest", Namespace="http://fk.se/SHS/xsd/tanden")] SubmitClaimRequestType FKTVValidateClaimRequest) {
            object[] results = this.Invoke("FKTVValidateClaim", new object[] {
                        FKTVValidateClaimRequest});
            return ((ValidateClaimResponseType)(results[0]));
        }

        public System.IAsyncResult BeginFKTVValidateClaim(SubmitClaimRequestType FKTVValidateClaimRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaim", new object[] {
                        FKTVValidateClaimRequest}, callback, asyncState);
        }

        public ValidateClaimResponseType EndFKTVValidateClaim(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ValidateClaimResponseType)(results[0]));
        }

        public void FKTVValidateClaimAsync(SubmitClaimRequestType FKTVValidateClaimRequest) {
            this.FKTVValidateClaimAsync(FKTVValidateClaimRequest, null);
        }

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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/PreAssessmentClaim", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaim([System.Xml.Serialization.XmlElementAttribute("FK.TV.PreAssessmentClaimRequest", Namespace="http://fk.se/SHS/xsd/tanden")] ClaimType FKTVPreAssessmentClaimRequest) {
            object[] results = this.Invoke("FKTVPreAssessmentClaim", new object[] {
                        FKTVPreAssessmentClaimRequest});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVPreAssessmentClaim(ClaimType FKTVPreAssessmentClaimRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaim", new object[] {
                        FKTVPreAssessmentClaimRequest}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVPreAssessmentClaim(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVPreAssessmentClaimAsync(ClaimType FKTVPreAssessmentClaimRequest) {
            this.FKTVPreAssessmentClaimAsync(FKTVPreAssessmentClaimRequest, null);
        }
        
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
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubmitClaim", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace="http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaim([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubmitClaimRequest", Namespace="http://fk.se/SHS/xsd/tanden")] SubmitClaimRequestType FKTVSubmitClaimRequest) {
            object[] results = this.Invoke("FKTVSubmitClaim", new object[] {
                        FKTVSubmitClaimRequest});
            return ((ReceiptType)(results[0]));
        }
        
        public System.IAsyncResult BeginFKTVSubmitClaim(SubmitClaimRequestType FKTVSubmitClaimRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaim", new object[] {
                        FKTVSubmitClaimRequest}, callback, asyncState);
        }
        
        public ReceiptType EndFKTVSubmitClaim(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }
        
        public void FKTVSubmitClaimAsync(SubmitClaimRequestType FKTVSubmitClaimRequest) {
            this.FKTVSubmitClaimAsync(FKTVSubmitClaimRequest, null);
        }
        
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

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCare([System.Xml.Serialization.XmlElementAttribute("FK.TV.SubscriptionDentalCareNotification", Namespace = "http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationType FKTVSubscriptionDentalCareNotification) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCare", new object[] {
                        FKTVSubscriptionDentalCareNotification});
            return ((ReceiptType)(results[0]));
        }

        public System.IAsyncResult BeginFKTVSubscriptionDentalCare(SubscriptionDentalCareNotificationType FKTVSubscriptionDentalCareNotification, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCare", new object[] {
                        FKTVSubscriptionDentalCareNotification}, callback, asyncState);
        }

        public ReceiptType EndFKTVSubscriptionDentalCare(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((ReceiptType)(results[0]));
        }

        public void FKTVSubscriptionDentalCareAsync(SubscriptionDentalCareNotificationType FKTVSubscriptionDentalCareNotification) {
            this.FKTVSubscriptionDentalCareAsync(FKTVSubscriptionDentalCareNotification, null);
        }

        public void FKTVSubscriptionDentalCareAsync(SubscriptionDentalCareNotificationType FKTVSubscriptionDentalCareNotification, object userState) {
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
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
    
    [System.Serializable]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequestType))]
    public class RequestType : TandenMessageType {
        
        private RequestTypeShsinvokedinterface shsinvokedinterfaceField;
        
        private bool shsinvokedinterfaceFieldSpecified;
        
        private string vendornameField;
        
        private string productnameField;
        
        private string versionnumberField;
        
        private string useridField;
        
        [System.Xml.Serialization.XmlAttributeAttribute("shs-invoked-interface")]
        public RequestTypeShsinvokedinterface shsinvokedinterface {
            get {
                return this.shsinvokedinterfaceField;
            }
            set {
                this.shsinvokedinterfaceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool shsinvokedinterfaceSpecified {
            get {
                return this.shsinvokedinterfaceFieldSpecified;
            }
            set {
                this.shsinvokedinterfaceFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("vendor-name")]
        public string vendorname {
            get {
                return this.vendornameField;
            }
            set {
                this.vendornameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("product-name")]
        public string productname {
            get {
                return this.productnameField;
            }
            set {
                this.productnameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("version-number")]
        public string versionnumber {
            get {
                return this.versionnumberField;
            }
            set {
                this.versionnumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("user-id")]
        public string userid {
            get {
                return this.useridField;
            }
            set {
                this.useridField = value;
            }
        }
    }

    [System.Serializable]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class RegisterPatientRequestType : RequestType {
        
        private string foreignidentitynumberField;
        
        private string countryField;
        
        private string surnameField;
        
        private string nameField;
        
        private System.DateTime birthdateField;
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number")]
        public string foreignidentitynumber {
            get {
                return this.foreignidentitynumberField;
            }
            set {
                this.foreignidentitynumberField = value;
            }
        }
        
        public string country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        public string surname {
            get {
                return this.surnameField;
            }
            set {
                this.surnameField = value;
            }
        }
        
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("birth-date", DataType="date")]
        public System.DateTime birthdate {
            get {
                return this.birthdateField;
            }
            set {
                this.birthdateField = value;
            }
        }
    }
}
