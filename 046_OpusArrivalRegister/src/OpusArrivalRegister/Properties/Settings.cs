/*
 * Stores two per-user strings, the login form's server and database combo box text, each
 * defaulting to empty, behind one shared instance. Values set here persist for the user only after
 * Save is called on Default.
 */
namespace OpusArrivalRegister.Properties {
    
    
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0")]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {
        
        /// <summary>
        /// Synchronized wraps the instance so access from several threads is serialized. Default
        /// always returns this one object.
        /// </summary>
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));
        
        public static Settings Default {
            get {
                return defaultInstance;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string frmLogin_cboServers_Text {
            get {
                return ((string)(this["frmLogin_cboServers_Text"]));
            }
            set {
                this["frmLogin_cboServers_Text"] = value;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string frmLogin_cboDatabase_Text {
            get {
                return ((string)(this["frmLogin_cboDatabase_Text"]));
            }
            set {
                this["frmLogin_cboDatabase_Text"] = value;
            }
        }
    }
}
