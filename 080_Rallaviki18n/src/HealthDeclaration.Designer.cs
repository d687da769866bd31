namespace Rallavik.i18n {
    using System.Reflection;
    
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class HealthDeclaration {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        internal HealthDeclaration() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Opus.i18n.HealthDeclaration", typeof(HealthDeclaration).Assembly);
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
        
        public static string HealthField1000 {
            get {
                return ResourceManager.GetString("HealthField1000", resourceCulture);
            }
        }

        public static string HealthField1010 {
            get {
                return ResourceManager.GetString("HealthField1010", resourceCulture);
            }
        }

        public static string HealthField1020 {
            get {
                return ResourceManager.GetString("HealthField1020", resourceCulture);
            }
        }

        public static string HealthField1030 {
            get {
                return ResourceManager.GetString("HealthField1030", resourceCulture);
            }
        }

        public static string HealthField1040 {
            get {
                return ResourceManager.GetString("HealthField1040", resourceCulture);
            }
        }

        public static string HealthField1050 {
            get {
                return ResourceManager.GetString("HealthField1050", resourceCulture);
            }
        }

        public static string HealthField1060 {
            get {
                return ResourceManager.GetString("HealthField1060", resourceCulture);
            }
        }

        public static string HealthField1070 {
            get {
                return ResourceManager.GetString("HealthField1070", resourceCulture);
            }
        }

        public static string HealthField1080 {
            get {
                return ResourceManager.GetString("HealthField1080", resourceCulture);
            }
        }

        public static string HealthField1090 {
            get {
                return ResourceManager.GetString("HealthField1090", resourceCulture);
            }
        }

        public static string HealthField1100 {
            get {
                return ResourceManager.GetString("HealthField1100", resourceCulture);
            }
        }

        public static string HealthField1110 {
            get {
                return ResourceManager.GetString("HealthField1110", resourceCulture);
            }
        }

        public static string HealthField1120 {
            get {
                return ResourceManager.GetString("HealthField1120", resourceCulture);
            }
        }

        public static string HealthField1130 {
            get {
                return ResourceManager.GetString("HealthField1130", resourceCulture);
            }
        }

        public static string HealthField1140 {
            get {
                return ResourceManager.GetString("HealthField1140", resourceCulture);
            }
        }

        public static string HealthField1150 {
            get {
                return ResourceManager.GetString("HealthField1150", resourceCulture);
            }
        }

        public static string HealthField1160 {
            get {
                return ResourceManager.GetString("HealthField1160", resourceCulture);
            }
        }

        public static string HealthField1170 {
            get {
                return ResourceManager.GetString("HealthField1170", resourceCulture);
            }
        }

        public static string HealthField1180 {
            get {
                return ResourceManager.GetString("HealthField1180", resourceCulture);
            }
        }

        public static string HealthField1190 {
            get {
                return ResourceManager.GetString("HealthField1190", resourceCulture);
            }
        }

        public static string HealthField1200 {
            get {
                return ResourceManager.GetString("HealthField1200", resourceCulture);
            }
        }

        public static string HealthField1210 {
            get {
                return ResourceManager.GetString("HealthField1210", resourceCulture);
            }
        }

        public static string HealthField1220 {
            get {
                return ResourceManager.GetString("HealthField1220", resourceCulture);
            }
        }

        public static string HealthField1230 {
            get {
                return ResourceManager.GetString("HealthField1230", resourceCulture);
            }
        }

        public static string HealthField1240 {
            get {
                return ResourceManager.GetString("HealthField1240", resourceCulture);
            }
        }

        public static string HealthField1250 {
            get {
                return ResourceManager.GetString("HealthField1250", resourceCulture);
            }
        }

        public static string HealthField1260 {
            get {
                return ResourceManager.GetString("HealthField1260", resourceCulture);
            }
        }

        public static string HealthField1270 {
            get {
                return ResourceManager.GetString("HealthField1270", resourceCulture);
            }
        }

        public static string HealthField1280 {
            get {
                return ResourceManager.GetString("HealthField1280", resourceCulture);
            }
        }

        public static string HealthField1290 {
            get {
                return ResourceManager.GetString("HealthField1290", resourceCulture);
            }
        }

        public static string HealthField1300 {
            get {
                return ResourceManager.GetString("HealthField1300", resourceCulture);
            }
        }

        public static string HealthField1320 {
            get {
                return ResourceManager.GetString("HealthField1320", resourceCulture);
            }
        }

        public static string HealthField1330 {
            get {
                return ResourceManager.GetString("HealthField1330", resourceCulture);
            }
        }

        public static string HealthField1340 {
            get {
                return ResourceManager.GetString("HealthField1340", resourceCulture);
            }
        }

        public static string HealthField1350 {
            get {
                return ResourceManager.GetString("HealthField1350", resourceCulture);
            }
        }

        public static string HealthField1360 {
            get {
                return ResourceManager.GetString("HealthField1360", resourceCulture);
            }
        }

        public static string HealthField1370 {
            get {
                return ResourceManager.GetString("HealthField1370", resourceCulture);
            }
        }

        public static string HealthField1380 {
            get {
                return ResourceManager.GetString("HealthField1380", resourceCulture);
            }
        }

        public static string HealthField1390 {
            get {
                return ResourceManager.GetString("HealthField1390", resourceCulture);
            }
        }

        public static string HealthField1400 {
            get {
                return ResourceManager.GetString("HealthField1400", resourceCulture);
            }
        }

        public static string HealthField1410 {
            get {
                return ResourceManager.GetString("HealthField1410", resourceCulture);
            }
        }

        public static string HealthField1420 {
            get {
                return ResourceManager.GetString("HealthField1420", resourceCulture);
            }
        }

        public static string HealthField1430 {
            get {
                return ResourceManager.GetString("HealthField1430", resourceCulture);
            }
        }

        public static string HealthField1530 {
            get {
                return ResourceManager.GetString("HealthField1530", resourceCulture);
            }
        }
    }
}
