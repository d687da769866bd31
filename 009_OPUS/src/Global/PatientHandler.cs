using System;
using System.ComponentModel;
using System.Data;

using FKT = OPUS.Data.Dental;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Enums;

namespace OPUS.Global
{
    /// <summary>
    /// Holds one patient's record and a cached copy of its dental insurance record, and runs two
    /// background jobs: a standing check with a refresh of the cache, and a delayed fetch of
    /// replies for a request ID.
    /// </summary>
    public partial class PatientHandler : PatientHandlerBase
    {
        #region Fields...

        private BackgroundWorker _BGWorkerGetMessage;

        public event EventHandler RefreshFKPatientDataFromFKAsyncCompleted;
        #endregion Fields...


        #region Constructor...
        public PatientHandler() : base()
        { }

        public PatientHandler(DataRow dr) : base(dr)
        { }

        public PatientHandler(int actorID) : base(actorID)
        { }

        public PatientHandler(int actorID, bool simple) : base(actorID, simple)
        { }
        #endregion Constructor...


        #region Properties...
        public Patient Data
        {
            get
            {
                // Simple actors have no full Patient record, so this returns null; read DataSimple
                // for them instead.
                if (this._actorIsSimple)
                    return null;

                if (this._mainActor == null)
                    this._mainActor = new Patient(this.drActor);

                return (Patient)this._mainActor;
            }
            set { this._mainActor = value; }
        }

        #endregion Properties...


        #region Methods...
        /// <summary>
        /// Each call creates its own worker. It is not stored, so it cannot be cancelled, and
        /// overlapping calls each raise RefreshFKPatientDataFromFKAsyncCompleted.
        /// </summary>
        public void RefreshFKPatientDataFromFKAsync()
        {
            BackgroundWorker bgWorker = new BackgroundWorker();
            bgWorker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(BgWorker_RefreshFKPatientFromFKCompleted);
            bgWorker.DoWork += new DoWorkEventHandler(BgWorker_DoRefreshFKPatientFromFK);
            bgWorker.RunWorkerAsync();
        }

