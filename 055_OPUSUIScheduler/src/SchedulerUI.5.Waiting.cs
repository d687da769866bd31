// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.5.cs; each member with its first error:
//   public void ButtonPlanner_Click(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'OpenPlannerDialog' and no accessible extension method 'OpenPlannerDialog' accepting a first argument of type 'UIScheduler' could be found
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.BusinessLogic.Scheduler;
using OPUS.Data.Main;
using Infragistics.Win;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
        /// <summary>
        /// Opens the planner dialog and reloads the planners
        /// </summary>
        public void ButtonPlanner_Click(object sender, EventArgs e)
        {
            this._objUI.OpenPlannerDialog();
            // Planners are reloaded after the dialog because it may have added, renamed or removed
            // planners.
            IniPlanners();
        }

    }
}
