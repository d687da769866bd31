// Strongly typed resource class for Rallavik.Service.i18n.Xray (read by the CloudConnect parts; the resource file holds each name the code reads).
namespace Rallavik.Service.i18n {
    using System.Reflection;

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Xray {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Xray() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Rallavik.Service.i18n.Xray", typeof(Xray).Assembly);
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

        public static string Msg_StudiesNotFound {
            get {
                return ResourceManager.GetString("Msg_StudiesNotFound", resourceCulture);
            }
        }

        public static string Msg_XrayNotInstalled {
            get {
                return ResourceManager.GetString("Msg_XrayNotInstalled", resourceCulture);
            }
        }

        public static string Msg_XrayNotWorking {
            get {
                return ResourceManager.GetString("Msg_XrayNotWorking", resourceCulture);
            }
        }
    }
}