        private void BgWorker_DoRefreshFKPatientFromFK(object sender, DoWorkEventArgs e)
        {
            // Every exception here is swallowed, including a failed cast or a null active
            // customer. Subscribers to the completed event therefore see e.Error as null whether
            // or not the check succeeded.
            try
            {
                OpusGlobal ADC = OpusGlobal.Instance();
                // The check uses the globally active customer and business, while
                // RefreshFKPatientData below reloads this handler's own actor.
                Patient currentPatient = (Patient)ADC.ActiveCustomer;
                // The service method must match the configured interface version. From V6 on the
                // call also takes ClinicNo before OrgNo. A version not listed makes no check, but
                // the cached record is still reloaded.
                if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
                {
                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V2(
                            ADC.ActiveBusiness.ActorID,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }
                else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
                {
                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V3(
                            ADC.ActiveBusiness.ActorID,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }
                else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
                {
                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V4(
                            ADC.ActiveBusiness.ActorID,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }
                else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
                {
                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V5(
                            ADC.ActiveBusiness.ActorID,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }
                else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
                {

                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V6(
                            ADC.ActiveBusiness.ActorID,
                            ADC.ActiveBusiness.ClinicNo,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }
                else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
                {

                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V7(
                            ADC.ActiveBusiness.ActorID,
                            ADC.ActiveBusiness.ClinicNo,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }
                else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                {

                    FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                    ADC.DentalWebService.TandenCheckPatient_V8(
                            ADC.ActiveBusiness.ActorID,
                            ADC.ActiveBusiness.ClinicNo,
                            ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                            ADC.ActiveCustomer.ActorID,
                            ADC.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, false);
                }

                // This reload runs after the check so that the cache reflects the standing the
                // check has just reported.
                this.RefreshFKPatientData();
            }
            catch (Exception)
            {
                // silently
            }
        }

        private void BgWorker_RefreshFKPatientFromFKCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // BackgroundWorker raises this on the thread that called RunWorkerAsync when that
            // thread has a synchronization context, which is the UI thread in Windows Forms. The
            // sender passed on is the worker, not this handler.
            if (this.RefreshFKPatientDataFromFKAsyncCompleted != null)
                this.RefreshFKPatientDataFromFKAsyncCompleted(sender, e);
        }

        /// <summary>
        /// Only the most recent worker is kept in _BGWorkerGetMessage, so only that one is
        /// cancelled when the active customer changes.
        /// </summary>
        public void GetMessageFromFKAsync(Guid requestID)
        {
            this._BGWorkerGetMessage = new BackgroundWorker();
            this._BGWorkerGetMessage.WorkerSupportsCancellation = true;     // allow PatientHandler.GetMessageFromFKAsync() to be cancelled
            this._BGWorkerGetMessage.RunWorkerCompleted += new RunWorkerCompletedEventHandler(BgWorkerGetMessage_RunWorkerCompleted);
            this._BGWorkerGetMessage.DoWork += new DoWorkEventHandler(BgWorkerGetMessage_DoWork);
            this._BGWorkerGetMessage.RunWorkerAsync(requestID);

            // Subscribed after the worker starts and removed again in
            // BgWorkerGetMessage_RunWorkerCompleted. Removing with a new delegate works because
            // delegates compare equal on target and method.
            OpusGlobal.Instance().ActiveCustomerChanged += new OpusGlobal.OpusCustomerChangedEventHandler(PatientHandler_ActiveCustomerChanged);
        }

        private void PatientHandler_ActiveCustomerChanged(object sender, OpusCustomerChangedEventArgs e)
        {
            // CancelAsync only sets CancellationPending. The worker stops only where DoWork checks
            // that flag, and there is one such check, right after the wait.
            if (this._BGWorkerGetMessage != null)
                this._BGWorkerGetMessage.CancelAsync();
        }

        private void BgWorkerGetMessage_DoWork(object sender, DoWorkEventArgs e)
        {
            // Any argument other than a Guid does nothing. The worker still completes without
            // being cancelled, so the active customer is refreshed anyway.
            if (e.Argument is Guid)
            {
                Guid requestID = (Guid)e.Argument;
                OpusGlobal ADC = OpusGlobal.Instance();
                if (ADC.App.SeFKInterface2b)
                {
                    // The 10 second wait comes before the only cancellation check. A customer
                    // change after that check does not stop the fetch, the processing or the
                    // invoice request.
                    System.Threading.Thread.Sleep(10000);
                    if (((BackgroundWorker)sender).CancellationPending)
                    {
                        e.Cancel = true;    // signal that this thread is cancelled so that some action can be taken if required.
                                            // please refer  http://msdn.microsoft.com/en-us/library/system.componentmodel.backgroundworker.cancelasync(v=vs.100).aspx
                        return;
                    }
                    // Stays 0 when the version matches none of the branches, so nothing further is
                    // processed.
                    int count = 0;

                    // check different versions to determine which method should be called
                    if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V2(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_2)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V3(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_1)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V4(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_2)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V5(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V6(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_5)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V7(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }
                    else if (ADC.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                    {
                        count = ADC.DentalWebService.TandenGetMessage_V8(
                                ADC.ActiveBusiness.ActorID,
                                ((OPUS.Data.Main.MainActor)ADC.ActiveBusiness).OrgNo,
                                ADC.ActiveBusiness.ClinicNo,
                                requestID);
                    }

                    // Claim responses, the patient re-check and the invoice request run only when
                    // the fetch reported at least one message.
                    if (count > 0)
                    {
                        // This has to come before RefreshFKPatientData so that the reloaded record
                        // includes the outcome of the processed responses.
                        BgWorkerGetMessageProcessClaimResponses(requestID, ADC);

                        // refresh FKPatientHandler, for showing warning of FKPatient status
                        this.RefreshFKPatientData();

                        // The invoice message is requested only while no invoice is stored for
                        // this request ID, so a repeated fetch for the same ID does not request it
                        // again.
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
        /// Processes the claim responses and then re-checks the active patient with the same
        /// interface version as the fetch. Unlike the check in BgWorker_DoRefreshFKPatientFromFK,
        /// it passes true as the last argument. A version that matches no branch does nothing.
        /// </summary>
        private static void BgWorkerGetMessageProcessClaimResponses(Guid requestID, OpusGlobal opusGlobal)
        {
            if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2ab_1)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V2(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                // Throws InvalidCastException when the active customer is not a Patient. Nothing
                // in this method catches it, so it ends DoWork with an error.
                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V2(
                        opusGlobal.ActiveBusiness.ActorID,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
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
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V3(
                        opusGlobal.ActiveBusiness.ActorID,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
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
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V4(
                        opusGlobal.ActiveBusiness.ActorID,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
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
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V5(
                        opusGlobal.ActiveBusiness.ActorID,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
            else if (opusGlobal.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_3)
            {
                opusGlobal.DentalWebService.ProcessClaimResponses_V6(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        requestID);

                Patient currentPatient = (Patient)opusGlobal.ActiveCustomer;
                // From V6 on, ClinicNo is passed before OrgNo, as in
                // BgWorker_DoRefreshFKPatientFromFK.
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V6(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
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
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V7(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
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
                FK_TandenCheckPatientAnswerArgs patientAnswerArgs =
                opusGlobal.DentalWebService.TandenCheckPatient_V8(
                        opusGlobal.ActiveBusiness.ActorID,
                        opusGlobal.ActiveBusiness.ClinicNo,
                        ((OPUS.Data.Main.MainActor)opusGlobal.ActiveBusiness).OrgNo,
                        opusGlobal.ActiveCustomer.ActorID,
                        opusGlobal.ActiveCustomer.DisplayedPersonalNo, currentPatient.CountryCode, currentPatient.EUCertificateNo, currentPatient.PassportNo, true);
            }
        }

        /// <summary>
        /// Cancelled here means the active customer changed during the wait, so the new customer is
        /// not overwritten. The refresh still runs when DoWork did nothing or ended with an
        /// exception, because e.Cancelled is then false.
        /// </summary>
        private void BgWorkerGetMessage_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            if (!e.Cancelled)
                OpusGlobal.Instance().RefreshActiveCustomer(sender, enumCustomerChangedType.FKTvr2008Changed);

            // Cleared and unsubscribed whatever the outcome, so a later customer change does not
            // call CancelAsync on a finished worker.
            this._BGWorkerGetMessage = null;
            OpusGlobal.Instance().ActiveCustomerChanged -= new OpusGlobal.OpusCustomerChangedEventHandler(PatientHandler_ActiveCustomerChanged);
        }
        #endregion Methods...


        #region Simple Customer...
        public IPatientSimple DataSimple
        {
            get
            {
                if (_actorIsSimple)
                {
                    if (this._simpleActor == null)
                        this._simpleActor = new CustomerSimple(this.drActor);

                    return (IPatientSimple)this._simpleActor;
                }
                else
                    return null;
            }
            // Non-simple actors must be given a Patient; any other value throws
            // InvalidCastException on the cast below.
            set
            {
                if (_actorIsSimple)
                    this._simpleActor = (CustomerSimple)value;
                else
                    this.Data = (Patient)value;
            }
        }
        #endregion Simple Customer...
    }
}
