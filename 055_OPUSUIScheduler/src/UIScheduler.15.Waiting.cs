// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.15.cs; each member with its first error:
//   internal object OpenListWaitingList(Form parentForm, eWatchList typeOfList, eWaitingListMo  --  CS0117: 'eWaitingListMode' does not contain a definition for 'Dialog'
//   public bool PrintAppointmentsByPatientID(int actorID)  --  CS0234: The type or namespace name 'rptAppointments' does not exist in the namespace 'OPUS.UI.Scheduler.Reports' (are you missing an assembly reference?)
//   public bool printRecallReminder(DataSet ds)  --  CS0117: 'MinorApplicationType' does not contain a definition for 'Public'
//   public void OpenPlannerEmployee(Form parentForm, int employeeID)  --  CS0246: The type or namespace name 'frmPlannerEmployee' could not be found (are you missing a using directive or an assembly reference?)
//   public void OpenBookingModel(Form parentForm)  --  CS0246: The type or namespace name 'frmBookingModel' could not be found (are you missing a using directive or an assembly reference?)
//   public Form GetChildAllowanceReport()  --  CS0246: The type or namespace name 'frmChildAllowanceReport' could not be found (are you missing a using directive or an assembly reference?)
//   public void OpenPlannerDialog()  --  CS0246: The type or namespace name 'frmPlanner' could not be found (are you missing a using directive or an assembly reference?)
//   public void OpenTreatment(Treatment treatment)  --  CS0246: The type or namespace name 'TreatmentUI' could not be found (are you missing a using directive or an assembly reference?)
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.Exceptions;
// stands nowhere: using OPUS.Extensions;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
// stands nowhere: using OPUS.OPUSWebService.Customer;
// stands nowhere: using OPUS.SchedulerWebServiceV7;
using OPUS.UI;
// stands nowhere: using OPUS.UI.Forms;
using OPUS.UI.General;
using AuditTable = OPUS.Main.AuditTable;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// It will open either ListWaitingList or AppointmentRecallWatchList screen depending on the mode.
        /// </summary>
        /// <param name="parentForm">Parent form for the dialog.</param>
        /// <param name="typeOfList">Type of the waitinglist. eg. DesiredWatchList, DesiredAppmtList, PendingAppmtList, PeriodicAppmtList.</param>
        /// <param name="listMode">List mode. (Dialog,MDI)</param>
        internal object OpenListWaitingList(Form parentForm, eWatchList typeOfList, eWaitingListMode listMode)
        {
            frmWatchList f = new frmWatchList(this, typeOfList, listMode);

            // Only Dialog mode is supported here; the other mode throws. The method always returns
            // null.
            if (listMode == eWaitingListMode.Dialog)
            {
                f.ShowDialog(parentForm);
            }
            else
            {
                throw new Exception("Old function, use GetListWaitingListForm instead");
            }
            return null;
        }

        public bool PrintAppointmentsByPatientID(int actorID)
        {
            // Returns false without printing when no patient is selected.
            if (!OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
                return false;

            var ds = OpusGlobal.Instance().SchedulerWebService.GetAppointments(actorID, false, false, false, new ArrayList(), false);
            Reports.rptAppointments rpt = new UI.Scheduler.Reports.rptAppointments(ds, false, false, false, false, true, false);
            PrintUI.PrintReport(rpt, PrintType.Default);
            return true;
        }

        public bool printRecallReminder(DataSet ds)
        {
            // Business-specific report texts are requested when the business uses them, or for the
            // public application in Sweden; otherwise business ID 0 is passed.
            DataSet dsRptTexts = OpusGlobal.Instance().MainWebService.GetReportTexts(OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts || (OpusGlobal.Instance().App.MinorType == MinorApplicationType.Public && OpusGlobal.Instance().App.Country == OpusCountry.Sweden) ? OpusGlobal.Instance().ActiveBusiness.BLID : default(int), 460);
            // No printing happens and nothing is logged if the report texts are missing.
            if (dsRptTexts.Tables["rptTekster"].Rows.Count < 1)
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_rptTextsMissing);
                return false;
            }
            else
            {
                String Text = Functions.NotDBNullString(dsRptTexts.Tables["rptTekster"].Rows[0]["Overskrift"]);
                String Header = Functions.NotDBNullString(dsRptTexts.Tables["rptTekster"].Rows[0]["Tekst"]);

                Reports.rptRecallCard rpt = new UI.Scheduler.Reports.rptRecallCard(ds, "Patient", false, false, Text, Header);
                PrintUI.PrintReport(rpt, PrintType.Recall_7007);
                ArrayList records = new ArrayList();
                // One log record is written for each patient row on the recall report, stamped
                // with today's date. Nothing is inserted for an empty table.
                foreach (DataRow dr in ds.Tables["Patient"].Rows)
                {
                    var regDataRecord = new DataRecord();
                    regDataRecord.Code = 22602;
                    regDataRecord.Status = "U";
                    regDataRecord.BusinessLicenseID = OpusGlobal.Instance().ActiveBusiness.BLID;
                    regDataRecord.CustomerID = (int)dr["ActorID"];
                    regDataRecord.EmployeeLicenseID = OpusGlobal.Instance().ActiveEmployee.ELID;
                    regDataRecord.RecordText = Properties.Resources.RecordText_SentReminderRecall + " " + DateTime.Today.ToShortDateString();
                    records.Add((DataRecord)regDataRecord);
                }

                if (records.Count > 0)
                    OpusGlobal.Instance().InsertRecords(this, records);

                return true;
            }

        }




        public void OpenPlannerEmployee(Form parentForm, int employeeID)
        {
            new frmPlannerEmployee(employeeID, this).ShowDialog(parentForm);
            // The employee data is refreshed after the dialog closes, whatever result it returned.
            var opus = OpusGlobal.Instance();
            opus.RefreshActiveEmployee(this, employeeID);
            opus.RefreshEmployees(this);
        }

        public void OpenBookingModel(Form parentForm)
        {
            new frmBookingModel(this).ShowDialog(parentForm);
        }

        public Form GetChildAllowanceReport()
        {
            return new frmChildAllowanceReport();
        }

        public void OpenPlannerDialog()
        {
            var f = new frmPlanner(plannerID);
            f.ShowDialog();
            // The planner ID is taken from the dialog whatever button closed it.
            plannerID = f.PlannerID;
        }

        public void OpenTreatment(Treatment treatment)
        {
            new TreatmentUI(this, treatment).DisplayDialog();
        }
    }
}
