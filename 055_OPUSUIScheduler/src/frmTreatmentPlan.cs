// Opened by 056's frmOPUS.OpenTreatmentPlan (for OpusGlobal.OpenTreatmentPlanWindow from 007's record, "execute
// order": the chosen record rows): the treatment plan of those rows (code, tooth, surface, text, fee), fetched as
// 022's ScheduleController.GetRecordsFromJournal gives them. Its texts are frmTreatmentPlan_* in the resources.
// Layout: the grid and Close.
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.UI.Scheduler
{
    public class frmTreatmentPlan : Form
    {
        private readonly DataGridView gridTreatments = new DataGridView();
        private readonly Button cmdClose = new Button();

        public frmTreatmentPlan(List<int> recordIDs)
        {
            Text = Properties.Resources.frmTreatmentPlan_Title;
            gridTreatments.Dock = DockStyle.Fill;
            gridTreatments.ReadOnly = true;
            gridTreatments.AllowUserToAddRows = false;
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(gridTreatments);
            Controls.Add(cmdClose);
            CancelButton = cmdClose;
            DataSet ds = new ScheduleController().GetRecordsFromJournal(recordIDs);
            if (ds != null)
                gridTreatments.DataSource = ds.Tables["Journal"];
        }
    }
}
