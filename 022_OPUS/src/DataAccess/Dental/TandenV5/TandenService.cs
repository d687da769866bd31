using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Threading;
using System.Web.Services;
using System.Web.Services.Description;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Dental.TandenV5 {
    [GeneratedCode("wsdl", "4.0.30319.17929")]
    [DebuggerStepThrough]
    [DesignerCategory("code")]
    [WebServiceBinding(Name = "TandenBinding", Namespace = "http://fk.se/tanden/wsdl")]
    [XmlInclude(typeof(AsyncResponseContentType))]
    [XmlInclude(typeof(StatisticalVisitTreatmentType))]
    [XmlInclude(typeof(TreatmentCombination4Type))]
    [XmlInclude(typeof(TandenMessageType))]
    public class TandenService: Microsoft.Web.Services3.WebServicesClientProtocol {
        private SendOrPostCallback FKTVRegisterPatientOperationCompleted;
        private SendOrPostCallback FKTVGetMessageOperationCompleted;
        private SendOrPostCallback FKTVTestConnectivityOperationCompleted;
        private SendOrPostCallback FKTVTestRoundTripOperationCompleted;
        private SendOrPostCallback FKTVSendAttachmentv2OperationCompleted;
        private SendOrPostCallback FKTVPreAssessmentSTBv3OperationCompleted;
        private SendOrPostCallback FKTVStatisticalVisitv3OperationCompleted;
        private SendOrPostCallback FKTVReverseClaimv2OperationCompleted;
        private SendOrPostCallback FKTVSubscriptionDentalCarev4OperationCompleted;
        private SendOrPostCallback FKTVSubmitClaimv4OperationCompleted;
        private SendOrPostCallback FKTVPreAssessmentClaimv4OperationCompleted;
        private SendOrPostCallback FKTVValidateClaimv4OperationCompleted;
        private SendOrPostCallback FKTVCheckPatientv4OperationCompleted;
        private SendOrPostCallback FKTVCheckPatientv5OperationCompleted;

        public TandenService() {
            this.Url = "https://ws.forsakringskassan.se/ws";
            DotNetVersionHelper.SetSSLProtocolVersion();
        }

        public TandenService(string url, int timeout) {
            this.Url = url;
            this.Timeout = timeout;
            DotNetVersionHelper.SetSSLProtocolVersion();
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
        public event FKTVCheckPatientv4CompletedEventHandler FKTVCheckPatientv4Completed;
        public event FKTVCheckPatientv5CompletedEventHandler FKTVCheckPatientv5Completed;

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/RegisterPatient", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.RegisterPatientResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public RegisterPatientResponseType FKTVRegisterPatient([XmlElement("FK.TV.RegisterPatientRequest", Namespace = "http://fk.se/SHS/xsd/tanden")] RegisterPatientRequestType FKTVRegisterPatientRequest) {
            object[] results = this.Invoke("FKTVRegisterPatient", new object[] { FKTVRegisterPatientRequest });
            return (RegisterPatientResponseType)results[0];
        }

        public IAsyncResult BeginFKTVRegisterPatient(RegisterPatientRequestType FKTVRegisterPatientRequest, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVRegisterPatient", new object[] { FKTVRegisterPatientRequest }, callback, asyncState);
        }

        public RegisterPatientResponseType EndFKTVRegisterPatient(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (RegisterPatientResponseType)results[0];
        }

        public void FKTVRegisterPatientAsync(RegisterPatientRequestType FKTVRegisterPatientRequest) {
            this.FKTVRegisterPatientAsync(FKTVRegisterPatientRequest, null);
        }

        public void FKTVRegisterPatientAsync(RegisterPatientRequestType FKTVRegisterPatientRequest, object userState) {
            if (this.FKTVRegisterPatientOperationCompleted == null) {
                this.FKTVRegisterPatientOperationCompleted = new SendOrPostCallback(this.OnFKTVRegisterPatientOperationCompleted);
            }
            this.InvokeAsync("FKTVRegisterPatient", new object[] { FKTVRegisterPatientRequest }, this.FKTVRegisterPatientOperationCompleted, userState);
        }

        private void OnFKTVRegisterPatientOperationCompleted(object arg) {
            if (this.FKTVRegisterPatientCompleted != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVRegisterPatientCompleted(this, new FKTVRegisterPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/GetMessage", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.GetMessageResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public GetMessageResponseType FKTVGetMessage([XmlElement("FK.TV.GetMessageRequest", Namespace = "http://fk.se/SHS/xsd/tanden")] GetMessageRequestType FKTVGetMessageRequest) {
            object[] results = this.Invoke("FKTVGetMessage", new object[] { FKTVGetMessageRequest });
            return (GetMessageResponseType)results[0];
        }

        public IAsyncResult BeginFKTVGetMessage(GetMessageRequestType FKTVGetMessageRequest, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVGetMessage", new object[] { FKTVGetMessageRequest }, callback, asyncState);
        }

        public GetMessageResponseType EndFKTVGetMessage(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (GetMessageResponseType)results[0];
        }

        public void FKTVGetMessageAsync(GetMessageRequestType FKTVGetMessageRequest) {
            this.FKTVGetMessageAsync(FKTVGetMessageRequest, null);
        }

        public void FKTVGetMessageAsync(GetMessageRequestType FKTVGetMessageRequest, object userState) {
            if (this.FKTVGetMessageOperationCompleted == null) {
                this.FKTVGetMessageOperationCompleted = new SendOrPostCallback(this.OnFKTVGetMessageOperationCompleted);
            }
            this.InvokeAsync("FKTVGetMessage", new object[] { FKTVGetMessageRequest }, this.FKTVGetMessageOperationCompleted, userState);
        }

        private void OnFKTVGetMessageOperationCompleted(object arg) {
            if (this.FKTVGetMessageCompleted != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVGetMessageCompleted(this, new FKTVGetMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/TestConnectivity", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.TestConnectivityResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public TestConnectivityResponseType FKTVTestConnectivity([XmlElement("FK.TV.TestConnectivityRequest", Namespace = "http://fk.se/SHS/xsd/tanden")] RequestType FKTVTestConnectivityRequest) {
            object[] results = this.Invoke("FKTVTestConnectivity", new object[] { FKTVTestConnectivityRequest });
            return (TestConnectivityResponseType)results[0];
        }

        public IAsyncResult BeginFKTVTestConnectivity(RequestType FKTVTestConnectivityRequest, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestConnectivity", new object[] { FKTVTestConnectivityRequest }, callback, asyncState);
        }

        public TestConnectivityResponseType EndFKTVTestConnectivity(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (TestConnectivityResponseType)results[0];
        }

        public void FKTVTestConnectivityAsync(RequestType FKTVTestConnectivityRequest) {
            this.FKTVTestConnectivityAsync(FKTVTestConnectivityRequest, null);
        }

        public void FKTVTestConnectivityAsync(RequestType FKTVTestConnectivityRequest, object userState) {
            if (this.FKTVTestConnectivityOperationCompleted == null) {
                this.FKTVTestConnectivityOperationCompleted = new SendOrPostCallback(this.OnFKTVTestConnectivityOperationCompleted);
            }
            this.InvokeAsync("FKTVTestConnectivity", new object[] { FKTVTestConnectivityRequest }, this.FKTVTestConnectivityOperationCompleted, userState);
        }

        private void OnFKTVTestConnectivityOperationCompleted(object arg) {
            if (this.FKTVTestConnectivityCompleted != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVTestConnectivityCompleted(this, new FKTVTestConnectivityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/TestRoundTrip", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVTestRoundTrip([XmlElement("FK.TV.TestRoundTripRequest", Namespace = "http://fk.se/SHS/xsd/tanden")] TestRoundTripRequestType FKTVTestRoundTripRequest) {
            object[] results = this.Invoke("FKTVTestRoundTrip", new object[] { FKTVTestRoundTripRequest });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVTestRoundTrip(TestRoundTripRequestType FKTVTestRoundTripRequest, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVTestRoundTrip", new object[] { FKTVTestRoundTripRequest }, callback, asyncState);
        }

        public ReceiptType EndFKTVTestRoundTrip(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVTestRoundTripAsync(TestRoundTripRequestType FKTVTestRoundTripRequest) {
            this.FKTVTestRoundTripAsync(FKTVTestRoundTripRequest, null);
        }

        public void FKTVTestRoundTripAsync(TestRoundTripRequestType FKTVTestRoundTripRequest, object userState) {
            if (this.FKTVTestRoundTripOperationCompleted == null) {
                this.FKTVTestRoundTripOperationCompleted = new SendOrPostCallback(this.OnFKTVTestRoundTripOperationCompleted);
            }
            this.InvokeAsync("FKTVTestRoundTrip", new object[] { FKTVTestRoundTripRequest }, this.FKTVTestRoundTripOperationCompleted, userState);
        }

        private void OnFKTVTestRoundTripOperationCompleted(object arg) {
            if (this.FKTVTestRoundTripCompleted != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVTestRoundTripCompleted(this, new FKTVTestRoundTripCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/SendAttachment2", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSendAttachmentv2([XmlElement("FK.TV.SendAttachmentRequest.v2", Namespace = "http://fk.se/SHS/xsd/tanden")] SendAttachmentRequest2Type FKTVSendAttachmentRequestv2) {
            object[] results = this.Invoke("FKTVSendAttachmentv2", new object[] { FKTVSendAttachmentRequestv2 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVSendAttachmentv2(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSendAttachmentv2", new object[] { FKTVSendAttachmentRequestv2 }, callback, asyncState);
        }

        public ReceiptType EndFKTVSendAttachmentv2(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVSendAttachmentv2Async(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2) {
            this.FKTVSendAttachmentv2Async(FKTVSendAttachmentRequestv2, null);
        }

        public void FKTVSendAttachmentv2Async(SendAttachmentRequest2Type FKTVSendAttachmentRequestv2, object userState) {
            if (this.FKTVSendAttachmentv2OperationCompleted == null) {
                this.FKTVSendAttachmentv2OperationCompleted = new SendOrPostCallback(this.OnFKTVSendAttachmentv2OperationCompleted);
            }
            this.InvokeAsync("FKTVSendAttachmentv2", new object[] { FKTVSendAttachmentRequestv2 }, this.FKTVSendAttachmentv2OperationCompleted, userState);
        }

        private void OnFKTVSendAttachmentv2OperationCompleted(object arg) {
            if (this.FKTVSendAttachmentv2Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVSendAttachmentv2Completed(this, new FKTVSendAttachmentv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/PreAssessmentSTB3", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentSTBv3([XmlElement("FK.TV.PreAssessmentSTBRequest.v3", Namespace = "http://fk.se/SHS/xsd/tanden")] PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            object[] results = this.Invoke("FKTVPreAssessmentSTBv3", new object[] { FKTVPreAssessmentSTBRequestv3 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVPreAssessmentSTBv3(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentSTBv3", new object[] { FKTVPreAssessmentSTBRequestv3 }, callback, asyncState);
        }

        public ReceiptType EndFKTVPreAssessmentSTBv3(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVPreAssessmentSTBv3Async(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3) {
            this.FKTVPreAssessmentSTBv3Async(FKTVPreAssessmentSTBRequestv3, null);
        }

        public void FKTVPreAssessmentSTBv3Async(PreAssessmentSTBRequest3Type FKTVPreAssessmentSTBRequestv3, object userState) {
            if (this.FKTVPreAssessmentSTBv3OperationCompleted == null) {
                this.FKTVPreAssessmentSTBv3OperationCompleted = new SendOrPostCallback(this.OnFKTVPreAssessmentSTBv3OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentSTBv3", new object[] { FKTVPreAssessmentSTBRequestv3 }, this.FKTVPreAssessmentSTBv3OperationCompleted, userState);
        }

        private void OnFKTVPreAssessmentSTBv3OperationCompleted(object arg) {
            if (this.FKTVPreAssessmentSTBv3Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVPreAssessmentSTBv3Completed(this, new FKTVPreAssessmentSTBv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/StatisticalVisit3", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVStatisticalVisitv3([XmlElement("FK.TV.StatisticalVisitRequest.v3", Namespace = "http://fk.se/SHS/xsd/tanden")] StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3) {
            object[] results = this.Invoke("FKTVStatisticalVisitv3", new object[] { FKTVStatisticalVisitRequestv3 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVStatisticalVisitv3(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVStatisticalVisitv3", new object[] { FKTVStatisticalVisitRequestv3 }, callback, asyncState);
        }

        public ReceiptType EndFKTVStatisticalVisitv3(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVStatisticalVisitv3Async(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3) {
            this.FKTVStatisticalVisitv3Async(FKTVStatisticalVisitRequestv3, null);
        }

        public void FKTVStatisticalVisitv3Async(StatisticalVisitRequest3Type FKTVStatisticalVisitRequestv3, object userState) {
            if (this.FKTVStatisticalVisitv3OperationCompleted == null) {
                this.FKTVStatisticalVisitv3OperationCompleted = new SendOrPostCallback(this.OnFKTVStatisticalVisitv3OperationCompleted);
            }
            this.InvokeAsync("FKTVStatisticalVisitv3", new object[] { FKTVStatisticalVisitRequestv3 }, this.FKTVStatisticalVisitv3OperationCompleted, userState);
        }

        private void OnFKTVStatisticalVisitv3OperationCompleted(object arg) {
            if (this.FKTVStatisticalVisitv3Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVStatisticalVisitv3Completed(this, new FKTVStatisticalVisitv3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/ReverseClaim2", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVReverseClaimv2([XmlElement("FK.TV.ReverseClaimRequest.v2", Namespace = "http://fk.se/SHS/xsd/tanden")] ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            object[] results = this.Invoke("FKTVReverseClaimv2", new object[] { FKTVReverseClaimRequestv2 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVReverseClaimv2(ReverseClaimRequestType FKTVReverseClaimRequestv2, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVReverseClaimv2", new object[] { FKTVReverseClaimRequestv2 }, callback, asyncState);
        }

        public ReceiptType EndFKTVReverseClaimv2(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVReverseClaimv2Async(ReverseClaimRequestType FKTVReverseClaimRequestv2) {
            this.FKTVReverseClaimv2Async(FKTVReverseClaimRequestv2, null);
        }

        public void FKTVReverseClaimv2Async(ReverseClaimRequestType FKTVReverseClaimRequestv2, object userState) {
            if (this.FKTVReverseClaimv2OperationCompleted == null) {
                this.FKTVReverseClaimv2OperationCompleted = new SendOrPostCallback(this.OnFKTVReverseClaimv2OperationCompleted);
            }
            this.InvokeAsync("FKTVReverseClaimv2", new object[] { FKTVReverseClaimRequestv2 }, this.FKTVReverseClaimv2OperationCompleted, userState);
        }

        private void OnFKTVReverseClaimv2OperationCompleted(object arg) {
            if (this.FKTVReverseClaimv2Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVReverseClaimv2Completed(this, new FKTVReverseClaimv2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/SubscriptionDentalCare4", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubscriptionDentalCarev4([XmlElement("FK.TV.SubscriptionDentalCareNotification.v4", Namespace = "http://fk.se/SHS/xsd/tanden")] SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4) {
            object[] results = this.Invoke("FKTVSubscriptionDentalCarev4", new object[] { FKTVSubscriptionDentalCareNotificationv4 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVSubscriptionDentalCarev4(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubscriptionDentalCarev4", new object[] { FKTVSubscriptionDentalCareNotificationv4 }, callback, asyncState);
        }

        public ReceiptType EndFKTVSubscriptionDentalCarev4(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVSubscriptionDentalCarev4Async(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4) {
            this.FKTVSubscriptionDentalCarev4Async(FKTVSubscriptionDentalCareNotificationv4, null);
        }

        public void FKTVSubscriptionDentalCarev4Async(SubscriptionDentalCareNotificationRequest4Type FKTVSubscriptionDentalCareNotificationv4, object userState) {
            if (this.FKTVSubscriptionDentalCarev4OperationCompleted == null) {
                this.FKTVSubscriptionDentalCarev4OperationCompleted = new SendOrPostCallback(this.OnFKTVSubscriptionDentalCarev4OperationCompleted);
            }
            this.InvokeAsync("FKTVSubscriptionDentalCarev4", new object[] { FKTVSubscriptionDentalCareNotificationv4 }, this.FKTVSubscriptionDentalCarev4OperationCompleted, userState);
        }

        private void OnFKTVSubscriptionDentalCarev4OperationCompleted(object arg) {
            if (this.FKTVSubscriptionDentalCarev4Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVSubscriptionDentalCarev4Completed(this, new FKTVSubscriptionDentalCarev4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/SubmitClaim4", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVSubmitClaimv4([XmlElement("FK.TV.SubmitClaimRequest.v4", Namespace = "http://fk.se/SHS/xsd/tanden")] FullClaimRequest4Type FKTVSubmitClaimRequestv4) {
            object[] results = this.Invoke("FKTVSubmitClaimv4", new object[] { FKTVSubmitClaimRequestv4 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVSubmitClaimv4(FullClaimRequest4Type FKTVSubmitClaimRequestv4, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVSubmitClaimv4", new object[] { FKTVSubmitClaimRequestv4 }, callback, asyncState);
        }

        public ReceiptType EndFKTVSubmitClaimv4(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVSubmitClaimv4Async(FullClaimRequest4Type FKTVSubmitClaimRequestv4) {
            this.FKTVSubmitClaimv4Async(FKTVSubmitClaimRequestv4, null);
        }

        public void FKTVSubmitClaimv4Async(FullClaimRequest4Type FKTVSubmitClaimRequestv4, object userState) {
            if (this.FKTVSubmitClaimv4OperationCompleted == null) {
                this.FKTVSubmitClaimv4OperationCompleted = new SendOrPostCallback(this.OnFKTVSubmitClaimv4OperationCompleted);
            }
            this.InvokeAsync("FKTVSubmitClaimv4", new object[] { FKTVSubmitClaimRequestv4 }, this.FKTVSubmitClaimv4OperationCompleted, userState);
        }

        private void OnFKTVSubmitClaimv4OperationCompleted(object arg) {
            if (this.FKTVSubmitClaimv4Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVSubmitClaimv4Completed(this, new FKTVSubmitClaimv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/PreAssessmentClaim4", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ReceiptResponse", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ReceiptType FKTVPreAssessmentClaimv4([XmlElement("FK.TV.PreAssessmentClaimRequest.v4", Namespace = "http://fk.se/SHS/xsd/tanden")] PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            object[] results = this.Invoke("FKTVPreAssessmentClaimv4", new object[] { FKTVPreAssessmentClaimRequestv4 });
            return (ReceiptType)results[0];
        }

        public IAsyncResult BeginFKTVPreAssessmentClaimv4(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVPreAssessmentClaimv4", new object[] { FKTVPreAssessmentClaimRequestv4 }, callback, asyncState);
        }

        public ReceiptType EndFKTVPreAssessmentClaimv4(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ReceiptType)results[0];
        }

        public void FKTVPreAssessmentClaimv4Async(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4) {
            this.FKTVPreAssessmentClaimv4Async(FKTVPreAssessmentClaimRequestv4, null);
        }

        public void FKTVPreAssessmentClaimv4Async(PreAssessmentClaimRequest4Type FKTVPreAssessmentClaimRequestv4, object userState) {
            if (this.FKTVPreAssessmentClaimv4OperationCompleted == null) {
                this.FKTVPreAssessmentClaimv4OperationCompleted = new SendOrPostCallback(this.OnFKTVPreAssessmentClaimv4OperationCompleted);
            }
            this.InvokeAsync("FKTVPreAssessmentClaimv4", new object[] { FKTVPreAssessmentClaimRequestv4 }, this.FKTVPreAssessmentClaimv4OperationCompleted, userState);
        }

        private void OnFKTVPreAssessmentClaimv4OperationCompleted(object arg) {
            if (this.FKTVPreAssessmentClaimv4Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVPreAssessmentClaimv4Completed(this, new FKTVPreAssessmentClaimv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/ValidateClaim4", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.ValidateClaimResponse.v4", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public ValidateClaimResponse4Type FKTVValidateClaimv4([XmlElement("FK.TV.ValidateClaimRequest.v4", Namespace = "http://fk.se/SHS/xsd/tanden")] FullClaimRequest4Type FKTVValidateClaimRequestv4) {
            object[] results = this.Invoke("FKTVValidateClaimv4", new object[] { FKTVValidateClaimRequestv4 });
            return (ValidateClaimResponse4Type)results[0];
        }

        public IAsyncResult BeginFKTVValidateClaimv4(FullClaimRequest4Type FKTVValidateClaimRequestv4, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVValidateClaimv4", new object[] { FKTVValidateClaimRequestv4 }, callback, asyncState);
        }

        public ValidateClaimResponse4Type EndFKTVValidateClaimv4(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (ValidateClaimResponse4Type)results[0];
        }

        public void FKTVValidateClaimv4Async(FullClaimRequest4Type FKTVValidateClaimRequestv4) {
            this.FKTVValidateClaimv4Async(FKTVValidateClaimRequestv4, null);
        }

        public void FKTVValidateClaimv4Async(FullClaimRequest4Type FKTVValidateClaimRequestv4, object userState) {
            if (this.FKTVValidateClaimv4OperationCompleted == null) {
                this.FKTVValidateClaimv4OperationCompleted = new SendOrPostCallback(this.OnFKTVValidateClaimv4OperationCompleted);
            }
            this.InvokeAsync("FKTVValidateClaimv4", new object[] { FKTVValidateClaimRequestv4 }, this.FKTVValidateClaimv4OperationCompleted, userState);
        }

        private void OnFKTVValidateClaimv4OperationCompleted(object arg) {
            if (this.FKTVValidateClaimv4Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVValidateClaimv4Completed(this, new FKTVValidateClaimv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/CheckPatient4", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.CheckPatientResponse.v4", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse4Type FKTVCheckPatientv4([XmlElement("FK.TV.CheckPatientRequest.v4", Namespace = "http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv4) {
            object[] results = this.Invoke("FKTVCheckPatientv4", new object[] { FKTVCheckPatientRequestv4 });
            return (CheckPatientResponse4Type)results[0];
        }

        public IAsyncResult BeginFKTVCheckPatientv4(CheckPatientRequest3Type FKTVCheckPatientRequestv4, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv4", new object[] { FKTVCheckPatientRequestv4 }, callback, asyncState);
        }

        public CheckPatientResponse4Type EndFKTVCheckPatientv4(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (CheckPatientResponse4Type)results[0];
        }

        public void FKTVCheckPatientv4Async(CheckPatientRequest3Type FKTVCheckPatientRequestv4) {
            this.FKTVCheckPatientv4Async(FKTVCheckPatientRequestv4, null);
        }

        public void FKTVCheckPatientv4Async(CheckPatientRequest3Type FKTVCheckPatientRequestv4, object userState) {
            if (this.FKTVCheckPatientv4OperationCompleted == null) {
                this.FKTVCheckPatientv4OperationCompleted = new SendOrPostCallback(this.OnFKTVCheckPatientv4OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv4", new object[] { FKTVCheckPatientRequestv4 }, this.FKTVCheckPatientv4OperationCompleted, userState);
        }

        private void OnFKTVCheckPatientv4OperationCompleted(object arg) {
            if (this.FKTVCheckPatientv4Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVCheckPatientv4Completed(this, new FKTVCheckPatientv4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        [SoapDocumentMethod("https://ws.forsakringskassan.se/ws/CheckPatient5", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Bare)]
        [return: XmlElement("FK.TV.CheckPatientResponse.v5", Namespace = "http://fk.se/SHS/xsd/tanden")]
        public CheckPatientResponse5Type FKTVCheckPatientv5([XmlElement("FK.TV.CheckPatientRequest.v5", Namespace = "http://fk.se/SHS/xsd/tanden")] CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            object[] results = this.Invoke("FKTVCheckPatientv5", new object[] { FKTVCheckPatientRequestv5 });
            return (CheckPatientResponse5Type)results[0];
        }

        public IAsyncResult BeginFKTVCheckPatientv5(CheckPatientRequest3Type FKTVCheckPatientRequestv5, AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("FKTVCheckPatientv5", new object[] { FKTVCheckPatientRequestv5 }, callback, asyncState);
        }

        public CheckPatientResponse5Type EndFKTVCheckPatientv5(IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return (CheckPatientResponse5Type)results[0];
        }

        public void FKTVCheckPatientv5Async(CheckPatientRequest3Type FKTVCheckPatientRequestv5) {
            this.FKTVCheckPatientv5Async(FKTVCheckPatientRequestv5, null);
        }

        public void FKTVCheckPatientv5Async(CheckPatientRequest3Type FKTVCheckPatientRequestv5, object userState) {
            if (this.FKTVCheckPatientv5OperationCompleted == null) {
                this.FKTVCheckPatientv5OperationCompleted = new SendOrPostCallback(this.OnFKTVCheckPatientv5OperationCompleted);
            }
            this.InvokeAsync("FKTVCheckPatientv5", new object[] { FKTVCheckPatientRequestv5 }, this.FKTVCheckPatientv5OperationCompleted, userState);
        }

        private void OnFKTVCheckPatientv5OperationCompleted(object arg) {
            if (this.FKTVCheckPatientv5Completed != null) {
                InvokeCompletedEventArgs invokeArgs = (InvokeCompletedEventArgs)arg;
                this.FKTVCheckPatientv5Completed(this, new FKTVCheckPatientv5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }

        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
    }
}
