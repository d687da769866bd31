// Called by frmOPUS.PatientGlobalEvents.cs, .MenuHandlers.cs, frmOPUS.WindowsAndMenus.cs and the designer's wiring
// lines, as the sibling items are: the openers of the info channel (Help > Info channel, OpusGlobal.OpenInfoChannel),
// the service functions (Tools > Service functions), the file management (OpusGlobal.OpenFileManagement/AddFileManagement:
// 018's frmFileManagement over a dental record's files or the files handed in) and the treatment plan (OpusGlobal
// .OpenTreatmentPlanWindow from the record's "execute order": 055's frmTreatmentPlan over the chosen record rows); the
// count of unread messages on the message centre's button (TimerEventProcessor, every minute as the window's other
// timers); the handlers the designer wires: Accounting > Partial invoice sent (the invoice printing list,
// 007's frmUtskriftFakturor, which lists and prints the partial invoices "B-no-part"), the treatment period start (as
// mnuTreatmentPeriod2 of the same text), Print > NSB claim (the record for its printout, as the cost estimate: the NSB
// form is a record printout, code 22804), and the window's KeyUp (F1 opens the help, as Help > Contents and the program's
// other windows' F1).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private Timer _NewMessagesTimer;

        /// <summary>The unread messages of the active business in the message centre, as TimerEventProcessor last counted them.</summary>
        public int NumberOfUnreadMessages { get; private set; }

        private void StartNewMessagesTimer()
        {
            if (_objGlobal.ActiveUser == null || _objGlobal.ActiveUser.UserID == 0)
                return;
            _NewMessagesTimer = new Timer { Interval = 1000 * 60 };
            _NewMessagesTimer.Tick += TimerEventProcessor;
            _NewMessagesTimer.Start();
        }

        private void OpenInfoChannel()
        {
            this.Refresh();
            new frmInfoChannel(mnuInfoChannel.Text).ShowDialog(this);
        }

        private void OpenServiceFunctions()
        {
            try
            {
                this.Refresh();
                new frmServiceFunctions().ShowDialog(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The file management of a dental record (its files, 022's FileController); returns how it was closed.</summary>
        private DialogResult OpenFileManagement(long ID)
        {
            OPUS.UI.Dental.frmFileManagement frm = new OPUS.UI.Dental.frmFileManagement();
            ((OPUS.BusinessLogic.Interfaces.IFileViewer)frm).ShowFiles(new FileController().GetAllAttachments((int)ID), FileViewModeEnum.EDIT);
            return frm.DialogResult;
        }

        /// <summary>The file management over the files handed in, where more can be added; returns the files it holds when closed.</summary>
        private List<Guid> AddFileManagement(List<Guid> Files)
        {
            FileController fileController = new FileController();
            List<FileData> files = new List<FileData>();
            foreach (Guid guid in Files)
                files.Add(fileController.GetFileData(guid));
            OPUS.UI.Dental.frmFileManagement frm = new OPUS.UI.Dental.frmFileManagement();
            ((OPUS.BusinessLogic.Interfaces.IFileViewer)frm).ShowFiles(files, FileViewModeEnum.EDIT);
            return frm.FileGuids;
        }

        private void OpenTreatmentPlan(List<int> ints)
        {
            this.Refresh();
            OPUS.UI.Scheduler.frmTreatmentPlan frm = new OPUS.UI.Scheduler.frmTreatmentPlan(ints);
            frm.MdiParent = this;
            frm.Show();
        }

        private void mnuPartialInvoice_Click(object sender, EventArgs e)
        {
            OpenPrintInvoicesList();
        }

        private void mnuTreatmentPeriod_Click(object sender, EventArgs e)
        {
            OpenInitialBalance(OPUS.Main.BalanceLoadType.InheritedBalance2);
        }

        private void mnuNSBClaim_Click(object sender, EventArgs e)
        {
            OpenDentalRecord(false, ElderixJournalFunction.OpenJournalForPrint, -1, Guid.Empty, -1);
        }

        private void frmOPUS_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
                mnuContents_Click(sender, e);
        }
    }
}
