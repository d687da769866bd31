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
