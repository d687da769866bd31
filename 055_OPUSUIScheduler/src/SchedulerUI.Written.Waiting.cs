// Left out with the members it calls: the subscriptions of the handlers that still wait (each in a
// SchedulerUI.N.Waiting.cs piece, see the project file); WireForm (SchedulerUI.Written.cs) takes each as it builds.
using System;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI : BaseUI
    {
        /// <summary>The rest of WireForm: the form's events whose handlers wait, and the facade's and OpusGlobal's events.</summary>
        private void WireFormWaiting()
        {
            frmScheduler f = frmScheduler;
            f.EditPreDef += EditPreDef_Click;
        }
    }
}
