// Written for the build: the strongly typed class of OPUS.UI.DBTools.Properties.Resources, with the names frmAbout reads.
namespace OPUS.UI.DBTools.Properties {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        internal Resources() {
        }
        
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if ((resourceMan == null)) {
                    resourceMan = new global::System.Resources.ResourceManager("OPUS.UI.DBTools.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }
        
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static string ResText_AboutOpusDatabaseTool {
            get {
                return ResourceManager.GetString("ResText_AboutOpusDatabaseTool", resourceCulture);
            }
        }

        internal static string ResText_ComputerName {
            get {
                return ResourceManager.GetString("ResText_ComputerName", resourceCulture);
            }
        }

        internal static string ResText_Country {
            get {
                return ResourceManager.GetString("ResText_Country", resourceCulture);
            }
        }

        internal static string ResText_IPAddress {
            get {
                return ResourceManager.GetString("ResText_IPAddress", resourceCulture);
            }
        }

        internal static string ResText_No {
            get {
                return ResourceManager.GetString("ResText_No", resourceCulture);
            }
        }

        internal static string ResText_Version {
            get {
                return ResourceManager.GetString("ResText_Version", resourceCulture);
            }
        }

        internal static string ResText_Yes {
            get {
                return ResourceManager.GetString("ResText_Yes", resourceCulture);
            }
        }

        internal static string cmdOK_Text {
            get {
                return ResourceManager.GetString("cmdOK_Text", resourceCulture);
            }
        }

        internal static string ctrlComputer_lblAliasName_Text {
            get {
                return ResourceManager.GetString("ctrlComputer_lblAliasName_Text", resourceCulture);
            }
        }

        internal static string frmAbout_cmdOpenAppFolder_Text {
            get {
                return ResourceManager.GetString("frmAbout_cmdOpenAppFolder_Text", resourceCulture);
            }
        }

        internal static string frmAbout_grpApplicationInformation_Text {
            get {
                return ResourceManager.GetString("frmAbout_grpApplicationInformation_Text", resourceCulture);
            }
        }

        internal static string frmAbout_grpComputerInformation_Text {
            get {
                return ResourceManager.GetString("frmAbout_grpComputerInformation_Text", resourceCulture);
            }
        }

        internal static string frmAbout_grpDatabaseInformation_Text {
            get {
                return ResourceManager.GetString("frmAbout_grpDatabaseInformation_Text", resourceCulture);
            }
        }

        internal static string frmAbout_lblCopyright_Text {
            get {
                return ResourceManager.GetString("frmAbout_lblCopyright_Text", resourceCulture);
            }
        }

        internal static string frmAbout_lblDatabaseServer_Text {
            get {
                return ResourceManager.GetString("frmAbout_lblDatabaseServer_Text", resourceCulture);
            }
        }

        internal static string frmAbout_lblElsaNia_Text {
            get {
                return ResourceManager.GetString("frmAbout_lblElsaNia_Text", resourceCulture);
            }
        }

        internal static string frmAbout_lblIntegratedSecurity_Text {
            get {
                return ResourceManager.GetString("frmAbout_lblIntegratedSecurity_Text", resourceCulture);
            }
        }

        internal static string frmAbout_lnkElsaNia_Text {
            get {
                return ResourceManager.GetString("frmAbout_lnkElsaNia_Text", resourceCulture);
            }
        }

        internal static System.Drawing.Bitmap Open {
            get {
                object obj = ResourceManager.GetObject("Open", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
    }
}
