// Members moved unchanged out of frmScheduler pieces: each waits for what its first error names (see the project file).
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using DA = OPUS.BusinessLogic.DA;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.SqlClient;

namespace OPUS.UI.Scheduler
{
	public partial class frmScheduler : frmBase
    {
        private void btnPublishToWeb_Click(object sender, EventArgs e)
        {
            try
            {
                frmSchedulerPublishToWeb publishToWeb = new frmSchedulerPublishToWeb();
                publishToWeb.ShowDialog();
            }
            catch(Exception ex)
            {
                HandleError(ex);
            }
        }

    }
}
