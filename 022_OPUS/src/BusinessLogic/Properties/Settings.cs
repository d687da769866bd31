// The library's user/application settings (Settings.Default.SIEPath, ShowSaveFolderDialog, AlfaEreceptSenderID,
// AlfaEreceptSubSenderID, Save()). The values come from the program's config file; unset ones are empty.
namespace OPUS.BusinessLogic.Properties
{
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase
    {
        /// <summary>
        /// One shared instance, wrapped by Synchronized so that concurrent reads and writes of its
        /// values go through a lock.
        /// </summary>
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));

        public static Settings Default
        {
            get { return defaultInstance; }
        }

        /// <summary>
        /// User scope makes the value settable at run time; Save() stores it per user, not in the
        /// program's config file.
        /// </summary>
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SIEPath
        {
            get { return ((string)(this["SIEPath"])); }
            set { this["SIEPath"] = value; }
        }

        /// <summary>
        /// The default text "True" is converted to the bool true when no saved value exists.
        /// </summary>
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("True")]
        public bool ShowSaveFolderDialog
        {
            get { return ((bool)(this["ShowSaveFolderDialog"])); }
            set { this["ShowSaveFolderDialog"] = value; }
        }

        /// <summary>
        /// Application scope gives no setter, and Save() does not store it; it changes only through
        /// the config file.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string AlfaEreceptSenderID
        {
            get { return ((string)(this["AlfaEreceptSenderID"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string AlfaEreceptSubSenderID
        {
            get { return ((string)(this["AlfaEreceptSubSenderID"])); }
        }
    }
}
