// The main window's part in the Norwegian prescription module (SFM).
// OpusGlobal asks the window for its SfmController (DelGetSfmController: the patient refresh, the prescriptions); it is
// made on first use over 014's proxy adapter, with the SFM menu whose colour tells the login (SfmController.SetToken), and
// with the viewer controller (022) that starts the local viewer. SFMLogin logs the user in through the viewer with the
// settings the controller reads (the SFM service, the HelseID certificate, the active clinic as point of care), as
// frmActivateSFM reads them, and hands the viewer's answer to the controller as its token. The SFM menu's portals
// (enterprise, health care) open in the viewer after the login; Sync sends the clinic's users, organisations and
// practitioners to SFM; Reset PIN asks SFM to reset the active provider's PIN. SFMAuditAddRecord audits a patient's SFM
// data viewed, as OpusGlobal audits the prescriptions it registers. OpusGlobal's LoginSFM (032's SFM sync and
// notifications) is SFMLogin; its OpenSFM (018's health declaration, 007's record, 032's notifications, a patient change
// with unresolved tasks) is OpusGlobal_StartSFM: the active patient's SFM data in the viewer, after a login when none is
// active, as the SFM menu's portals open. Its SFMRegisterCave (the patient refresh, with the patient's SFM ticket) is
// OpusGlobal_SFMRegisterCave: the patient's allergies from SFM into the health declaration (SfmHelper).
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private SfmController OpusGlobal_GetSfmController(object sender, EventArgs e)
        {
            if (_sfmController == null)
            {
                _sfmController = new SfmController(new Rallavik.SFM.Adapters.SfmProxyAdapter(), menuSFM);
                _sfmViewerController = new SfmViewerController(_sfmController);
            }
            return _sfmController;
        }

        private void OpusGlobal_StartSFM(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                if (!OpusGlobal_GetSfmController(this, EventArgs.Empty).IsActive())
                    SFMLogin();
                SFMActivatePatient(false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void SFMLogin()
        {
            SfmController sfm = OpusGlobal_GetSfmController(this, EventArgs.Empty);
            SfmController.SFMSettings settings = sfm.GetSettings(_objGlobal.ActiveBusiness.drActor);
            if (!settings.SettingsOK)
            {
                if (!string.IsNullOrEmpty(settings.HealthIdError))
                    UserMessage.ShowWarning(settings.HealthIdError);
                return;
            }
            sfm.InitializeController(settings.SfmId, settings.HealthId, settings.RedirectUri, Application.ProductVersion, settings.PointOfCare,
                _objGlobal.ActiveBusiness.ActorID, settings.UserAgent, _objGlobal.ActiveBusiness.DisplayedName);
            Rectangle screen = Screen.FromControl(this).WorkingArea;
            string token = _sfmViewerController.Login(ref settings, this.Handle, screen.Width, screen.Height);
            if (string.IsNullOrEmpty(token) || token == "cancel" || token == "loginError" || token == "loginTimeout")
            {
                sfm.SetToken("");
                return;
            }
            sfm.SetSfmUrl(settings.SfmUrl);
            sfm.SetToken(token);
            sfm.GetInfoFromToken();
        }

        private void OpenSfmPortal(SFMPortal portal)
        {
            try
            {
                this.Refresh();
                SfmController sfm = OpusGlobal_GetSfmController(this, EventArgs.Empty);
                if (!sfm.IsActive())
                    SFMLogin();
                if (sfm.IsActive())
                    _sfmViewerController.TrySend(_sfmViewerController.GetOpenPortalJson("", portal, sfm.BusinessName));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSFMEnterprisePortal_Click(object sender, EventArgs e)
        {
            OpenSfmPortal(SFMPortal.Enterprise);
        }

        private void mnuSFMHealthcarePortal_Click(object sender, EventArgs e)
        {
            OpenSfmPortal(SFMPortal.HealthCare);
        }

        private void mnuSfmSync_Click(object sender, EventArgs e)
        {
            try
            {
                SfmController sfm = OpusGlobal_GetSfmController(this, EventArgs.Empty);
                if (!sfm.IsActive())
                    SFMLogin();
                if (sfm.IsActive())
                    sfm.SFMSync();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSfmResetPin_Click(object sender, EventArgs e)
        {
            try
            {
                SfmController sfm = OpusGlobal_GetSfmController(this, EventArgs.Empty);
                if (!sfm.IsActive())
                    SFMLogin();
                if (sfm.IsActive())
                    sfm.DisplayApiCallResponseStatus(sfm.ResetPin(_objGlobal.ActiveEmployee.DisplayedPersonalNo.Replace("-", "")));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Reads the patient's allergies and intolerances (cave) from SFM, as RegisterNewPrescriptions reads the
        /// prescriptions; when their text differs from the external cave of the patient's latest health declaration,
        /// SfmHelper writes it into the declaration and the update is told (SFMExternalCaveUpdated).
        /// </summary>
        private void OpusGlobal_SFMRegisterCave(object sender, OpusSFMNRegisterCaveEventArgs e)
        {
            var response = e.SfmController.GetKjAllergyIntolerance(e.PatientTicket);
            e.SfmController.DisplayApiCallResponseStatus(response);
            e.SfmController.ResponseToAllergy(response);
            string cave = e.SfmController.PatientAllergyIntoleranceText;
            SfmHelper helper = new SfmHelper(cave, cave != "", e.PatientActorId);
            if (helper.GetLatestHdCave() != cave)
            {
                helper.HandleCaveUpdate();
                SFMExternalCaveUpdated(this, new OPUS.BusinessLogic.EventArg.ExternalCaveUpdateEventArgs(DateTime.Now, cave, false));
            }
        }

        private void SFMAuditAddRecord(AuditEvent auditEvent, string text)
        {
            _objGlobal.AuditAddRecord(this, new OpusAuditEventArgs(_objGlobal.ActiveEmployee.ActorID, _objGlobal.ActiveBusiness.ActorID,
                _objGlobal.ActiveCustomer.ActorID, AuditTable.Customer, _objGlobal.ActiveCustomer.ActorID, 0, AuditType.View, auditEvent,
                AuditSeverity.Information, text + " Patient " + _objGlobal.ActiveCustomer.ActorID, false));
        }
    }
}
