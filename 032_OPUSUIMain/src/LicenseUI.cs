/*
 * Imports a license file chosen by the user and stores it as the application record through the
 * main web service. Import opens a file dialog; on OK, the file bytes are decrypted to XML and
 * loaded into a typed dataset. Employee and business references in the permission rows are
 * remapped, and a number is built from two settings rows. That number is compared with the
 * database language of the current application row; a mismatch asks the user. On a match or
 * acceptance, a new application row holding the raw file bytes is saved and a general setting flag
 * is written. Dialog texts are loaded from resources in the constructor.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Xml;

using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;



using OPUS.Main;
using System.Diagnostics;

using OPUS.General;

using System.IO;


namespace OPUS.UI.Main
{
	public class LicenseUI : BaseUI
	{
        #region LicenseResult enum
        /// <summary>
        /// None is only the starting value; Success means the application row was saved, and
        /// Failure means the user declined a mismatch.
        /// </summary>
        public enum LicenseResult
        {
            None,
            Success,
            Failure
        }
        #endregion

        #region Private member variables
        /// <summary>
        /// Filled by Translate; if a resource lookup throws, this field and the ones after it keep
        /// their initial value.
        /// </summary>
        private string _resTitle = "";
        private string _resFilter = "";
        private string _resSuccessful_Import = "";
        private string _resFailure_NoMatch = "";
        #endregion

        #region Constructors and Destructors
        public LicenseUI() : base()
		{
            // translate texts
            Translate();
        }
        #endregion

        #region Public methods
        /// <summary>
        /// Returns the file dialog's result rather than the import outcome, so a declined import
        /// still returns OK; exceptions reach the caller.
        /// </summary>
        public DialogResult Import()
        {
            DialogResult retDlgRes = DialogResult.None;
            try
            {
                // open the form
                retDlgRes = ShowFileDialog();
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return retDlgRes;
        }
        #endregion

        #region Private methods

        private DialogResult ShowFileDialog()
        {
            DialogResult retDlgRes = DialogResult.None;

            OpusGlobal opus = OpusGlobal.Instance();

            OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.Title = _resTitle;
            openFileDialog.Filter = _resFilter;

            retDlgRes = openFileDialog.ShowDialog(opus.App.MainForm);

            if (retDlgRes == DialogResult.OK)
            {
                // Failure needs no message here because WriteToDatabase has already asked the
                // user.
                switch (WriteToDatabase(openFileDialog.OpenFile(), openFileDialog.FileName))
                {
                    case LicenseResult.Success:
                        // The setting is written only after the application row has been saved.
                        new OpusSetting(false).SaveSetting(Convert.ToInt32(VariableTypes.General), (byte)IDGeneralVariables.LicenseImported, true);
                        UserMessage.ShowInformation(opus.App.MainForm, _resSuccessful_Import);
                        break;
                    case LicenseResult.Failure:
                        break;
                }
            }

            return retDlgRes;
        }

        private LicenseResult WriteToDatabase(Stream stream, string fileName)
        {
            LicenseResult licenseResult = LicenseResult.None;
            OpusGlobal opus = OpusGlobal.Instance();

            bool validLicense = false;

            Int32 licenseRegSetting = 0;
            Int32 currentDBLanguage = 0;

            System.IO.FileInfo fi = new System.IO.FileInfo(fileName);
            // The buffer is sized from the file's length on disk, while the bytes are read from
            // the dialog's stream.
            Int32 fileLength = ((Int32)fi.Length);

            byte[] byteArray = new byte[fileLength];
            stream.Read(byteArray, 0, fileLength);

            string strXML = new OPUS.General.Cryptography().DecryptToString(byteArray);
            // Renames element names in the decrypted XML so they match the dataset's EmployeeID
            // and BusinessID columns; Replace changes every occurrence, including ones inside
            // longer names.
            strXML = strXML.Replace("EmployeeIntID", "EmployeeID");
            strXML = strXML.Replace("BusinessIntID", "BusinessID");

            LicenseDS ds = new LicenseDS();
            // Constraints stay off while reading and remapping, so rows whose references are not
            // yet fixed load without throwing; turning them back on later throws
            // ConstraintException if the data still breaks them.
            ds.EnforceConstraints = false;
            ds.ReadXml(new XmlTextReader(new System.IO.StringReader(strXML)));

            // Example: Employee_ID 7, an employee row with EmployeeOPUSID 7 and EmployeeID 12, and
            // no row with EmployeeID 7 means Employee_ID becomes 12. If some row already has
            // EmployeeID 7, the value is left unchanged.
            foreach (LicenseDS.PermissionIntRow dr in ds.PermissionInt)
            {
                if (dr["Employee_ID"] != System.DBNull.Value)
                {
                    DataRow[] oldIdRows = ds.EmployeeInt.Select("EmployeeOPUSID = " + dr["Employee_ID"]?.ToString());
                    DataRow[] newIdRows = ds.EmployeeInt.Select("EmployeeID = " + dr["Employee_ID"]?.ToString());

                    // Found OPUSID in employee table and IntID not found
                    if (oldIdRows.Length > 0 && newIdRows.Length == 0)
                        dr["Employee_ID"] = oldIdRows[0]["EmployeeID"];
                }
                if (dr["Business_ID"] != System.DBNull.Value)
                {
                    DataRow[] oldIdRows = ds.BusinessInt.Select("BusinessOPUSID = " + dr["Business_ID"]?.ToString());
                    DataRow[] newIdRows = ds.BusinessInt.Select("BusinessID = " + dr["Business_ID"]?.ToString());

                    // Found OPUSID in business table and IntID not found
                    if (oldIdRows.Length > 0 && newIdRows.Length == 0)
                        dr["Business_ID"] = oldIdRows[0]["BusinessID"];
                }
            }

            ds.EnforceConstraints = true;

            // The compared number is the value of setting 25, plus 2 when setting 26 is non-zero.
            // For example, values 1 and 1 give 3. A missing row or a DBNull value adds nothing.
            DataRow[] drRegSetting = ds.RegSettingInt.Select("Setting_ID = 25");

            if (drRegSetting.Length > 0)
            {
                DataRow dr = drRegSetting[0];
                if (dr["SettingValue"] != System.DBNull.Value)
                {
                    licenseRegSetting = Convert.ToInt32(dr["SettingValue"]);
                }
            }

            drRegSetting = ds.RegSettingInt.Select("Setting_ID = 26");

            if (drRegSetting.Length > 0)
            {
                DataRow dr = drRegSetting[0];
                if (dr["SettingValue"] != System.DBNull.Value)
                {
                    if (Convert.ToByte(dr["SettingValue"]) != 0)
                    {
                        licenseRegSetting += 2;
                    }
                }
            }

            string loginSystem = "OpusProvider";

            // The license is accepted when there is no application row, when DBLanguage is null or
            // 0, or when DBLanguage equals the computed number; for example, computed 3 against
            // stored 1 asks the user.
            ApplicationDS dsApplication = opus.MainWebService.GetApplication();
            if (dsApplication.Tables["Application"].Rows.Count > 0)
            {
                DataRow dr = dsApplication.Tables["Application"].Rows[0];
                if (dr["DBLanguage"] == System.DBNull.Value)
                {
                    validLicense = true;
                }
                else
                {
                    currentDBLanguage = (Int32)dr["DBLanguage"];
                    if (currentDBLanguage == licenseRegSetting || currentDBLanguage == 0)
                    {
                        validLicense = true;
                    }
                }

                // The default login system is kept when the column is absent or the value cannot
                // be cast to string.
                try
                {
                    if (dsApplication.Tables["Application"].Columns.Contains("LoginSystem") &&
                        dr["LoginSystem"] != System.DBNull.Value)
                    {
                        loginSystem = (string)dr["LoginSystem"];
                    }
                }
                catch
                {
                    loginSystem = "OpusProvider";
                }
            }
            else
            {
                validLicense = true;
            }

            if (!validLicense)
            {
                if (UserMessage.ShowQuestion(opus.App.MainForm, _resFailure_NoMatch) == DialogResult.Yes)
                {
                    validLicense = true;
                }
            }

            if (validLicense)
            {
                ApplicationDS dsNewApplication = new ApplicationDS();
                // The new row carries the encrypted file bytes rather than the decrypted XML,
                // along with the computed number, the login culture and the carried-over login
                // system.
                dsNewApplication.Application.AddApplicationRow(1, byteArray, "", licenseRegSetting, opus.LoginInfo.DBCulture, false, loginSystem, "", (short)0, string.Empty, string.Empty);
                opus.MainWebService.SaveApplication(dsNewApplication);
                licenseResult = LicenseResult.Success;
            }
            else
            {
                licenseResult = LicenseResult.Failure;
            }

            return licenseResult;
        }
        #endregion
        
        #region Functions

        // Translate module specific texts
        private void Translate()
        {
            try
            {
                _resTitle = Properties.Resources.LicenseUI_resTitle;
                _resFilter = Properties.Resources.LicenseUI_resFilter;
                _resSuccessful_Import = Properties.Resources.LicenseUI_resSuccessful_Import;
                // Turns the literal backslash-n sequences in the resource text into real line
                // breaks for the question box.
                _resFailure_NoMatch = Properties.Resources.LicenseUI_resFailure_NoMatch.Replace(@"\n", "\n");
            }
            catch (Exception ex)
            {
                // A failed lookup is only traced, and construction continues.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        #endregion
	}
}
