// Members of frmOPUS.5.designer.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {

        // waits for: The name 'OpenInfoChannel' does not exist in the current context
        private void OpusGlobal_OpenInfoChannel(object sender, EventArgs e)
        {
            try
            {
                OpenInfoChannel();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: The name 'OpenFileManagement' does not exist in the current context
        private System.Windows.Forms.DialogResult OpusGlobal_OpenFileManagement(long ID)
        {
            try
            {
                return OpenFileManagement(ID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return System.Windows.Forms.DialogResult.Cancel;
            }
        }

        // waits for: The type or namespace name 'frmFileManagement' does not exist in the namespace 'OPUS.UI.Dental'
        private System.Windows.Forms.DialogResult OpusGlobal_OpenFileManagementSpecificFile(OPUS.BusinessLogic.Entities.FileData fileData)
        {
            try
            {
                OPUS.UI.Dental.frmFileManagement frmFileManagement = new OPUS.UI.Dental.frmFileManagement();
                (frmFileManagement as OPUS.BusinessLogic.Interfaces.IFileViewer).ShowFile(fileData, OPUS.BusinessLogic.Enums.FileViewModeEnum.Edit);
                return System.Windows.Forms.DialogResult.OK;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return System.Windows.Forms.DialogResult.Cancel;
            }
        }

        // waits for: The name 'AddFileManagement' does not exist in the current context
        private System.Collections.Generic.List<Guid> OpusGlobal_AddFileManagement(System.Collections.Generic.List<Guid> Files)
        {
            try
            {
                return AddFileManagement(Files);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return new System.Collections.Generic.List<Guid>();
            }
        }

        // waits for: 'Permission' does not contain a definition for 'Unlock'
        private bool OpusGlobal_LockPatient()
        {
            try
            {
                if (OpusGlobal.Instance().Permission.HasAccess(Entity.IEPatient, Permission.Unlock))
                {
                    if (OpusGlobal.Instance().ActiveCustomer.Locked == true)
                    {
                        UserMessage.ShowInformation("This patient is already locked.");
                        return false;
                    }
                    var actorId = OpusGlobal.Instance().ActiveCustomer.ActorID;

                    if (UserMessage.ShowWarningQuestion(string.Format(global::OPUS.Main.Properties.Resources.frmOpus_LockPatientDentalRecord, OpusGlobal.Instance().ActiveCustomer.CustomerNumber, (OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.MainActor).FirstName, (OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.MainActor).LastName)) == System.Windows.Forms.DialogResult.Yes)
                    {
                        var frm = new OPUS.UI.Main.frmActivateCustomerLock(actorId) as System.Windows.Forms.Form;
                        frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
                        if (frm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            return HandleLockPatient(true, actorId);
                        }
                    }
                }
                return false;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        // waits for: 'Permission' does not contain a definition for 'Unlock'
        private bool OpusGlobal_UnLockPatient(int patientId)
        {
            try
            {
                if (OpusGlobal.Instance().ActiveCustomer.Locked == false)
                {
                    UserMessage.ShowInformation("This patient is already unlocked.");
                    return false;
                }
                int customerNumber;
                string firstName;
                string lastName;
                bool locked;
                GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName, out locked);
                if (UserMessage.ShowWarningQuestion(string.Format(OPUS.Main.Properties.Resources.frmOpus_LockPatientDentalRecordInformation, customerNumber, firstName, lastName)) == System.Windows.Forms.DialogResult.Yes)
                {
                    Logout(false, true, false);
                    if (OpusGlobal.Instance().Permission.HasAccess(Entity.IEPatient, Permission.Unlock))
                    {
                        GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName, out locked);
                        if (!locked)
                        {
                            return false;
                        }
                        if (UserMessage.ShowWarningQuestion(string.Format(OPUS.Main.Properties.Resources.frmOpus_UnLockPatientDentalRecord, customerNumber, firstName, lastName)) == System.Windows.Forms.DialogResult.Yes)
                        {
                            var frm = new OPUS.UI.Main.frmActivateCustomerLock(patientId, false) as System.Windows.Forms.Form;
                            frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
                            if (frm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                            {
                                return HandleLockPatient(false, patientId);
                            }
                        }
                        else
                        {
                            DeselectPatient();
                        }
                    }
                    else
                    {
                        UserMessage.ShowError(global::OPUS.Main.Properties.Resources.frmOpus_LockPatientNoAccess);
                        this.CloseAndResetOpus(true);
                    }
                }
                else
                {
                    DeselectPatient();
                }
                return false;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        // waits for: The type or namespace name 'AuditEvent' does not exist in the namespace 'OPUS.Data.Main'
        private bool HandleLockPatient(bool locked, int patientId)
        {
            var oi = global::OPUS.Global.OpusGlobal.Instance();
            var ret = oi.MainWebService.UpdateCustomerLocked(patientId, locked);
            if (ret == true)
            {
                oi.RefreshActiveCustomer(this);
                oi.DoRefreshDentalForms(this);

                var ae = global::OPUS.Data.Main.AuditEvent.CustomerEdited;
                var txt = "Locked";
                if (!locked)
                {
                    ae = global::OPUS.Data.Main.AuditEvent.CustomerUnLocked;
                    txt = "Unlocked";
                }

                oi.AuditAddRecord(null, new OpusAuditEventArgs(oi.ActiveEmployee.ActorID, oi.ActiveBusiness.ActorID, patientId, OpusGlobal.AuditTable.Master, default(byte), default(short), OpusGlobal.AuditType.Light, ae, OpusGlobal.AuditSeverity.Hard, "LoginID " + oi.ActiveUser.UserID.ToString() + " " + txt + " PatientID " + patientId.ToString()));
            }

            return ret;
        }

        // waits for: The name 'OpenPrivotReport' does not exist in the current context
        private void OpusGlobal_OpenPivotReport(object sender, EventArgs e)
        {
            try
            {
                OpenPrivotReport();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: The name 'OpenTreatmentPlan' does not exist in the current context
        private void OpusGlobal_OpenTreatmentPlan(System.Collections.Generic.List<int> ints)
        {
            try
            {
                OpenTreatmentPlan(ints);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }



    }
}
