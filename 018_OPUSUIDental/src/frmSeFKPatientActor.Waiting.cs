// Members of frmSeFKPatientActor moved unchanged out of frmSeFKPatientActor.cs: checkPatient_Click calls
// DentalWebService.TandenCheckPatient_V5 in the short form (waits in 009's OPUS.WebService.Waits.cs: 022's V5 check
// is not written yet). Left out of the build. (OpenTVR and its menu handler are back in frmSeFKPatientActor.cs: frmTVR2008 builds.)
#region

using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Text.RegularExpressions;

using OPUS.General;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.UI.General.Properties;
using OPUS.BusinessLogic.Enums;

using OpusPatient = OPUS.Global.PatientHandler;
using static OPUS.UI.General.UserMessage;

#endregion

namespace OPUS.UI.Dental
{
    public partial class frmSeFKPatientActor : frmBase
    {

        private void checkPatient_Click(object sender, EventArgs e)
        {
            frmSynchronousStatusInfo frmssi = new frmSynchronousStatusInfo(1);
            OPUS.Global.OpusGlobal opusMain = OPUS.Global.OpusGlobal.Instance();
            bool isRegistred = true;

            try
            {
                if (!CheckForeignID()) return;

                frmssi.Show();
                // This lets the status window paint before the blocking web service call freezes
                // the UI thread.
                Application.DoEvents();

                DataSet dsf = null;

                // The service method follows the configured service version. From Version5 on, the
                // clinic number is also sent. If no branch matches, dsf stays null, and reading
                // its tables below throws into the catch.
                if (opusMain.App.FKServiceVersion == FKServiceVersion.Version1)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V2(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _actorID,
                        this._ssn,
                        this._country,
                        this._EUCertificateNo,
                        this._passportNo,
                        true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version2)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V3(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _actorID,
                        this._ssn,
                        this._country,
                        this._EUCertificateNo,
                        this._passportNo,
                        true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version3)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V4(
                        opusMain.ActiveBusiness.ActorID,
                        opusMain.ActiveBusiness.OrgNo,
                        _actorID,
                        this._ssn,
                        this._country,
                        this._EUCertificateNo,
                        this._passportNo,
                        true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version4)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V5(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version5)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V6(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.ClinicNo,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version6)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V7(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.ClinicNo,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }
                else if (opusMain.App.FKServiceVersion == FKServiceVersion.Version7)
                {
                    dsf = opusMain.DentalWebService.TandenCheckPatient_V8(
                       opusMain.ActiveBusiness.ActorID,
                       opusMain.ActiveBusiness.ClinicNo,
                       opusMain.ActiveBusiness.OrgNo,
                       _actorID,
                       this._ssn,
                       this._country,
                       this._EUCertificateNo,
                       this._passportNo,
                       true
                    );
                }

                // The status window is closed before the form is refilled. The catch closes it
                // too, so it never stays open after a failure.
                frmssi.Close();

                // The form is reloaded from stored data after the check. This call may itself show
                // the create controls, so the lines below then set them again from the response.
                this.FillFormData(_actorID);

                // Registration is decided from the fresh response, not from the reloaded row. If
                // the response holds no patient row, the patient counts as registered and the
                // create controls are hidden.
                if (dsf.Tables["SeFKPatientActor"].Rows.Count > 0 && !dsf.Tables["SeFKPatientActor"].Rows[0]["FkRegistered"].NotDBNullBool())
                {
                    isRegistred = false;
                }

                // Visa Skapa FK-patient knapp om patienten inte registrerad hos FK...
                this.cmdCreatePatient.Visible = !isRegistred;
                this.lblError.Visible = !isRegistred;
                this.lblCreatePatient.Visible = !isRegistred;

                // Informera att uppgifter har ändrats
                opusMain.RefreshActiveCustomer(this, OPUS.Global.enumCustomerChangedType.InsuranceChanged);
            }
            catch (Exception ex)
            {
                frmssi.Close();
                HandleError(ex);
            }
        }

        // Designer statements that wire the handlers above, moved unchanged out of InitializeComponent;
        // each goes back to its place as its handler joins.
        private void WaitingHandlers_frmSeFKPatientActor_cs()
        {
            // frmSeFKPatientActor.cs line 2122
            this.cmdCheckPatient.Click += new System.EventHandler(this.checkPatient_Click);
        }
    }
}
