// Strongly typed resource class for Rallavik.Service.i18n.Terminals (read by the CloudConnect parts; the resource file holds each name the code reads).
namespace Rallavik.Service.i18n {
    using System.Reflection;

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Terminals {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Terminals() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Rallavik.Service.i18n.Terminals", typeof(Terminals).Assembly);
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

        public static string ConnectionFailed {
            get {
                return ResourceManager.GetString("ConnectionFailed", resourceCulture);
            }
        }

        public static string PayTerminal_IncorrectCurreny {
            get {
                return ResourceManager.GetString("PayTerminal_IncorrectCurreny", resourceCulture);
            }
        }

        public static string PayTerminal_SomethingWentWrong {
            get {
                return ResourceManager.GetString("PayTerminal_SomethingWentWrong", resourceCulture);
            }
        }

        public static string PayTertminal_Multimerchant_NotActivated {
            get {
                return ResourceManager.GetString("PayTertminal_Multimerchant_NotActivated", resourceCulture);
            }
        }
    }
}
