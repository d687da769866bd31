// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.9.cs; each member with its first error:
//   private void opusGlobal_RefreshSchedulerForms(object sender, EventArgs e)  --  CS0234: The type or namespace name 'frmPlanner' does not exist in the namespace 'OPUS.UI.Main' (are you missing an assembly reference?)
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using Infragistics.Win.UltraWinChart;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Styles;
using Infragistics.Win.UltraWinTree;
using OPUS.UI.General;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using OPUS.UI.Scheduler.Properties;
using OPUS.BusinessLogic.Controllers;
using System.Collections.Generic;
using Infragistics.UltraChart.Data.Series;
using OPUS.UI.Main;
// stands nowhere: using OPUS.Shared.Utils;
using Infragistics.Win;
using OPUS.Original;
// stands nowhere: using OPUS.Original.Business.OrganizationClasses;
// stands nowhere: using OPUS.Original.Business.Carmel;
// stands nowhere: using OPUS.Original.Business.WorkClasses;
// stands nowhere: using OPUS.Original.Business.SupervisorClasses;
// stands nowhere: using ReportTest;
// stands nowhere: using ReportTdmSchedulerTest;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
        private void opusGlobal_RefreshSchedulerForms(object sender, EventArgs e)
        {
            try
            {
                // The planner list is reloaded only when the planner form raised the refresh.
                if (sender is OPUS.UI.Main.frmPlanner)
                {
                    IniPlanners();
                }
                if (frmScheduler.toolStripButtonSchema.Checked)
                {
                    frmScheduler.toolStripButtonSchema.PerformClick();
                }
                // Permissions are set before the menus are rebuilt, because preblock items of type
                // 7 read hasPermissionToEditPreblock.
                SetPermissions(OpusGlobal.Instance());
                // Settings and both model sets are reloaded before the menus are rebuilt, because
                // the menus read settings 8003 and 8005 and the model tables.
                _objUI.GetSchedulerSettings();
                _objUI.GetBookingModelDynamic();
                _objUI.GetPreblockModelDynamic();
                IniInsertMenu();
                this.IniInsertMenuPreblock();
                frmScheduler.CheckSMSState();
                RefreshForm(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

    }
}
