// PatientHandler's fetch of FK's answer to a request sent in the background (GetMessageFromFKAsync, which 007's
// JOURNAL1.RollBackTVR starts after sending a claim reversal); the patient check's answer is the DataSet the
// TandenCheckPatient_Vn calls return.
using System;
using System.ComponentModel;
using System.Data;

using OPUS.Data.Main;
using OPUS.BusinessLogic.Enums;

namespace OPUS.Global
{
    public partial class PatientHandler
    {
        /// <summary>
        /// Holds the worker for the fetch that is running. GetMessageFromFKAsync sets it and
        /// BgWorkerGetMessage_RunWorkerCompleted sets it back to null.
        /// PatientHandler_ActiveCustomerChanged cancels only while the field is not null.
        /// </summary>
        private BackgroundWorker _BGWorkerGetMessage;

        /// <summary>
        /// Starts the fetch on a background thread and returns at once. requestID travels as the
        /// worker's argument and is unpacked again in BgWorkerGetMessage_DoWork. The handler also
        /// subscribes to ActiveCustomerChanged, so switching patient during the wait can cancel the
        /// fetch. The completion handler removes that subscription.
        /// </summary>
        public void GetMessageFromFKAsync(Guid requestID)
        {
            this._BGWorkerGetMessage = new BackgroundWorker();
            // Without this, CancelAsync in PatientHandler_ActiveCustomerChanged would throw
            // InvalidOperationException instead of requesting cancellation.
            this._BGWorkerGetMessage.WorkerSupportsCancellation = true;     // allow PatientHandler.GetMessageFromFKAsync() to be cancelled
            this._BGWorkerGetMessage.RunWorkerCompleted += new RunWorkerCompletedEventHandler(BgWorkerGetMessage_RunWorkerCompleted);
            this._BGWorkerGetMessage.DoWork += new DoWorkEventHandler(BgWorkerGetMessage_DoWork);
            this._BGWorkerGetMessage.RunWorkerAsync(requestID);

            // The unsubscribe in BgWorkerGetMessage_RunWorkerCompleted builds a new delegate to
            // the same method on the same instance. Delegate equality compares target and method,
            // so that removal matches this subscription.
            OpusGlobal.Instance().ActiveCustomerChanged += new OpusGlobal.OpusCustomerChangedEventHandler(PatientHandler_ActiveCustomerChanged);
        }

        /// <summary>
        /// Cancellation is cooperative. CancelAsync only sets CancellationPending, and DoWork
        /// checks that flag once, right after its 10-second pause. A patient change later than that
        /// does not stop the service calls that follow.
        /// </summary>
        private void PatientHandler_ActiveCustomerChanged(object sender, OpusCustomerChangedEventArgs e)
        {
            if (this._BGWorkerGetMessage != null)
                this._BGWorkerGetMessage.CancelAsync();
        }

        /// <summary>
        /// Runs on a worker thread and reads OpusGlobal's active business and active customer when
        /// each call is made, not at the moment the fetch was started. Nothing happens unless the
        /// argument is a Guid and SeFKInterface2b is on. Even then, the completion handler still
        /// runs with Cancelled false and refreshes the active customer.
        /// </summary>
        private void BgWorkerGetMessage_DoWork(object sender, DoWorkEventArgs e)
        {
            if (e.Argument is Guid)
            {
                Guid requestID = (Guid)e.Argument;
                OpusGlobal ADC = OpusGlobal.Instance();
                if (ADC.App.SeFKInterface2b)
                {
                    // Blocks only this worker thread for 10,000 ms. The cancellation check comes
                    // after the pause, so a patient change during those 10 seconds stops the fetch
                    // before any service call is made.
                    System.Threading.Thread.Sleep(10000);
                    if (((BackgroundWorker)sender).CancellationPending)
                    {
                        e.Cancel = true;    // signal that this thread is cancelled so that some action can be taken if required.
                                            // please refer  http://msdn.microsoft.com/en-us/library/system.componentmodel.backgroundworker.cancelasync(v=vs.100).aspx
                        return;
                    }
                    // count stays 0 when FKServiceVersion matches none of the seven versions
                    // tested below. In that case no claim processing, refresh or invoice check
                    // runs.
                    int count = 0;

                    // check different versions to determine which method should be called
                    if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
                    {
                        // The version-to-method mapping is 2ab_1 to V2, 2ab_2 to V3, 2b_1 to V4,
                        // 2b_2 to V5, 2b_3 to V6, 2b_5 to V7 and 2b_8 to V8.
                        // BgWorkerGetMessageProcessClaimResponses uses the same mapping, so a new
                        // version has to be added in both places.
                        count = ADC.DentalWebService.TandenGetMessage_V2(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V3(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V4(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V5(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V6(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V7(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V8(
                                ADC.ActiveBusiness.ActorID,
                                ADC.ActiveBusiness.OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }

                    // Only a positive count from the service leads further. The order is: process
                    // the claim responses, then drop and reload the FK patient cache so
                    // FkPatientData reflects them, then check for invoices.
                    if (count > 0)
                    {
                        BgWorkerGetMessageProcessClaimResponses(requestID, ADC);

                        // refresh FKPatientHandler, for showing warning of FKPatient status
                        this.RefreshFKPatientData();

                        // When no invoice is counted for this request id (a result below 1), the
                        // claim message for the same request id is fetched with false as its
                        // second argument.
                        if (ADC.DentalWebService.CountInvoiceByRequestID(requestID) < 1)
                        {
                            // klinikservice Fakturahantering
                            ADC.DentalWebService.GetClaimMessageByRequestID(requestID, false);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Static: everything it needs comes from the passed OpusGlobal. For the matched version it
        /// first processes claim responses for the active business's actor and clinic, using the
        /// request id but no OrgNo. It then runs the same version's patient check for the active
        /// customer, with true as the last argument.
        /// </summary>
        private static void BgWorkerGetMessageProcessClaimResponses(Guid requestID, OpusGlobal opusGlobal)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V2(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                // ActiveCustomer must be a Patient, or this cast throws InvalidCastException on
                // the worker thread. BackgroundWorker passes such an exception to
                // RunWorkerCompleted as e.Error with Cancelled false, so the active customer is
                // still refreshed.
                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V2(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V3(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V3(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V4(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V4(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V5(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V5(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V6(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                // From V6 on, the patient check takes ClinicNo before OrgNo. V2 to V5 take no
                // ClinicNo at all, so the argument order differs between versions.
                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V6(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V7(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V7(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V8(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                DataSet patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V8(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        opusGlobal.ActiveBusiness.OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
        }

        /// <summary>
        /// Refreshes the active customer whenever the worker was not cancelled. That includes runs
        /// that did no work and runs that ended in an exception. Clearing the field and removing
        /// the subscription ends the link with customer changes, whichever way the run ended.
        /// </summary>
        private void BgWorkerGetMessage_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (!e.Cancelled)
                OpusGlobal.Instance().RefreshActiveCustomer(sender, enumCustomerChangedType.FKTvr2008Changed);

            this._BGWorkerGetMessage = null;
            OpusGlobal.Instance().ActiveCustomerChanged -= new OpusGlobal.OpusCustomerChangedEventHandler(PatientHandler_ActiveCustomerChanged);
        }
    }
}
