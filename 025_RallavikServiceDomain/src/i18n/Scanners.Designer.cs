// Strongly typed resource class for Rallavik.Service.i18n.Scanners (read by the CloudConnect parts; the resource file holds each name the code reads).
namespace Rallavik.Service.i18n {
    using System.Reflection;

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Scanners {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Scanners() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Rallavik.Service.i18n.Scanners", typeof(Scanners).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        public static string Device_Not_Available {
            get {
                return ResourceManager.GetString("Device_Not_Available", resourceCulture);
            }
        }

        public static string No_Available_Devices {
            get {
                return ResourceManager.GetString("No_Available_Devices", resourceCulture);
            }
        }

        public static string Scanning_Canceled {
            get {
                return ResourceManager.GetString("Scanning_Canceled", resourceCulture);
            }
        }

        public static string Scanning_Failed {
            get {
                return ResourceManager.GetString("Scanning_Failed", resourceCulture);
            }
        }
    }
}
