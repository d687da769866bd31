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

        // waits for: 'UISeTVR2008' does not contain a definition for 'ValidateRequest' (018's ValidateRequest stands in the left-out DentalClaimUI.6.Tanden.Waits.cs; the built FK openers came back); OpusGlobal.DelValidateRequest gets OpusGlobal_ValidateRequest with it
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
    }
}
