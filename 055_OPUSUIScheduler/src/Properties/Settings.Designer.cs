// The user settings of OPUS.UI.Scheduler that the code reads (frmReCallingSettings: the rebooked-history check box,
// bound to this setting and saved).
namespace OPUS.UI.Scheduler.Properties {
    
    
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0")]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {
        
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));
        
        public static Settings Default {
            get {
                return defaultInstance;
            }
        }
        
        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("False")]
        public bool chkIncludeRebookedBatchHistory {
            get {
                return ((bool)(this["chkIncludeRebookedBatchHistory"]));
            }
            set {
                this["chkIncludeRebookedBatchHistory"] = value;
            }
        }
    }
}
