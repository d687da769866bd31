// The window opened by OpenViewSubscriber for OpenFileManagementFKEventArgs, and btnTransferFiles_Click's check before the files go to
// Försäkringskassan, with the window's own error texts (frmFKFileManagement_ClinicIdNonDigitError; the file rows' in FkFileItem.GetFileDescriptionError), and the
// name each file is sent under (GetUniqueFkFileName into the row's FileName, which FkFileItem.FkFilename hands to the send).
using System;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Global;
using OPUS.UI.General;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmFKFileManagement
    {
        /// <summary>
        /// Opened by OpenViewSubscriber for 018's claim screen (OpenFileManagementFKEventArgs): the claim, its message and
        /// the dental record the files go with.
        /// </summary>
        public frmFKFileManagement(OpenFileManagementFKEventArgs e)
            : this(e.ClaimId, e.ClaimMessageID, e.DentalRecordId, e.ReadOnly)
        {
        }

        /// <summary>
        /// Checks every file not yet sent (status 0): the clinic number that starts each file name is digits only, each file
        /// has a description, and the date(s) its description type asks for. Names each file as it is sent and saves the
        /// names. Shows the first fault and returns false; the caller then rejects the unsaved edits.
        /// </summary>
        private bool ValidateAllFileItems()
        {
            string clinicId = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
            if (String.IsNullOrEmpty(clinicId) || !clinicId.All(Char.IsDigit))
            {
                UserMessage.ShowError(Properties.Resources.frmFKFileManagement_ClinicIdNonDigitError);
                return false;
            }
            foreach (FkFileItem fk in _fileCollection.ToList())
            {
                if (fk.Status != 0 || fk.DataRow == null)
                    continue;
                DataRow dr = fk.DataRow;
                FKFileDescriptionDateType dateType = dr["FileDescription_Id"] == DBNull.Value
                    ? FKFileDescriptionDateType.None
                    : FkFileItem.GetDateTypeForFileDescriptionId((int)dr["FileDescription_Id"]);
                string error = FkFileItem.GetFileDescriptionError(dr, dateType);
                if (error != null)
                {
                    UserMessage.ShowError(String.Format(error, fk.Filename));
                    return false;
                }
                if (dr.Table.Columns.Contains("FileName"))
                    dr["FileName"] = GetUniqueFkFileName(clinicId, dr);
            }
            SaveChanges();
            return true;
        }
    }
}
