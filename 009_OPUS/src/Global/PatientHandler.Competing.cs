/*
 * Wraps one patient record from a data row and shows it either as a full Patient or as a
 * lightweight simple customer, chosen by the base class's simple flag. It can also refresh patient
 * data in the background through the dental web service. Both views read the shared drActor row
 * and build their object lazily on first read. The refresh runs on a new BackgroundWorker. Its
 * work handler picks a TandenCheckPatient call by the configured service version and then calls
 * RefreshFKPatientData, and its completion handler forwards the result to the public completion
 * event.
 */
using System;
using System.ComponentModel;
using System.Data;

using FKT = OPUS.Data.Dental;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Enums;

namespace OPUS.Global
{
    public partial class PatientHandler : PatientHandlerBase
    {
        #region Fields...


        /// <summary>
        /// Raised by the worker's completion handler, with the worker as sender. Subscribe before
        /// calling RefreshFKPatientDataFromFKAsync, or the single notification for that run is
        /// missed.
        /// </summary>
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
                // In simple mode the full view is withheld and callers must use DataSimple. The
                // two properties never both return an object for the same handler.
                if (this._actorIsSimple)
                    return null;

                // Built from the row on first read and cached in _mainActor, so later reads return
                // the same instance until the setter replaces it.
                if (this._mainActor == null)
                    this._mainActor = new Patient(this.drActor);

                return (Patient)this._mainActor;
            }
            // The setter ignores the simple flag, so a value stored here stays hidden behind the
            // null return while the actor is simple.
            set { this._mainActor = value; }
        }

        #endregion Properties...


        #region Methods...
        public void RefreshFKPatientDataFromFKAsync()
        {
            // A fresh worker per call, so overlapping calls each run their own refresh and each
            // raises the completion event once.
            BackgroundWorker bgWorker = new BackgroundWorker();
            bgWorker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(BgWorker_RefreshFKPatientFromFKCompleted);
            bgWorker.DoWork += new DoWorkEventHandler(BgWorker_DoRefreshFKPatientFromFK);
            bgWorker.RunWorkerAsync();
        }

        private void BgWorker_DoRefreshFKPatientFromFK(object sender, DoWorkEventArgs e)
        {
            try
            {
                OpusGlobal ADC = OpusGlobal.Instance();
                // Works on the global active customer, not on this handler's own row. If the
                // active customer is not a Patient, the cast throws and the catch below swallows
                // it.
                Patient currentPatient = (Patient)ADC.ActiveCustomer;
                // At most one branch runs. A version not listed here makes no service call but
                // still goes on to RefreshFKPatientData.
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

                    // From V6 on, the call also passes ClinicNo, placed between the business
                    // ActorID and OrgNo. The remaining arguments keep the same order as in the
                    // earlier versions.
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

                // Runs on the worker thread after whichever service call was made. An exception
                // here or in the call skips to the catch.
                this.RefreshFKPatientData();
            }
            catch (Exception)
            {
                // silently
            }
        }

        /// <summary>
        /// Because the work handler catches every exception, e.Error is null here even when the
        /// service call failed, so subscribers cannot tell success from failure.
        /// </summary>
        private void BgWorker_RefreshFKPatientFromFKCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            // Skips raising when nobody has subscribed.
            if (this.RefreshFKPatientDataFromFKAsyncCompleted != null)
                this.RefreshFKPatientDataFromFKAsyncCompleted(sender, e);
        }

        #endregion Methods...


        #region Simple Customer...
        public IPatientSimple DataSimple
        {
            get
            {
                // Returns null for a full actor, mirroring the guard in Data.
                if (_actorIsSimple)
                {
                    // Built from the same row on first read and cached in _simpleActor.
                    if (this._simpleActor == null)
                        this._simpleActor = new CustomerSimple(this.drActor);

                    return (IPatientSimple)this._simpleActor;
                }
                else
                    return null;
            }
            set
            {
                // In simple mode the value must be a CustomerSimple or the cast throws. Otherwise
                // it is cast to Patient and stored through Data, so an object of neither type
                // throws InvalidCastException.
                if (_actorIsSimple)
                    this._simpleActor = (CustomerSimple)value;
                else
                    this.Data = (Patient)value;
            }
        }
        #endregion Simple Customer...
    }
}
