// The health-scheme half of the e-archive sync (056 frmOPUS's sync at opening and changing a patient: Instance(), then
// BackgroundTask_SyncEArchive_HealthScheme before 032's journal sync).
// 032's OPUS.UI.Main.EArchiveFunctions is the journal half (the callers use both, one after the other). This one
// sends the active patient's health declarations that the sync table HealthEArchiveFi marks unsent, changed or deleted
// (022's EPrescriptionFiController) through 050's controller, with HealthHelper's text of each declaration.
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.Dental.Health;
using OPUS.UI.General;
using OPUS.UI.Main;
using Rallavik.EPrescription.Finnish;

namespace OPUS.UI.Dental
{
    public class EArchiveFunctions
    {
        private static EArchiveFunctions _instance;

        private readonly EPrescriptionFiController _dataController;
        private readonly FinnishEPrescriptionController _eraController;

        private EArchiveFunctions()
        {
            _dataController = new EPrescriptionFiController();
            _eraController = FinnishEPrescriptionController.Instance();
        }

        public static EArchiveFunctions Instance()
        {
            if (_instance == null)
            {
                _instance = new EArchiveFunctions();
            }
            return _instance;
        }

        /// <summary>
        /// Sends the active patient's unsent, changed and deleted health declarations (of the active employee). Runs only
        /// while archive operations are possible, no other sync runs and the session answers; else e.Result stays as it
        /// is and the journal half's session check speaks to the user. e.Result must hold an EArchiveWorkResult: it gets
        /// HasResult, and Result true when every declaration was handled.
        /// </summary>
        public void BackgroundTask_SyncEArchive_HealthScheme(object sender, DoWorkEventArgs e, Form hostWindow)
        {
            int errorCode = 0;
            string errorMessage = string.Empty;
            if (_eraController.IsSyncronizing || !_eraController.IsEArchiveOperationsPossible()
                || !_eraController.CheckSessionStatus(ref errorCode, ref errorMessage))
            {
                return;
            }

            EArchiveWorkResult result = (EArchiveWorkResult)e.Result;
            OpusGlobal global = OpusGlobal.Instance();
            bool success = true;
            _eraController.IsSyncronizing = true;
            try
            {
                DataSet ds = _dataController.GetUnsentHealthSchemes(global.ActiveCustomer.ActorID, global.ActiveEmployee.ActorID);
                if (ds != null)
                {
                    foreach (DataRow row in ds.Tables[0].Rows)
                    {
                        success &= SyncHealthScheme(row);
                    }
                }
            }
            catch (Exception exc)
            {
                success = false;
                UserMessage.ShowError(hostWindow, exc.Message);
            }
            finally
            {
                _eraController.IsSyncronizing = false;
            }

            result.HasResult = true;
            result.Result = success;
        }

        /// <summary>
        /// One row of the sync table: a deleted declaration takes its archive entry with it (one that never reached the
        /// archive has none) and leaves the table; a new one is added and its entry and service event noted; a changed
        /// one is rewritten in its entry and loses its changed flag. False when the archive refused.
        /// </summary>
        private bool SyncHealthScheme(DataRow row)
        {
            int healthId = (int)row["Health_ID"];
            string entryOid = OpusConvertDBNull.NullToString(row["Entry_OID"]);
            string serviceEventOid = OpusConvertDBNull.NullToString(row["ServiceEvent_OID"]);

            if (OpusConvertDBNull.NullToBool(row["IsDeleted"]))
            {
                if (!string.IsNullOrWhiteSpace(entryOid))
                {
                    string originalServiceEvent = string.Empty;
                    bool deleted = _eraController.SwitchServiceEvent(serviceEventOid, ref originalServiceEvent)
                        && _eraController.DeleteEntryInEArchive(entryOid);
                    if (!string.IsNullOrWhiteSpace(originalServiceEvent))
                    {
                        _eraController.RevertToServiceEvent(originalServiceEvent);
                    }
                    if (!deleted)
                    {
                        return false;
                    }
                }
                _dataController.DeleteHealthRowFromEArchive(healthId);
                return true;
            }

            string declarationText = new HealthHelper().WriteCurrentHealthDeclarationToString(OpusGlobal.Instance().DentalWebService.GetHealthByID(healthId));
            if (string.IsNullOrWhiteSpace(entryOid))
            {
                if (!_eraController.AddHealthSchemeToEArchive(healthId, declarationText, ref entryOid, ref serviceEventOid))
                {
                    return false;
                }
                _dataController.ConfirmAddHealthSchemeToEArchive(healthId, entryOid, serviceEventOid);
                return true;
            }

            if (!_eraController.ModifyHealthSchemeToEArchive(healthId, declarationText, entryOid, serviceEventOid))
            {
                return false;
            }
            _dataController.SetHealthSchemeIsUpdatedFlag(healthId, false);
            return true;
        }
    }
}
