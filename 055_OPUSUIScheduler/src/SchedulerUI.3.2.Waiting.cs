// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.3.2.cs; each member with its first error:
//   private void cmdProviderSetting_Click(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'OpenPlannerEmployee' and no accessible extension method 'OpenPlannerEmployee' accepting a first argument of type 'UIScheduler' could be found
using System;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Communication;
// stands nowhere: using OPUS.UI.Main.Journal;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
        /// <summary>
        /// Changes view to "plannersetting"
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void cmdProviderSetting_Click(object sender, EventArgs e)
        {
            objUI.OpenPlannerEmployee(this.frmScheduler, OpusGlobal.Instance().ActiveEmployee.ActorID);
        }

    }
}
