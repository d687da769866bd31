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

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {

        // waits for: The type or namespace name 'frmImport' could not be found
        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsImportPatPopulationRegister</c> control.
        /// </summary>
        private void OpenToolsImportPatPopulationRegister()
        {
            try
            {
                this.Refresh();
                frmImport impForm = new frmImport();
                if (impForm != null)
                    this.OpenForm(impForm, false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: The type or namespace name 'frmImport' could not be found
        /// <summary>
        /// Handles the Click-event for the <c>mnuToolsImportPatOpus</c> control.
        /// </summary>
        private void OpenToolsImportPatOpus()
        {
            try
            {
                this.Refresh();
                // Opens the same import form as the population-register menu entry.
                frmImport impForm = new frmImport();
                if (impForm != null)
                    this.OpenForm(impForm, false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }


        // waits for: The type or namespace name 'RecallUI' could not be found
        /// <summary>
        /// Handles the Click-event for the <c>mnuPatientsRecall</c> control.
        /// </summary>
        private void OpenRecall()
        {
            try
            {
                this.Refresh();

                // The search opens only when no customer is active (ActorID 0). If it is
                // cancelled, nothing opens. If a customer is already active, the search is
                // skipped.
                if (_objGlobal.ActiveCustomer.ActorID == 0 && this.OpenSearch().DialogResult != DialogResult.OK)
                {
                    return;
                }

                // An active actor with no positive customer number gets an information message
                // instead of a recall window.
                if (_objGlobal.ActiveCustomer.CustomerNumber <= 0)
                {
                    UserMessage.ShowInformation(Resources.OPUS_msgOpenRecallNotPatient_Text);
                    return;
                }

                // Margin in pixels used on both sides and in the vertical offset.
                int indent = 2;
                // The top of the recall area is the window's non-client height (Height minus
                // ClientSize.Height) plus the menu and both layout panels, less 4 * indent. For
                // example, with Height 800, ClientSize.Height 770, menu 24, panels 40 and 30: 30 +
                // 24 + 40 + 30 - 8 = 116.
                int yPos = this.Height - this.ClientSize.Height + mainMenu1.Height + tableLayoutPanel2.Height + tableLayoutPanel3.Height - 4 * indent;
                // The area is inset by indent on the left and right (x = 2, width =
                // ClientSize.Width - 4) and runs from yPos to the client height. With ClientSize
                // 1000 x 770 and yPos 116, that is 2, 116, 996 x 654.
                Rectangle dispArea = new Rectangle(indent, yPos, this.ClientSize.Width - 2 * indent, this.ClientSize.Height - yPos);
                RecallUI recall = new RecallUI(_objGlobal.ActiveCustomer.ActorID, false, dispArea, null);
                recall.ShowButtonPanel(true);
                this.OpenForm(recall.frm,false,false,true);
            }
            catch (OpusException ex)
            {
                // No recall candidates is an expected outcome, so it ends quietly without an error
                // report. Every other OpusException subtype goes to HandleError.
                if (ex.ExceptionSubType == eOpusError.NoRecallCandidatesFoundException)
                {
                    return;
                }
                HandleError(ex);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: The type or namespace name 'RecallUI' could not be found
        /// <summary>
        /// Opens the recall dialog modally for patientID, with the flag set to true and bookingDate
        /// passed in. It returns the chosen recall GUID. Every other path returns an empty string:
        /// a cancelled search, a dialog closed without OK, no candidates, or any error. Callers
        /// must treat "" as no recall chosen.
        /// </summary>
        private string OpenRecallUpdate(int patientID , DateTime bookingDate)
        {
            try
            {
                this.Refresh();

                // The active-customer check still gates the dialog, even though the recall is
                // built for patientID and not for the active customer.
                if (_objGlobal.ActiveCustomer.ActorID == 0 && this.OpenSearch().DialogResult != DialogResult.OK)
                {
                    return "";
                }

                int indent = 2;
                // Same placement as in OpenRecall: non-client height plus menu and both panels,
                // minus 8 pixels.
                int yPos = this.Height - this.ClientSize.Height + mainMenu1.Height + tableLayoutPanel2.Height + tableLayoutPanel3.Height - 4 * indent;
                Rectangle dispArea = new Rectangle(indent, yPos, this.ClientSize.Width - 2 * indent, this.ClientSize.Height - yPos);
                RecallUI recall = new RecallUI(patientID, true, dispArea,bookingDate);
                recall.ShowButtonPanel(true);
                
                // Only an OK result yields a GUID. Any other dialog result falls through to the
                // empty string.
                if (recall.DisplayDialog(this) == DialogResult.OK)
                {
                    return recall.RecallGUID;
                }
                return "";

            }
            catch (OpusException ex)
            {
                if (ex.ExceptionSubType == eOpusError.NoRecallCandidatesFoundException)
                {
                    return "";
                }
                HandleError(ex);
                return "";
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return "";
            }
        }

        // waits for: 'Service' does not contain a definition for 'GetChildDentalCareForm' and no accessible extension method 'GetChildDentalCareForm' accepting a first argument of type 'Service' could be found
        /// <summary>
        /// Handles the Click-event for the <c>mnuChildDentalCare</c> control.
        /// </summary>
        private void OpenChildDentalCare()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetChildDentalCareForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, true, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }



        // waits for: The type or namespace name 'frmWaitingListPatient' could not be found
        private void OpenWaitingList(bool showDialog)
        {
            try
            {
                this.Refresh();
                // Nothing opens unless a patient is selected. The check itself decides how the
                // user is informed.
                if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    var frmView = new frmWaitingListPatient(this.ObjUIScheduler);
                    // With showDialog the waiting list blocks as a modal dialog owned by this
                    // window. Otherwise it opens as a child form.
                    if (showDialog)
                    {
                        frmView.ShowDialog(this);
                    }
                    else
                    {
                        this.OpenForm(frmView, true);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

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

        // waits for: 'OpusWindowType' does not contain a definition for 'Tvr2008'
        /// <summary>
        /// Handles the Click-event for the UI: Check if window of TVR or Subscription is open.. 
        /// </summary>
        private bool CheckOpenWindow(Guid g, int id ,OpusWindowType windowType)
        {
            try
            {
                this.Refresh();

                Form frm = null;
                // Only payment specifications are looked up. For Tvr2008 and any other window
                // type, frm stays null and the method returns false.
                switch (windowType)
                {
                    case OpusWindowType.Tvr2008:
                        break;
                    case OpusWindowType.PaymentSpecification:
                        frm = (frmPaymentSpecification)this.GetOpenedForm(typeof(frmPaymentSpecification));
                        break;
                }

                return frm != null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // A failed check reports the window as open, so callers act as if a window were
                // already showing.
                return true;
            }
        }

        // waits for: OpenMunicipalityTypeSupport, which waits itself
        private void mnuMunicipalityTypeSupport_Click(object sender, EventArgs e)
        {
            OpenMunicipalityTypeSupport();
        }
    }
}
