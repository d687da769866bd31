// OpenPaymentSurvey, which the Accounting menu's Payment Survey handler (frmOPUS.LoadAndMenus.cs) calls with false and
// the Elderix functions (frmOPUS.TimersAndElderix.cs) with true, and OpenTurnoverSurvey2, which mnuTurnoverSurvey2_Click
// (frmOPUS.MenuHandlers.cs; the designer wires it to Turnover
// Survey 2, mnuPaymentSurvey2) calls: they open 007's payment surveys through Service.GetPaymentSurveyForm (frmPaymentView)
// and GetTurnOverSurveyForm2 (frmOmsetn2), as OpenPatientStatistics opens its survey (frmOPUS.ClassicScreens.cs). OpenClaimFK_FK65Plus_Patient,
// which mnuClaimFK_FK65Plus_Patient_Click (frmOPUS.MenuHandlers.cs) calls, opens Service.GetClaimFK_FK65Plus_Patient (Utestående) the same way. So do OpenTurnoverSurvey
// (Service.GetTurnOverSurveyForm, frmOmsetn), called by the Elderix timers with true, and mnuTurnoverSurvay_Click, the name the designer
// wires Turnover Survey (mnuTurnoverSurvey) to, which calls it with false as mnuPaymentSurvey_Click calls OpenPaymentSurvey.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenPaymentSurvey(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetPaymentSurveyForm(isStartedFromElderix);
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenTurnoverSurvey2()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetTurnOverSurveyForm2();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenClaimFK_FK65Plus_Patient()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetClaimFK_FK65Plus_Patient();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuTurnoverSurvay_Click(object sender, EventArgs e)
        {
            OpenTurnoverSurvey(false);
        }

        private void OpenTurnoverSurvey(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetTurnOverSurveyForm(isStartedFromElderix);
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
