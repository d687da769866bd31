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
	/// <summary>
	/// The OPUS Scheduler UI.
	/// </summary>
	public partial class SchedulerUI : BaseUI
	{

        #region booking & preblock menu




        #endregion



        protected internal void PrintScreen()
        {
     
        }


        private void mnuXmin_Click(object sender, EventArgs e)
        {
            try
            {
                if (_mnuTimeChecked != null)
                    _mnuTimeChecked.Checked = false;
                _mnuTimeChecked = (ToolStripMenuItem)sender;
                _mnuTimeChecked.Checked = true;
                // The Tag must be an eTimeUnit. The value is copied to objUI so it stays equal to
                // the grid's row time.
                _appGrid.RowTime = (eTimeUnit)((ToolStripItem)_mnuTimeChecked).Tag;
                objUI.timeUnit = _appGrid.RowTime;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }


        }

        /// <summary>
        /// Moves the check mark to the clicked start hour and applies it to the grid.
        /// </summary>
        private void mnuStart_Click(object sender, EventArgs e)
        {
            try
            {
                // Assumes a start item was checked when the menu was built.
                _mnuTimeStartChecked.Checked = false;
                _mnuTimeStartChecked = (ToolStripMenuItem)sender;
                _mnuTimeStartChecked.Checked = true;
                // The Tag holds minutes since midnight and is passed as the second argument, with
                // 0 as the first, for example 540 for "09:00".
                _appGrid.MinRow = new Time(0, (int)((ToolStripItem)_mnuTimeStartChecked).Tag);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
