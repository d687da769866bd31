// Members of frmOPUS.Menu.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.General;
using OPUS.Global;
using OPUS.Main.Properties;
using OPUS.UI.General;
using Infragistics.Win;
using OPUS.Data.Main;
using OPUS.UI.Main;
using System.Data;
using OPUS.UI.Scheduler;
using OPUS.Original;
using OPUS.UI.Dental;
using System.Drawing.Design;
using System.Security.Permissions;
using Resources = OPUS.Main.Properties.Resources;
using eOpusError = OPUS.General.OpusExceptionSubType;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {


        // waits for: The type or namespace name 'frmMunicipalityTypeSupport' could not be found
        private void OpenMunicipalityTypeSupport()
        {
            try
            {
                this.Refresh();

                // Only one instance is kept. An existing form is passed to OpenForm again, not
                // recreated.
                frmMunicipalityTypeSupport frm = (frmMunicipalityTypeSupport)this.GetOpenedForm(typeof(frmMunicipalityTypeSupport));
                if (frm == null)
                {
                    frm = new frmMunicipalityTypeSupport();
                }
                // open the listform
                this.OpenForm(frm, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: 'UISeTVR2008' does not contain a definition for 'OpenCertificate' and no accessible extension method 'OpenCertificate' accepting a first argument of type 'UISeTVR2008' could be found
        /// <summary>
        /// Handles the Click-event for the UI: Cost Analysis/Certificate.
        /// </summary>
        private void OpenCertificate(object sender, System.EventArgs e)
        {
            try
            {
                new UISeTVR2008().OpenCertificate(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: 'UISeTVR2008' does not contain a definition for 'OpenCertificateList' and no accessible extension method 'OpenCertificateList' accepting a first argument of type 'UISeTVR2008' could be found
        /// <summary>
        /// Handles the Click-event for the UI: Certificates.
        /// </summary>
        private void OpenCertificateList(object sender, System.EventArgs e)
        {
            try
            {
                new UISeTVR2008().OpenCertificateList(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: 'UISeTVR2008' does not contain a definition for 'OpenSeTVR2008Conditions' and no accessible extension method 'OpenSeTVR2008Conditions' accepting a first argument of type 'UISeTVR2008' could be found
        /// <summary>
        /// Handles the Click-event for the UI: TVR validation conditions.
        /// </summary>
        private void OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            try
            {
                new UISeTVR2008().OpenSeTVR2008Conditions(e.ParentForm, e.ConditionText);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: 'UISeTVR2008' does not contain a definition for 'OpenSeTVR2008ToothPosition' and no accessible extension method 'OpenSeTVR2008ToothPosition' accepting a first argument of type 'UISeTVR2008' could be found
        /// <summary>
        /// Handles the Click-event for the UI: Tooth Position.
        /// </summary>
        private DataTable OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            try
            {
                return new UISeTVR2008().OpenSeTVR2008ToothPosition(e.Dt);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // On failure the input table is returned unchanged, so the caller keeps its
                // current tooth positions.
                return e.Dt;
            }
        }

        // waits for: 'UISeTVR2008' does not contain a definition for 'ValidateRequest' and no accessible extension method 'ValidateRequest' accepting a first argument of type 'UISeTVR2008' could be found
        /// <summary>
        /// Validate a TVR.
        /// </summary>
        private object ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                return new UISeTVR2008().ValidateRequest(e.DsClaim,e.NoOfATBUsage,e.SetTeeth,e.TeethCount, e.UntreatedTeehCount, e.ResetHighCost, e.SetPlannedTreatmentDate, e.PlannedTreatmentDate, e.ClaimMode, this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // Null means validation could not run. Callers must not read it as a validation
                // result.
                return null;
            }
        }

        // waits for: 'UISeTVR2008' does not contain a definition for 'OpenSeDentalCareContract' and no accessible extension method 'OpenSeDentalCareContract' accepting a first argument of type 'UISeTVR2008' could be found
        /// <summary>
        /// Handles the Click-event for the UI: Contract Payment.
        /// </summary>
        private OpusDialogResult OpenSeDentalCareContract(object sender)
        {
            try
            {
                // The active business is passed as fkActorID and the active customer as the second
                // actor. Neither ID is checked here, so 0 is passed on when none is selected.
                int fkActorID = OpusGlobal.Instance().ActiveBusiness.ActorID;
                int actorTaxArreastID = OpusGlobal.Instance().ActiveCustomer.ActorID;
                return (new UISeTVR2008().OpenSeDentalCareContract(fkActorID, actorTaxArreastID));

            }
            catch (Exception ex)
            {
                HandleError(ex);

                // Failure returns Cancel with -1 as the accompanying value.
                return new OpusDialogResult(DialogResult.Cancel, -1);
            }
        }


        // waits for: OpenMunicipalityTypeSupport, which waits itself
        private void mnuMunicipalityTypeSupport_Click(object sender, EventArgs e)
        {
            OpenMunicipalityTypeSupport();
        }
    }
}
