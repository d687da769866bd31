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








        // waits for: The name 'OpenToolsExportDentiGroup' does not exist in the current context
        private void mnuDentiGroup1_Click(System.Object sender, System.EventArgs e)
        {
            OpenToolsExportDentiGroup();
        }

        // waits for: The name 'OpenServiceFunctions' does not exist in the current context
        private void mnuServiceFunctions_Click(System.Object sender, System.EventArgs e)
        {
            OpenServiceFunctions();
        }

        // waits for: 'Journal' does not contain a definition for 'PrintJournal' and no accessible extension method 'PrintJournal' accepting a first argument of type 'Journal' could be found
        /// <summary>
        /// After opening the record for printing, the open Journal form is found by type and
        /// printed; if no Journal is open, nothing prints.
        /// </summary>
        private void mnuDentalRecord2_Click(System.Object sender, System.EventArgs e)
        {
            OpenDentalRecord(true, ElderixJournalFunction.OpenJournalForPrint, -1, Guid.Empty, -1);
            Journal frm = (Journal)GetOpenedForm(typeof(Journal));
            if (frm != null) {
                frm.PrintJournal();
            }
        }

        // waits for: 'modPerio' is inaccessible due to its protection level (007's Friend module modPerio, PrintParod)
        /// <summary>
        /// Prints each section in turn. An exception in any step stops the remaining printouts and
        /// is reported once. The perio printout receives patientID -1 rather than actorID.
        /// </summary>
        private void PrintPersonalData(int actorID)
        {
            Refresh();
            int patientID = -1;
            bool showTeeth = true;
            bool dialogPeriod = false;
            object reg = null;

            try {
                modPrintOuts.PrintPatientInfo();
                ObjUIScheduler.PrintAppointmentsByPatientID(actorID);
                modPrintOuts.PrintJourn();
                new UIDental().PrintHealthHistoryByPatientID(actorID);
                modPrintOuts.PrintTechnicalScheme();
                modPrintOuts.PrintTraumaScheme();
                modPrintOuts.PrintReferrals();
                modPrintOuts.PrintEpicrisis();
                modPerio.PrintParod(patientID, showTeeth, dialogPeriod, reg);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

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

        // waits for: PrintPersonalData, which waits itself
        private void PrintPersonalDataActPrintOut()
        {
            try {
                Refresh();
                if (_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                {
                    PrintPersonalData(_objGlobal.ActiveCustomer.ActorID);
                }
            }
            catch (Exception ex)
            {
            	HandleError(ex);
            }
        }

        // waits for: PrintPersonalDataActPrintOut, which waits itself
        private void mnuPersDataActPrOut_Click(System.Object sender, System.EventArgs e)
        {
            PrintPersonalDataActPrintOut();
        }
    }
}
