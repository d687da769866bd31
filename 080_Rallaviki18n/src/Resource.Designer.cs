// The general resource class that the callers name (Rallavik.i18n.Resource), in the form of its two
// sibling classes, with the names the code reads. No file gives the texts: each value is its own name.
namespace Rallavik.i18n {
    
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Resource {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        internal Resource() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Opus.i18n.Resource", typeof(Resource).Assembly);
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

        public static string ErrorMessage_InvalidEmail {
            get {
                return ResourceManager.GetString("ErrorMessage_InvalidEmail", resourceCulture);
            }
        }

        public static string ErrorMessage_InvalidPhoneNumber {
            get {
                return ResourceManager.GetString("ErrorMessage_InvalidPhoneNumber", resourceCulture);
            }
        }

        public static string ErrorMessage_RequiredField {
            get {
                return ResourceManager.GetString("ErrorMessage_RequiredField", resourceCulture);
            }
        }

        public static string AllDaysAreDisabled {
            get {
                return ResourceManager.GetString("AllDaysAreDisabled", resourceCulture);
            }
        }

        public static string EndDateGreaterThanStart {
            get {
                return ResourceManager.GetString("EndDateGreaterThanStart", resourceCulture);
            }
        }

        public static string Id {
            get {
                return ResourceManager.GetString("Id", resourceCulture);
            }
        }

        public static string LeftSideSpecificationException {
            get {
                return ResourceManager.GetString("LeftSideSpecificationException", resourceCulture);
            }
        }

        public static string MergeSimilarPreblocks {
            get {
                return ResourceManager.GetString("MergeSimilarPreblocks", resourceCulture);
            }
        }

        public static string MobilePay {
            get {
                return ResourceManager.GetString("MobilePay", resourceCulture);
            }
        }

        public static string Preblocks {
            get {
                return ResourceManager.GetString("Preblocks", resourceCulture);
            }
        }

        public static string RangeMustStartAfter {
            get {
                return ResourceManager.GetString("RangeMustStartAfter", resourceCulture);
            }
        }

        public static string RightSideSpecificationException {
            get {
                return ResourceManager.GetString("RightSideSpecificationException", resourceCulture);
            }
        }

        public static string SocialSecurityNumber_ErrorMessage_InvalidSSN {
            get {
                return ResourceManager.GetString("SocialSecurityNumber_ErrorMessage_InvalidSSN", resourceCulture);
            }
        }

        public static string Unspecified {
            get {
                return ResourceManager.GetString("Unspecified", resourceCulture);
            }
        }
    }
}
