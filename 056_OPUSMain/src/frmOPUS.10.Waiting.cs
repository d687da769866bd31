// Members of frmOPUS.10.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.Net.NetworkInformation;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {

        // waits for: DoSyncWithEArchiveBeforeActorChange, which waits itself
        public void DoEraChecksBeforeChangeOfCustomer(object sender, CancelEventArgs e, string questionUnsentPrescriptions, string questionForSyncError)
        {
            if (_finnishEPrescriptionController != null)
            {
                if (_finnishEPrescriptionController.IsLoggedIn)
                {
                    if (_finnishEPrescriptionController.GetUnsentPrescriptionCount() > 0)
                    {
                        if (DialogResult.Yes == UserMessage.ShowQuestion(this, questionUnsentPrescriptions))
                        {
                            // Accepting closes the session with unsent prescriptions; declining
                            // cancels the change and shows the unlock screen if the session is
                            // locked.
                            _finnishEPrescriptionController.CloseOrKillCurrentSession(409);
                        }
                        else
                        {
                            _finnishEPrescriptionController.ShowUnlockScreenIfLockedSession();
                            e.Cancel = true;
                            return;
                        }
                    }
                }

                // The e-archive sync still runs after the unsent-prescription question is
                // accepted, and may cancel the change on its own.
                if (_finnishEPrescriptionController.IsEArchiveOperationsPossible())
                {
                    DoSyncWithEArchiveBeforeActorChange(sender, e, questionForSyncError);
                }
                else
                {
                    EArchiveFunctions.Instance().ResetSessionParameters();
                }
            }
        }

        // waits for: BackgroundTask_SyncEArchive_DoWork (frmOPUS.7.2.Waiting.cs), which waits for 018's OPUS.UI.Dental.EArchiveFunctions
        private void DoSyncWithEArchiveBeforeActorChange(object sender, CancelEventArgs e, string question)
        {
            int countRetries = 0;
            EArchiveFunctions eArchiveFunctions = EArchiveFunctions.Instance();

            // Waiting for possible already running background-worker
            Cursor.Current = Cursors.WaitCursor;
            // Waits at most 30 × 2 seconds, one minute, for a running sync on the UI thread; the
            // sync below then runs anyway.
            while (eArchiveFunctions.IsSyncronizing && countRetries < 30)
            {
                System.Threading.Thread.Sleep(2000);
                countRetries++;
            }

            DoWorkEventArgs _args = new DoWorkEventArgs(2);
            _args.Result = new EArchiveWorkResult();
            // The sync work method is called directly, synchronously, so its Result is read right
            // after it returns.
            BackgroundTask_SyncEArchive_DoWork(sender, _args);
            Cursor.Current = Cursors.Default;

            // background worker handling result
            EArchiveWorkResult result = (EArchiveWorkResult)_args.Result;

            if (result.DoNotChangeActorOrView)
            {
                e.Cancel = true;
            }
            else
            {
                // Only a reported failure asks the user; accepting resets the session and lets the
                // change proceed.
                if (result.HasResult && !result.Result)
                {
                    if (UserMessage.ShowQuestion(question) == DialogResult.Yes)
                    {
                        eArchiveFunctions.ResetSessionParameters();
                    }
                    else
                    {
                        e.Cancel = true;
                    }
                }
            }
        }

    }
}
