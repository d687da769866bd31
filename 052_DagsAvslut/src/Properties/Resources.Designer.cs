namespace DagsAvslut.Properties
{
    /// <summary>
    /// Strongly typed access to the DagsAvslut.Properties.Resources resources (the names the code reads).
    /// </summary>
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(resourceMan, null))
                {
                    resourceMan = new global::System.Resources.ResourceManager("DagsAvslut.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        internal static string ReconciliationForm_ClosingMessage
        {
            get { return ResourceManager.GetString("ReconciliationForm_ClosingMessage", Culture); }
        }

        internal static string ReconciliationMessage_CannotFindSalesLocation
        {
            get { return ResourceManager.GetString("ReconciliationMessage_CannotFindSalesLocation", Culture); }
        }

        internal static string ReconciliationMessage_Exception
        {
            get { return ResourceManager.GetString("ReconciliationMessage_Exception", Culture); }
        }

        internal static string ReconciliationMessage_Fail
        {
            get { return ResourceManager.GetString("ReconciliationMessage_Fail", Culture); }
        }

        internal static string ReconciliationMessage_Success
        {
            get { return ResourceManager.GetString("ReconciliationMessage_Success", Culture); }
        }

        internal static string frmMain_Text
        {
            get { return ResourceManager.GetString("frmMain_Text", Culture); }
        }

        internal static string frmMain_buttonStart
        {
            get { return ResourceManager.GetString("frmMain_buttonStart", Culture); }
        }

        internal static string frmMain_groupBoxResults
        {
            get { return ResourceManager.GetString("frmMain_groupBoxResults", Culture); }
        }

        internal static string frmMain_mnuSettings
        {
            get { return ResourceManager.GetString("frmMain_mnuSettings", Culture); }
        }

        internal static string frmSettings_BelrirexSettings
        {
            get { return ResourceManager.GetString("frmSettings_BelrirexSettings", Culture); }
        }

        internal static string frmSettings_IpAddress
        {
            get { return ResourceManager.GetString("frmSettings_IpAddress", Culture); }
        }

        internal static string frmSettings_Mode
        {
            get { return ResourceManager.GetString("frmSettings_Mode", Culture); }
        }

        internal static string frmSettings_Multi
        {
            get { return ResourceManager.GetString("frmSettings_Multi", Culture); }
        }

        internal static string frmSettings_Simple
        {
            get { return ResourceManager.GetString("frmSettings_Simple", Culture); }
        }

        internal static string frmSettings_TerminalType
        {
            get { return ResourceManager.GetString("frmSettings_TerminalType", Culture); }
        }

        internal static string frmSettings_VerifoneSettings
        {
            get { return ResourceManager.GetString("frmSettings_VerifoneSettings", Culture); }
        }

        internal static string frmSettings_btnCancel
        {
            get { return ResourceManager.GetString("frmSettings_btnCancel", Culture); }
        }

        internal static string frmSettings_btnSave
        {
            get { return ResourceManager.GetString("frmSettings_btnSave", Culture); }
        }
    }
}
