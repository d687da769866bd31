namespace DagsAvslut.Properties
{
    /// <summary>
    /// The program's user settings: the terminal type chosen in frmSettings (index of its list,
    /// None until one is chosen), the Belrirex and Verifone connection settings, and the
    /// UpgradeRequired flag that carries settings over from an earlier version.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase
    {
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));

        public static Settings Default
        {
            get { return defaultInstance; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("True")]
        public bool UpgradeRequired
        {
            get { return ((bool)(this["UpgradeRequired"])); }
            set { this["UpgradeRequired"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("-1")]
        public int TerminalType
        {
            get { return ((int)(this["TerminalType"])); }
            set { this["TerminalType"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string BelrirexCustomerId
        {
            get { return ((string)(this["BelrirexCustomerId"])); }
            set { this["BelrirexCustomerId"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string BelrirexIPAddressOrComPort
        {
            get { return ((string)(this["BelrirexIPAddressOrComPort"])); }
            set { this["BelrirexIPAddressOrComPort"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("0")]
        public int BelrirexTerminal
        {
            get { return ((int)(this["BelrirexTerminal"])); }
            set { this["BelrirexTerminal"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("True")]
        public bool IsSimple
        {
            get { return ((bool)(this["IsSimple"])); }
            set { this["IsSimple"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string VerifoneIPAddress
        {
            get { return ((string)(this["VerifoneIPAddress"])); }
            set { this["VerifoneIPAddress"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("True")]
        public bool VerifoneIsSimple
        {
            get { return ((bool)(this["VerifoneIsSimple"])); }
            set { this["VerifoneIsSimple"] = value; }
        }
    }
}
