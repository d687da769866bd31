// Members of frmOpus.5.2.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Collections;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Dental;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;
using OPUS.Original;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {









        // waits for: 'UISeTVR2008' does not contain a definition for 'TandenCheckPatient' and no accessible extension method 'TandenCheckPatient' accepting a first argument of type 'UISeTVR2008' could be found
        private void tandenCheckPatientToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                new UISeTVR2008().TandenCheckPatient();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

    }
}
