namespace OPUS.UI.Scheduler.SchedulerControl {
    /// <summary>
    ///Возвращает строго типизированный класс ресурсов для поиска локализованных строк и т.д.
    /// </summary>
    // Этот класс создан автоматически классом StronglyTypedResourceBuilder
    // с помощью такого средства, как ResGen или Visual Studio.
    // Чтобы добавить или удалить член, измените файл .ResX и снова запустите ResGen
    // с параметром /str или перестройте свой проект VS.
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class ResOPUSApp {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal ResOPUSApp() {
        }
        
        /// <summary>
        ///Возвращает кэшированный экземпляр ResourceManager, использованный этим классом.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("OPUS.UI.Scheduler.SchedulerControl.ResOPUSApp", typeof(ResOPUSApp).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///Переопределяет текущее свойство CurrentUICulture текущего потока для всех
        ///обращений к ресурсам с помощью этого класса ресурсов со строгой типизацией.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Abwesenheit.
        /// </summary>
        internal static string strAbsentee {
            get {
                return ResourceManager.GetString("strAbsentee", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Ankunft.
        /// </summary>
        internal static string strArrived {
            get {
                return ResourceManager.GetString("strArrived", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Keine Uhrzeit- / Zahnarztblatt-bezogenen Hinweise. Termin kann ohne Probleme gebucht werden..
        /// </summary>
        internal static string strDentalRecordOK {
            get {
                return ResourceManager.GetString("strDentalRecordOK", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную L.
        /// </summary>
        internal static string strLongWeek {
            get {
                return ResourceManager.GetString("strLongWeek", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Minuten je Rasterzeile.
        /// </summary>
        internal static string strMinutesEachRow {
            get {
                return ResourceManager.GetString("strMinutesEachRow", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Die Terminerinnerung kann für die Uhrzeit gesetzt werden..
        /// </summary>
        internal static string strRecallStampOnWorkingHour {
            get {
                return ResourceManager.GetString("strRecallStampOnWorkingHour", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Zeilenhöhe.
        /// </summary>
        internal static string strRowHeight {
            get {
                return ResourceManager.GetString("strRowHeight", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную K.
        /// </summary>
        internal static string strShortWeek {
            get {
                return ResourceManager.GetString("strShortWeek", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Es ist %time% Uhr..
        /// </summary>
        internal static string strTimeIs {
            get {
                return ResourceManager.GetString("strTimeIs", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Uhrzeit ist als annehmend für Terminerinnerung markiert..
        /// </summary>
        internal static string strWorkingHourAcceptsRecall {
            get {
                return ResourceManager.GetString("strWorkingHourAcceptsRecall", resourceCulture);
            }
        }
        
        /// <summary>
        ///Ищет локализованную строку, аналогичную Uhrzeit ist nicht als annehmend für Terminerinnerung markiert..
        /// </summary>
        internal static string strWorkingHourDoesNotAcceptsRecall {
            get {
                return ResourceManager.GetString("strWorkingHourDoesNotAcceptsRecall", resourceCulture);
            }
        }
    }
}
