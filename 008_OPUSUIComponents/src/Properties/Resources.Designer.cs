namespace OPUS.UI.Components.Properties
{
    /// <summary>
    ///   Provides access to localized user interface text and other resources.
    /// </summary>
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources()
        {
        }

        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if ((resourceMan==null))
                {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("OPUS.UI.Components.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture
        {
            get
            {
                return resourceCulture;
            }
            set
            {
                resourceCulture = value;
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap admin
        {
            get
            {
                object obj = ResourceManager.GetObject("admin", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Agnesi
        {
            get
            {
                object obj = ResourceManager.GetObject("Agnesi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Amalgam
        {
            get
            {
                object obj = ResourceManager.GetObject("Amalgam", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Anestesi
        {
            get
            {
                object obj = ResourceManager.GetObject("Anestesi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Anestesi1
        {
            get
            {
                object obj = ResourceManager.GetObject("Anestesi1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap bettskena
        {
            get
            {
                object obj = ResourceManager.GetObject("bettskena", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Bro_Ledd
        {
            get
            {
                object obj = ResourceManager.GetObject("Bro_Ledd", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Bro_pillar
        {
            get
            {
                object obj = ResourceManager.GetObject("Bro_pillar", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Oppstart
        ///.
        /// </summary>
        public static string code10000
        {
            get
            {
                return ResourceManager.GetString("code10000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Oppstart cachede data
        ///.
        /// </summary>
        public static string code10100
        {
            get
            {
                return ResourceManager.GetString("code10100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Innlesning preferanser.
        /// </summary>
        public static string code10200
        {
            get
            {
                return ResourceManager.GetString("code10200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Last inn knappetrykk.
        /// </summary>
        public static string code10300
        {
            get
            {
                return ResourceManager.GetString("code10300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Innlasting odontogramdata..
        /// </summary>
        public static string code10400
        {
            get
            {
                return ResourceManager.GetString("code10400", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Oppstart completed.
        /// </summary>
        public static string code10500
        {
            get
            {
                return ResourceManager.GetString("code10500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Hele diagnosedata innlastet.
        /// </summary>
        public static string code10600
        {
            get
            {
                return ResourceManager.GetString("code10600", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Applikasjon startet..
        /// </summary>
        public static string code10700
        {
            get
            {
                return ResourceManager.GetString("code10700", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Hele tannsettet.
        /// </summary>
        public static string code11000
        {
            get
            {
                return ResourceManager.GetString("code11000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Hele tannsettet (med defekter).
        /// </summary>
        public static string code11000_Defect
        {
            get
            {
                return ResourceManager.GetString("code11000_Defect", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Overkjeven.
        /// </summary>
        public static string code11001
        {
            get
            {
                return ResourceManager.GetString("code11001", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Underkjeven.
        /// </summary>
        public static string code11002
        {
            get
            {
                return ResourceManager.GetString("code11002", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Ingen forhåndsvisning mulig.
        /// </summary>
        public static string code11003
        {
            get
            {
                return ResourceManager.GetString("code11003", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Avbryt aktiv funksjon.
        /// </summary>
        public static string code12000
        {
            get
            {
                return ResourceManager.GetString("code12000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Forhåndsvisning av skjema..
        /// </summary>
        public static string code12100
        {
            get
            {
                return ResourceManager.GetString("code12100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Clipboard is empty!.
        /// </summary>
        public static string code12150
        {
            get
            {
                return ResourceManager.GetString("code12150", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Visning av brev.
        /// </summary>
        public static string code12200
        {
            get
            {
                return ResourceManager.GetString("code12200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sende journalnotat..
        /// </summary>
        public static string code12300
        {
            get
            {
                return ResourceManager.GetString("code12300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sending av brev/skjema..
        /// </summary>
        public static string code12400
        {
            get
            {
                return ResourceManager.GetString("code12400", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You must first save the new record or supply a Standard template before attempting to save any text as default text!.
        /// </summary>
        public static string code12500
        {
            get
            {
                return ResourceManager.GetString("code12500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You must either include a Standard template or a RecordText in order to save the default text!.
        /// </summary>
        public static string code12600
        {
            get
            {
                return ResourceManager.GetString("code12600", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Standard applikasjon..
        /// </summary>
        public static string code20000
        {
            get
            {
                return ResourceManager.GetString("code20000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Innlasting av hyppig brukte metoder..
        /// </summary>
        public static string code20100
        {
            get
            {
                return ResourceManager.GetString("code20100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Klargjøring av lister..
        /// </summary>
        public static string code20200
        {
            get
            {
                return ResourceManager.GetString("code20200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Klargjøring av diagnoselister..
        /// </summary>
        public static string code20300
        {
            get
            {
                return ResourceManager.GetString("code20300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Grunndata statuslinje..
        /// </summary>
        public static string code20400
        {
            get
            {
                return ResourceManager.GetString("code20400", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Grunndata oppstart..
        /// </summary>
        public static string code20450
        {
            get
            {
                return ResourceManager.GetString("code20450", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Grunndata periode..
        /// </summary>
        public static string code20460
        {
            get
            {
                return ResourceManager.GetString("code20460", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Fortsetter i Standard-app..
        /// </summary>
        public static string code20500
        {
            get
            {
                return ResourceManager.GetString("code20500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Laster sist lagret odontogram..
        /// </summary>
        public static string code20600
        {
            get
            {
                return ResourceManager.GetString("code20600", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tegning av odontogram..
        /// </summary>
        public static string code20700
        {
            get
            {
                return ResourceManager.GetString("code20700", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Nullstilling av odontogram..
        /// </summary>
        public static string code20800
        {
            get
            {
                return ResourceManager.GetString("code20800", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Initializing AppointmentControl..
        /// </summary>
        public static string code20900
        {
            get
            {
                return ResourceManager.GetString("code20900", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Slutter i Standard-app..
        /// </summary>
        public static string code20950
        {
            get
            {
                return ResourceManager.GetString("code20950", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Velg odontogram for redigering..
        /// </summary>
        public static string code21100
        {
            get
            {
                return ResourceManager.GetString("code21100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tegner et nytt odontogram..
        ///.
        /// </summary>
        public static string code21200
        {
            get
            {
                return ResourceManager.GetString("code21200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Lagre odontogram..
        /// </summary>
        public static string code24000
        {
            get
            {
                return ResourceManager.GetString("code24000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Lagring av odontogram. Hold knappen nede til progressbar slutter..
        /// </summary>
        public static string code24100
        {
            get
            {
                return ResourceManager.GetString("code24100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Lagring av odontogram. Ferdig.
        /// </summary>
        public static string code24200
        {
            get
            {
                return ResourceManager.GetString("code24200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Lagret odontogram..
        /// </summary>
        public static string code24300
        {
            get
            {
                return ResourceManager.GetString("code24300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Odontogram kan ikke lagres..
        /// </summary>
        public static string code24400
        {
            get
            {
                return ResourceManager.GetString("code24400", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Odontogram kan bare overføres til komponenten av typen.
        /// </summary>
        public static string code24500
        {
            get
            {
                return ResourceManager.GetString("code24500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Ingen ferdigmeldt/fakturert dato!.
        /// </summary>
        public static string code24600
        {
            get
            {
                return ResourceManager.GetString("code24600", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tomt aldersfelt!
        ///.
        /// </summary>
        public static string code2500
        {
            get
            {
                return ResourceManager.GetString("code2500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Prosedyreerklæringen kan ikke være tom. 
        ///
        ///.
        /// </summary>
        public static string code2500_1
        {
            get
            {
                return ResourceManager.GetString("code2500_1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to For å endre kontrolltype må diagnosen tilhøre en kontrollschema!.
        /// </summary>
        public static string code2500_3
        {
            get
            {
                return ResourceManager.GetString("code2500_3", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Caries.
        /// </summary>
        public static string code25000
        {
            get
            {
                return ResourceManager.GetString("code25000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Caribond.
        /// </summary>
        public static string code25100
        {
            get
            {
                return ResourceManager.GetString("code25100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Fluor.
        /// </summary>
        public static string code25200
        {
            get
            {
                return ResourceManager.GetString("code25200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tannbørste teknikk.
        /// </summary>
        public static string code25500
        {
            get
            {
                return ResourceManager.GetString("code25500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Diagnoselistene er klargjort.
        /// </summary>
        public static string code26000
        {
            get
            {
                return ResourceManager.GetString("code26000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Diagnoselistene er ikke klargjort.
        /// </summary>
        public static string code26100
        {
            get
            {
                return ResourceManager.GetString("code26100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Ingen registreringer funnet for valgt pasienten.
        /// </summary>
        public static string code26200
        {
            get
            {
                return ResourceManager.GetString("code26200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Ingen poster funnet..
        /// </summary>
        public static string code26300
        {
            get
            {
                return ResourceManager.GetString("code26300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Registreringer funnet..
        /// </summary>
        public static string code26400
        {
            get
            {
                return ResourceManager.GetString("code26400", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Lager laboratorieordre..
        /// </summary>
        public static string code26500
        {
            get
            {
                return ResourceManager.GetString("code26500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Laboratorieordre lagret..
        /// </summary>
        public static string code26600
        {
            get
            {
                return ResourceManager.GetString("code26600", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Du kan ikke endre en avtale som tilhører en pasient som ikke er igangsatt!.
        /// </summary>
        public static string code27000
        {
            get
            {
                return ResourceManager.GetString("code27000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to GroupView.doReSort: Timer. 
        ///Kontakt systemadministrator hvis dette gjentar seg.
        /// </summary>
        public static string code27500
        {
            get
            {
                return ResourceManager.GetString("code27500", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Rotfylling.
        /// </summary>
        public static string code28000
        {
            get
            {
                return ResourceManager.GetString("code28000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Pasientkort.
        /// </summary>
        public static string code28100
        {
            get
            {
                return ResourceManager.GetString("code28100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Rotkanal.
        /// </summary>
        public static string code28150
        {
            get
            {
                return ResourceManager.GetString("code28150", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Gutter.
        /// </summary>
        public static string code28200
        {
            get
            {
                return ResourceManager.GetString("code28200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Jente.
        /// </summary>
        public static string code28300
        {
            get
            {
                return ResourceManager.GetString("code28300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 1.
        /// </summary>
        public static string code29000
        {
            get
            {
                return ResourceManager.GetString("code29000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 1 + 2.
        /// </summary>
        public static string code29005
        {
            get
            {
                return ResourceManager.GetString("code29005", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 1 + 2 + 3.
        /// </summary>
        public static string code29008
        {
            get
            {
                return ResourceManager.GetString("code29008", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 2.
        /// </summary>
        public static string code29100
        {
            get
            {
                return ResourceManager.GetString("code29100", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 3.
        /// </summary>
        public static string code29200
        {
            get
            {
                return ResourceManager.GetString("code29200", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 4.
        /// </summary>
        public static string code29400
        {
            get
            {
                return ResourceManager.GetString("code29400", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 6.
        /// </summary>
        public static string code29600
        {
            get
            {
                return ResourceManager.GetString("code29600", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 7.
        /// </summary>
        public static string code29700
        {
            get
            {
                return ResourceManager.GetString("code29700", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Flat 8.
        /// </summary>
        public static string code29800
        {
            get
            {
                return ResourceManager.GetString("code29800", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to 8 + 23.
        /// </summary>
        public static string code29850
        {
            get
            {
                return ResourceManager.GetString("code29850", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Gutt.
        /// </summary>
        public static string code30000
        {
            get
            {
                return ResourceManager.GetString("code30000", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Alle tennene, och tannkjøtt/ganen.
        /// </summary>
        public static string code88888
        {
            get
            {
                return ResourceManager.GetString("code88888", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Odontogram er ikke aktivert for denne bruker!.
        /// </summary>
        public static string code99997
        {
            get
            {
                return ResourceManager.GetString("code99997", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Receptlistene kan ikke åpnes!.
        /// </summary>
        public static string code99998
        {
            get
            {
                return ResourceManager.GetString("code99998", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Applikasjonen finner ikke tannsett til valgt aldersgruppe! Prøv en annen aldersgruppe!.
        /// </summary>
        public static string codeToothSet
        {
            get
            {
                return ResourceManager.GetString("codeToothSet", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to If you want to register a CROWN or BRIDGE, then you have to activate both the CROWN and ROOT option simultaneously!.
        /// </summary>
        public static string CrownRootSimultaneously
        {
            get
            {
                return ResourceManager.GetString("CrownRootSimultaneously", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to If you want to register CROWN or ROOT based work, then you have to activate at least one ROOT and CROWN surface before you register the object!.
        /// </summary>
        public static string CrownRootSurfaceSimultaneously
        {
            get
            {
                return ResourceManager.GetString("CrownRootSurfaceSimultaneously", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to If you want to register a CROWN or ROOT based element, you have to select at least one surface of the affected tooth!.
        /// </summary>
        public static string CrownSurfaceRequired
        {
            get
            {
                return ResourceManager.GetString("CrownSurfaceRequired", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Date.
        /// </summary>
        public static string ctrlCommunication_AbsentTime_Date
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_AbsentTime_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Starttime.
        /// </summary>
        public static string ctrlCommunication_AbsentTime_Starttime
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_AbsentTime_Starttime", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Weekday.
        /// </summary>
        public static string ctrlCommunication_AbsentTime_Weekday
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_AbsentTime_Weekday", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Date.
        /// </summary>
        public static string ctrlCommunication_Booking_Date
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Booking_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Length.
        /// </summary>
        public static string ctrlCommunication_Booking_Length
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Booking_Length", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Name.
        /// </summary>
        public static string ctrlCommunication_Booking_Resource_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Booking_Resource_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Starttime.
        /// </summary>
        public static string ctrlCommunication_Booking_Starttime
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Booking_Starttime", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Weekday.
        /// </summary>
        public static string ctrlCommunication_Booking_Weekday
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Booking_Weekday", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Velg standardfont med størrelse og stil som skal gjelde når denne innstillingen er markert..
        /// </summary>
        public static string ctrlCommunication_btnFontType
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_btnFontType", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tekster som begynner med ## er tagger som vil erstattes med informasjon knyttet til avtaler, pasient, etc. ved utskrift..
        /// </summary>
        public static string ctrlCommunication_btnShowTemplateInfo
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_btnShowTemplateInfo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 1.
        /// </summary>
        public static string ctrlCommunication_Business_Address1
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Address1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 2.
        /// </summary>
        public static string ctrlCommunication_Business_Address2
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Address2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to City.
        /// </summary>
        public static string ctrlCommunication_Business_City
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to email.
        /// </summary>
        public static string ctrlCommunication_Business_Email
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Employee.
        /// </summary>
        public static string ctrlCommunication_Business_Employee
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Employee", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Fax.
        /// </summary>
        public static string ctrlCommunication_Business_Fax
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Fax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Mobile.
        /// </summary>
        public static string ctrlCommunication_Business_Mobile
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Mobile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Name.
        /// </summary>
        public static string ctrlCommunication_Business_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Org. no.
        /// </summary>
        public static string ctrlCommunication_Business_OrgNo
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_OrgNo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Phone 1.
        /// </summary>
        public static string ctrlCommunication_Business_Phone1
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Phone1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Phone 2.
        /// </summary>
        public static string ctrlCommunication_Business_Phone2
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Phone2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Postal code.
        /// </summary>
        public static string ctrlCommunication_Business_Postal_Code
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Business_Postal_Code", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Inactive.
        /// </summary>
        public static string ctrlCommunication_chkInactive
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_chkInactive", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Standard.
        /// </summary>
        public static string ctrlCommunication_chkStandardFont
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_chkStandardFont", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Add cells...
        /// </summary>
        public static string ctrlCommunication_ContextMenu_AddCells
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_ContextMenu_AddCells", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Displayed name.
        /// </summary>
        public static string ctrlCommunication_Employee_Displayed_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Displayed_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to email.
        /// </summary>
        public static string ctrlCommunication_Employee_Email
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Email", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Fax.
        /// </summary>
        public static string ctrlCommunication_Employee_Fax
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Fax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to First name.
        /// </summary>
        public static string ctrlCommunication_Employee_FirstName
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_FirstName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Last name.
        /// </summary>
        public static string ctrlCommunication_Employee_LastName
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Mobile.
        /// </summary>
        public static string ctrlCommunication_Employee_Mobile
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Mobile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Home phone.
        /// </summary>
        public static string ctrlCommunication_Employee_Phone_Home
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Phone_Home", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Work phone.
        /// </summary>
        public static string ctrlCommunication_Employee_Phone_Work
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Phone_Work", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Title.
        /// </summary>
        public static string ctrlCommunication_Employee_Title
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Employee_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to FAILED TO SELECT FONT!.
        /// </summary>
        public static string ctrlCommunication_failedToSelectFont
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_failedToSelectFont", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The standard font was not found. Select a standard font to use [Standard] fonts..
        /// </summary>
        public static string ctrlCommunication_fontStandard
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_fontStandard", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Current date.
        /// </summary>
        public static string ctrlCommunication_General_Date
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_General_Date", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Page no.
        /// </summary>
        public static string ctrlCommunication_General_Page
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_General_Page", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Template information.
        /// </summary>
        public static string ctrlCommunication_grpTemplateInfo_text
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_grpTemplateInfo_text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Code is visible for.
        /// </summary>
        public static string ctrlCommunication_grpVisibleFor_text
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_grpVisibleFor_text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 1.
        /// </summary>
        public static string ctrlCommunication_Guardian1_Address1
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_Address1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 2.
        /// </summary>
        public static string ctrlCommunication_Guardian1_Address2
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_Address2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to City.
        /// </summary>
        public static string ctrlCommunication_Guardian1_City
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Displayed name.
        /// </summary>
        public static string ctrlCommunication_Guardian1_Displayed_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_Displayed_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to First name.
        /// </summary>
        public static string ctrlCommunication_Guardian1_First_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_First_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Last name.
        /// </summary>
        public static string ctrlCommunication_Guardian1_Last_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_Last_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Postal code.
        /// </summary>
        public static string ctrlCommunication_Guardian1_Postal_Code
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian1_Postal_Code", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 1.
        /// </summary>
        public static string ctrlCommunication_Guardian2_Address1
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_Address1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 2.
        /// </summary>
        public static string ctrlCommunication_Guardian2_Address2
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_Address2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to City.
        /// </summary>
        public static string ctrlCommunication_Guardian2_City
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Displayed name.
        /// </summary>
        public static string ctrlCommunication_Guardian2_Displayed_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_Displayed_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to First name.
        /// </summary>
        public static string ctrlCommunication_Guardian2_First_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_First_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Last name.
        /// </summary>
        public static string ctrlCommunication_Guardian2_Last_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_Last_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Postal code.
        /// </summary>
        public static string ctrlCommunication_Guardian2_Postal_Code
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Guardian2_Postal_Code", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Formattype.
        /// </summary>
        public static string ctrlCommunication_lblFormatType
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_lblFormatType", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Template type.
        /// </summary>
        public static string ctrlCommunication_lblTemplateType_text
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_lblTemplateType_text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 1.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_Address1
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_Address1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 2.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_Address2
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_Address2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to City.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_City
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Displayed name.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_Displayed_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_Displayed_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to First name.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_FirstName
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_FirstName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Last name.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_LastName
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Postal code.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_Postal_Code
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_Postal_Code", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Title.
        /// </summary>
        public static string ctrlCommunication_Other_Recipient_Title
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Other_Recipient_Title", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 1.
        /// </summary>
        public static string ctrlCommunication_Patient_Address1
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_Address1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Address line 2.
        /// </summary>
        public static string ctrlCommunication_Patient_Address2
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_Address2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to City.
        /// </summary>
        public static string ctrlCommunication_Patient_City
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_City", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Displayed name.
        /// </summary>
        public static string ctrlCommunication_Patient_Displayed_Name
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_Displayed_Name", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Displayed personal no.
        /// </summary>
        public static string ctrlCommunication_Patient_Displayed_PersonalNo
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_Displayed_PersonalNo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to First name.
        /// </summary>
        public static string ctrlCommunication_Patient_FirstName
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_FirstName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Last name.
        /// </summary>
        public static string ctrlCommunication_Patient_LastName
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_LastName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Postal code.
        /// </summary>
        public static string ctrlCommunication_Patient_Postal_Code
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_Patient_Postal_Code", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Replace all [Standard] with:.
        /// </summary>
        public static string ctrlCommunication_replaceWithDefaultFont
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunication_replaceWithDefaultFont", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Område felt har for mye tekst for dette odontogram element!.
        /// </summary>
        public static string ctrlCommunicationEditor_rtbContent_TooMuchText_Message
        {
            get
            {
                return ResourceManager.GetString("ctrlCommunicationEditor_rtbContent_TooMuchText_Message", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Defekt
        {
            get
            {
                object obj = ResourceManager.GetObject("Defekt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Du må markere mesial eller distal flate for denne diagnosen!.
        /// </summary>
        public static string DistalOrMesialRequired
        {
            get
            {
                return ResourceManager.GetString("DistalOrMesialRequired", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Div
        {
            get
            {
                object obj = ResourceManager.GetObject("Div", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Div1
        {
            get
            {
                object obj = ResourceManager.GetObject("Div1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Div2
        {
            get
            {
                object obj = ResourceManager.GetObject("Div2", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Diverse
        {
            get
            {
                object obj = ResourceManager.GetObject("Diverse", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Endo_Apikal
        {
            get
            {
                object obj = ResourceManager.GetObject("Endo_Apikal", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Endo_Diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("Endo_Diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Endo_Utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("Endo_Utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Endo_Utfort1
        {
            get
            {
                object obj = ResourceManager.GetObject("Endo_Utfort1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Ex
        {
            get
            {
                object obj = ResourceManager.GetObject("Ex", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Ex1
        {
            get
            {
                object obj = ResourceManager.GetObject("Ex1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Fasade
        {
            get
            {
                object obj = ResourceManager.GetObject("Fasade", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_admin
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_admin", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_filter
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_filter", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_planlagt
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_planlagt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_skult
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_skult", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_slettet
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_slettet", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_status
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_status", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_terapi
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_terapi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNATIV_utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNATIV_utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_ALTERNIV_funn
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_ALTERNIV_funn", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Filt_Filter
        {
            get
            {
                object obj = ResourceManager.GetObject("Filt_Filter", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap filter
        {
            get
            {
                object obj = ResourceManager.GetObject("filter", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Clear All Filters.
        /// </summary>
        public static string FilterClearButtonToolTip_FilterCell
        {
            get
            {
                return ResourceManager.GetString("FilterClearButtonToolTip_FilterCell", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Clear Fixed Filters.
        /// </summary>
        public static string FilterClearButtonToolTip_RowSelector
        {
            get
            {
                return ResourceManager.GetString("FilterClearButtonToolTip_RowSelector", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Fissur
        {
            get
            {
                object obj = ResourceManager.GetObject("Fissur", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Fraktur
        {
            get
            {
                object obj = ResourceManager.GetObject("Fraktur", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Match case.
        /// </summary>
        public static string frmGridSearch_chkMatchCase_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_chkMatchCase_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Search backwards.
        /// </summary>
        public static string frmGridSearch_chkSearchBackwards_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_chkSearchBackwards_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &amp;Find Next.
        /// </summary>
        public static string frmGridSearch_cmdFindNext_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_cmdFindNext_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Alternatives.
        /// </summary>
        public static string frmGridSearch_grpAlternatives_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_grpAlternatives_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to &amp;Find what:.
        /// </summary>
        public static string frmGridSearch_lblSearchCriteria_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_lblSearchCriteria_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Search completed..
        /// </summary>
        public static string frmGridSearch_searchCompleted_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_searchCompleted_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Find and Replace.
        /// </summary>
        public static string frmGridSearch_Text
        {
            get
            {
                return ResourceManager.GetString("frmGridSearch_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to RecordText verdi er for lang til å lagres i databasen. Maksimum lengde er 300 tegn..
        /// </summary>
        public static string frmRecordTexts_printoutText_MaxLength300
        {
            get
            {
                return ResourceManager.GetString("frmRecordTexts_printoutText_MaxLength300", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Glass
        {
            get
            {
                object obj = ResourceManager.GetObject("Glass", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Glass1
        {
            get
            {
                object obj = ResourceManager.GetObject("Glass1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Administrasjonsopplysninger.
        /// </summary>
        public static string grpAdmin
        {
            get
            {
                return ResourceManager.GetString("grpAdmin", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Fullført av "standard" DDE-applikasjon.
        /// </summary>
        public static string grpCompleted
        {
            get
            {
                return ResourceManager.GetString("grpCompleted", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Diagnose.
        /// </summary>
        public static string grpDiagnosis
        {
            get
            {
                return ResourceManager.GetString("grpDiagnosis", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Funn.
        /// </summary>
        public static string grpFindings
        {
            get
            {
                return ResourceManager.GetString("grpFindings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Planlagte behandlinger.
        /// </summary>
        public static string grpPlanned
        {
            get
            {
                return ResourceManager.GetString("grpPlanned", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tidligere opplysninger.
        /// </summary>
        public static string grpPrevious
        {
            get
            {
                return ResourceManager.GetString("grpPrevious", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status for pasienten.
        /// </summary>
        public static string grpStatus
        {
            get
            {
                return ResourceManager.GetString("grpStatus", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Terapi.
        /// </summary>
        public static string grpTherapy
        {
            get
            {
                return ResourceManager.GetString("grpTherapy", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Gull
        {
            get
            {
                object obj = ResourceManager.GetObject("Gull", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Gull1
        {
            get
            {
                object obj = ResourceManager.GetObject("Gull1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Hygiene
        {
            get
            {
                object obj = ResourceManager.GetObject("Hygiene", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Implant
        {
            get
            {
                object obj = ResourceManager.GetObject("Implant", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Implantat
        {
            get
            {
                object obj = ResourceManager.GetObject("Implantat", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Implantat1
        {
            get
            {
                object obj = ResourceManager.GetObject("Implantat1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Implantat2
        {
            get
            {
                object obj = ResourceManager.GetObject("Implantat2", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Implantat3
        {
            get
            {
                object obj = ResourceManager.GetObject("Implantat3", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap ImplantatNy
        {
            get
            {
                object obj = ResourceManager.GetObject("ImplantatNy", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You can only register a ROOT element, if you select root object for upper or lower jaw (the root objects are numbered 100-199 for the upper jaw and 200-299 for the lower jaw).
        /// </summary>
        public static string InvalidRootToothNumberSelected
        {
            get
            {
                return ResourceManager.GetString("InvalidRootToothNumberSelected", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Agenesi
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Agenesi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Anestesi
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Anestesi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Bro_Ledd
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Bro_Ledd", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Bro_pillar
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Bro_pillar", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Defekt
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Defekt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Div
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Div", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Endo_Diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Endo_Diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Endo_Rotrest
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Endo_Rotrest", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Endo_Utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Endo_Utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Ex
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Ex", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Fasade
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Fasade", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Fasade1
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Fasade1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_admin
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_admin", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_Filter
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_Filter", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_funn
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_funn", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_planlagt
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_planlagt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_skult
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_skult", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_slettet
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_slettet", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_status
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_status", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_terapi
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_terapi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Filt_utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Filt_utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Fissur
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Fissur", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Fraktur
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Fraktur", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Gebyr
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Gebyr", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Glass
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Glass", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Gull
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Gull", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Hemi
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Hemi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Hygiene
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Hygiene", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Implantat
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Implantat", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Karies
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Karies", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_KariesUbehandlet
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_KariesUbehandlet", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Kirurgi
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Kirurgi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Kompositt
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Kompositt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Krone
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Krone", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Manglende
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Manglende", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Melketann
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Melketann", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Midl_Fylling
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Midl_Fylling", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Midl_Krone
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Midl_Krone", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Midl_Rotfylling
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Midl_Rotfylling", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Obs
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Obs", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Oral_Medisin
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Oral_Medisin", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Ortho
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Ortho", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Overheng
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Overheng", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Overtallig
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Overtallig", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Perio_Diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Perio_Diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Perio_Utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Perio_Utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Permanent
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Permanent", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Porselen
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Porselen", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Profylakse
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Profylakse", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Protese
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Protese", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Retinert
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Retinert", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Rontgen
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Rontgen", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Root
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Root", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Rotrest
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Rotrest", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Salg
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Salg", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Stift
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Stift", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Tannlanradex
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Tannlanradex", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_TannSett
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_TannSett", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Tekniker
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Tekniker", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_Traume
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_Traume", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JR_US
        {
            get
            {
                object obj = ResourceManager.GetObject("JR_US", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap JRAmalgam
        {
            get
            {
                object obj = ResourceManager.GetObject("JRAmalgam", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Karies
        {
            get
            {
                object obj = ResourceManager.GetObject("Karies", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap KariesUbehandlet
        {
            get
            {
                object obj = ResourceManager.GetObject("KariesUbehandlet", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Kirurgi
        {
            get
            {
                object obj = ResourceManager.GetObject("Kirurgi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap kirurgi_diag
        {
            get
            {
                object obj = ResourceManager.GetObject("kirurgi_diag", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Kirurgi16
        {
            get
            {
                object obj = ResourceManager.GetObject("Kirurgi16", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Kirurgi32
        {
            get
            {
                object obj = ResourceManager.GetObject("Kirurgi32", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Kompositt
        {
            get
            {
                object obj = ResourceManager.GetObject("Kompositt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Krone
        {
            get
            {
                object obj = ResourceManager.GetObject("Krone", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Manglende
        {
            get
            {
                object obj = ResourceManager.GetObject("Manglende", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Melketann
        {
            get
            {
                object obj = ResourceManager.GetObject("Melketann", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Fylling
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Fylling", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Fylling1
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Fylling1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Krone
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Krone", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Krone1
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Krone1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Rotfylling
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Rotfylling", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Rotfylling1
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Rotfylling1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Midl_Rotfylling2
        {
            get
            {
                object obj = ResourceManager.GetObject("Midl_Rotfylling2", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap MilkMask
        {
            get
            {
                object obj = ResourceManager.GetObject("MilkMask", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Primær karies.
        /// </summary>
        public static string mnuCaries
        {
            get
            {
                return ResourceManager.GetString("mnuCaries", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Primær karies oklusal.
        /// </summary>
        public static string mnuCaries_1
        {
            get
            {
                return ResourceManager.GetString("mnuCaries_1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Primær karies buccal.
        /// </summary>
        public static string mnuCaries_2
        {
            get
            {
                return ResourceManager.GetString("mnuCaries_2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Primær karies lingual, palatinal.
        /// </summary>
        public static string mnuCaries_3
        {
            get
            {
                return ResourceManager.GetString("mnuCaries_3", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Primær karies mesial.
        /// </summary>
        public static string mnuCaries_4
        {
            get
            {
                return ResourceManager.GetString("mnuCaries_4", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Primær karies distal.
        /// </summary>
        public static string mnuCaries_5
        {
            get
            {
                return ResourceManager.GetString("mnuCaries_5", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sekundær karies.
        /// </summary>
        public static string mnuCaries_Secondary
        {
            get
            {
                return ResourceManager.GetString("mnuCaries_Secondary", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Endodontisk apikal forandring.
        /// </summary>
        public static string mnuEndo_Apical
        {
            get
            {
                return ResourceManager.GetString("mnuEndo_Apical", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Endodontisk pulpa necrose.
        /// </summary>
        public static string mnuEndo_Necrosis
        {
            get
            {
                return ResourceManager.GetString("mnuEndo_Necrosis", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Endodontisk øvrige forandringer.
        /// </summary>
        public static string mnuEndo_Other
        {
            get
            {
                return ResourceManager.GetString("mnuEndo_Other", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Endodontisk behandlet pulpa.
        /// </summary>
        public static string mnuEndo_Pulpa
        {
            get
            {
                return ResourceManager.GetString("mnuEndo_Pulpa", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Komme tenner.
        /// </summary>
        public static string mnuMilkSet
        {
            get
            {
                return ResourceManager.GetString("mnuMilkSet", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Abrasion.
        /// </summary>
        public static string mnuObs_Abrasion
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Abrasion", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Attrision.
        /// </summary>
        public static string mnuObs_Attrision
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Attrision", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cervikal demineralisering.
        /// </summary>
        public static string mnuObs_Erosion
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Erosion", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erosion.
        /// </summary>
        public static string mnuObs_Erosion1
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Erosion1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erosion buccal.
        /// </summary>
        public static string mnuObs_Erosion2
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Erosion2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erosion palatinal, lingual.
        /// </summary>
        public static string mnuObs_Erosion3
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Erosion3", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erosion incisialt.
        /// </summary>
        public static string mnuObs_Erosion4
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Erosion4", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Hypomineralisation.
        /// </summary>
        public static string mnuObs_Hypomineralisation
        {
            get
            {
                return ResourceManager.GetString("mnuObs_Hypomineralisation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Kilkhalv.
        /// </summary>
        public static string mnuPermanent20
        {
            get
            {
                return ResourceManager.GetString("mnuPermanent20", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Helt bestandig tannsett (28 tenner).
        /// </summary>
        public static string mnuPermanent28
        {
            get
            {
                return ResourceManager.GetString("mnuPermanent28", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Helt bestandig tannsett (32 tenner).
        /// </summary>
        public static string mnuPermanent32
        {
            get
            {
                return ResourceManager.GetString("mnuPermanent32", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdAgnesi
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdAgnesi", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdDefect
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdDefect", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdFractCusp
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdFractCusp", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdManglende
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdManglende", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdMilk
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdMilk", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdObs
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdObs", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdOverHang
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdOverHang", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdOvertallig
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdOvertallig", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdPermanent
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdPermanent", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdPulpa
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdPulpa", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdRetinert
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdRetinert", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdRootCaries
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdRootCaries", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdRootFilling
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdRootFilling", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdRootRest
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdRootRest", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdRootRest1
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdRootRest1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NoFormat_cmdRootTip
        {
            get
            {
                object obj = ResourceManager.GetObject("NoFormat_cmdRootTip", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Obs
        {
            get
            {
                object obj = ResourceManager.GetObject("Obs", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Obs1
        {
            get
            {
                object obj = ResourceManager.GetObject("Obs1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Oral_Medisin
        {
            get
            {
                object obj = ResourceManager.GetObject("Oral_Medisin", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Ortho
        {
            get
            {
                object obj = ResourceManager.GetObject("Ortho", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Overheng
        {
            get
            {
                object obj = ResourceManager.GetObject("Overheng", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Overtallig
        {
            get
            {
                object obj = ResourceManager.GetObject("Overtallig", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Overtallig1
        {
            get
            {
                object obj = ResourceManager.GetObject("Overtallig1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Overtallig2
        {
            get
            {
                object obj = ResourceManager.GetObject("Overtallig2", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Perio_Diagnose
        {
            get
            {
                object obj = ResourceManager.GetObject("Perio_Diagnose", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Perio_Diagnose1
        {
            get
            {
                object obj = ResourceManager.GetObject("Perio_Diagnose1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Perio_Utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("Perio_Utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Perio_Utfort1
        {
            get
            {
                object obj = ResourceManager.GetObject("Perio_Utfort1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Permanent
        {
            get
            {
                object obj = ResourceManager.GetObject("Permanent", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap PermanentMask
        {
            get
            {
                object obj = ResourceManager.GetObject("PermanentMask", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap planlagt
        {
            get
            {
                object obj = ResourceManager.GetObject("planlagt", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Porselen
        {
            get
            {
                object obj = ResourceManager.GetObject("Porselen", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Porselen1
        {
            get
            {
                object obj = ResourceManager.GetObject("Porselen1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Porselen2
        {
            get
            {
                object obj = ResourceManager.GetObject("Porselen2", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Profylakse
        {
            get
            {
                object obj = ResourceManager.GetObject("Profylakse", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Protese
        {
            get
            {
                object obj = ResourceManager.GetObject("Protese", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Telefax.
        /// </summary>
        public static string ResText_Fax
        {
            get
            {
                return ResourceManager.GetString("ResText_Fax", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Hjemme.
        /// </summary>
        public static string ResText_Home
        {
            get
            {
                return ResourceManager.GetString("ResText_Home", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Mobil.
        /// </summary>
        public static string ResText_Mobile
        {
            get
            {
                return ResourceManager.GetString("ResText_Mobile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Jobb.
        /// </summary>
        public static string ResText_Work
        {
            get
            {
                return ResourceManager.GetString("ResText_Work", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Retinert
        {
            get
            {
                object obj = ResourceManager.GetObject("Retinert", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Retinert1
        {
            get
            {
                object obj = ResourceManager.GetObject("Retinert1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap rontgen
        {
            get
            {
                object obj = ResourceManager.GetObject("rontgen", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You can only register a ROOT CHANNEL on root teeth (i.e. under the ROOT objects tabsheet)!.
        /// </summary>
        public static string RootChannelForbidden
        {
            get
            {
                return ResourceManager.GetString("RootChannelForbidden", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to If you want to register CROWN or ROOT based work, then you have to activate at least one ROOT surface before you register the object!.
        /// </summary>
        public static string RootSurfaceRequired
        {
            get
            {
                return ResourceManager.GetString("RootSurfaceRequired", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Rotrest
        {
            get
            {
                object obj = ResourceManager.GetObject("Rotrest", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Contains.
        /// </summary>
        public static string RowFilterDropDown_Operator_Contains
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_Contains", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Does not contain.
        /// </summary>
        public static string RowFilterDropDown_Operator_DoesNotContain
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotContain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Does not end with.
        /// </summary>
        public static string RowFilterDropDown_Operator_DoesNotEndWith
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotEndWith", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Does not match.
        /// </summary>
        public static string RowFilterDropDown_Operator_DoesNotMatch
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotMatch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Does not start with.
        /// </summary>
        public static string RowFilterDropDown_Operator_DoesNotStartWith
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_DoesNotStartWith", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Ends with.
        /// </summary>
        public static string RowFilterDropDown_Operator_EndsWith
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_EndsWith", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Like.
        /// </summary>
        public static string RowFilterDropDown_Operator_Like
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_Like", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Match.
        /// </summary>
        public static string RowFilterDropDown_Operator_Match
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_Match", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Not like.
        /// </summary>
        public static string RowFilterDropDown_Operator_NotLike
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_NotLike", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Starts with.
        /// </summary>
        public static string RowFilterDropDown_Operator_StartsWith
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDown_Operator_StartsWith", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to (All).
        /// </summary>
        public static string RowFilterDropDownAllItem
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownAllItem", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to (Blanks).
        /// </summary>
        public static string RowFilterDropDownBlanksItem
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownBlanksItem", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Custom....
        /// </summary>
        public static string RowFilterDropDownCustomItem
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownCustomItem", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Equals.
        /// </summary>
        public static string RowFilterDropDownEquals
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownEquals", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Greater than.
        /// </summary>
        public static string RowFilterDropDownGreaterThan
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownGreaterThan", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Greater than or Equal to.
        /// </summary>
        public static string RowFilterDropDownGreaterThanOrEqualTo
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownGreaterThanOrEqualTo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Less than.
        /// </summary>
        public static string RowFilterDropDownLessThan
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownLessThan", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Less than or Equal to.
        /// </summary>
        public static string RowFilterDropDownLessThanOrEqualTo
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownLessThanOrEqualTo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Like.
        /// </summary>
        public static string RowFilterDropDownLike
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownLike", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Match.
        /// </summary>
        public static string RowFilterDropDownMatch
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownMatch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to (NonBlanks).
        /// </summary>
        public static string RowFilterDropDownNonBlanksItem
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownNonBlanksItem", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Not Equals.
        /// </summary>
        public static string RowFilterDropDownNotEquals
        {
            get
            {
                return ResourceManager.GetString("RowFilterDropDownNotEquals", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Salg
        {
            get
            {
                object obj = ResourceManager.GetObject("Salg", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Salg1
        {
            get
            {
                object obj = ResourceManager.GetObject("Salg1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap skult
        {
            get
            {
                object obj = ResourceManager.GetObject("skult", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap slettet
        {
            get
            {
                object obj = ResourceManager.GetObject("slettet", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap status
        {
            get
            {
                object obj = ResourceManager.GetObject("status", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Tannlanradex
        {
            get
            {
                object obj = ResourceManager.GetObject("Tannlanradex", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Tekniker
        {
            get
            {
                object obj = ResourceManager.GetObject("Tekniker", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Tekniker1
        {
            get
            {
                object obj = ResourceManager.GetObject("Tekniker1", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Tekniker2
        {
            get
            {
                object obj = ResourceManager.GetObject("Tekniker2", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap TemporaryCrown
        {
            get
            {
                object obj = ResourceManager.GetObject("TemporaryCrown", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap TempRootFilling
        {
            get
            {
                object obj = ResourceManager.GetObject("TempRootFilling", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Traume
        {
            get
            {
                object obj = ResourceManager.GetObject("Traume", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap US
        {
            get
            {
                object obj = ResourceManager.GetObject("US", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap utfort
        {
            get
            {
                object obj = ResourceManager.GetObject("utfort", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
    }
}
