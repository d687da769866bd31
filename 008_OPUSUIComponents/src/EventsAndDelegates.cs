using System;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    #region Types
    
    /// <summary>
    /// Represents the different graphics views.
    /// </summary>
    public enum GraphicsViewStyle
    {
        /// <summary>
        /// The members have the implicit values Show32 = 0 and Show28 = 1. Reordering or inserting
        /// members changes any value that was stored or compared as an int.
        /// </summary>
        Show32,
        Show28
    }
    #endregion 

    #region Delegates and events 

    /// <summary>
    /// This callback takes no arguments, so a handler cannot tell which control or tooth raised it.
    /// </summary>
    public delegate void AllSurfacesCleared();
    
    /// <summary>
    /// Represents the major dental record display modes.
    /// </summary>
    public enum DisplayMode
    {
        /// <summary>
        /// Represents the major dental record display mode for no mode.
        /// </summary>
        None,
        /// <summary>
        /// Represents the major dental record display mode for status.
        /// </summary>
        Status,
        /// <summary>
        /// Represents the major dental record display mode for diagnosis.
        /// </summary>
        Diagnosis,
        /// <summary>
        /// Represents the major dental record display mode for planned treatments.
        /// </summary>
        Planned,
        /// <summary>
        /// Represents the major dental record display mode for completed treatments.
        /// </summary>
        Completed,
        /// <summary>
        /// Represents the major dental record display mode for economy treatments.
        /// </summary>
        Economy,
        /// <summary>
        /// Represents the major dental record display mode for findings.
        /// </summary>
        Findings,
        /// <summary>
        /// Represents the major dental record display mode for previous treatments.
        /// </summary>
        Previous,
        /// <summary>
        /// Represents the major dental record display mode for therapy.
        /// </summary>
        Therapy,
        /// <summary>
        /// Represents the major dental record display mode for planned psychological diagnosis treatments.
        /// </summary>
        PsychologistDiagnosis,
        /// <summary>
        /// Represents the major dental record display mode for planned psychologist instructed treatments.
        /// </summary>
        PsychologistPlanned,
        /// <summary>
        /// Represents the major dental record display mode for completed psychological treatments.
        /// </summary>
        PsychologistCompleted,
        // 007's Journal: its macros apply in the planning and the maintenance (performed) modes, the modes of
        // the grid under other names; its orthodontic macro list shows all steps or only the active ones (new).
        Planning = Planned,
        Maintenance = Completed,
        All = 12,
        OnlyActive = 13
    }

    /// <summary>
    /// Represents the minor display modes.
    /// </summary>
    public enum MinorDisplayMode
    {
        /// <summary>
        /// Represents an "empty" display mode.
        /// </summary>
        None,
        /// <summary>
        /// Minor display mode for represents economy.
        /// </summary>
        Economy,
        /// <summary>
        /// Minor display mode representing dental surgery records.
        /// </summary>
        DentalSurgery
    };
    #endregion

    #region Delegates

    /// <summary>
    /// Event handler for treatment Selections
    /// </summary>
    public delegate void TreatmentSelectedEventHandler(object sender, int[] args);

    /// <summary>
    /// The int[] payload has no fixed length in the signature. Handlers must check args for null
    /// and for length before indexing.
    /// </summary>
    public delegate void FinanceSelectedEventHandler(object sender, int[] args);
    /// <summary>
    /// This has the same shape as TreatmentSelectedEventHandler and FinanceSelectedEventHandler.
    /// The delegate types are distinct, so a method group fits any of them, but an instance of one
    /// cannot be assigned to another.
    /// </summary>
    public delegate void TreatmentMakroSelectedEventHandler(object sender, int[] args);
    /// <summary>
    /// The argument is a count of teeth, not a tooth number. Zero is a valid count.
    /// </summary>
    public delegate void TeethSetSelected(int numberOfTeethInSelection);
    /// <summary>
    /// SurfaceClickedEventHandler and SurfaceClickedEventHandlerInner have identical parameters.
    /// They stay separate types, so an event of one cannot hold a delegate instance of the other
    /// without wrapping.
    /// </summary>
    public delegate void SurfaceClickedEventHandler(object sender, SurfaceClickedEventArgs args);
    /// <summary>
    /// The parameter name differs from the outer variant (e rather than args). That difference
    /// matters only to callers using named arguments.
    /// </summary>
    public delegate void SurfaceClickedEventHandlerInner(object sender, SurfaceClickedEventArgs e);

    #region Tooth Number selection events
    /// <summary>
    /// The toothNumber is passed as a plain int, and this signature sets no range for it. Handlers
    /// should not assume a specific numbering scheme without checking it.
    /// </summary>
    public delegate void ToothNumberSelected(object sender, int toothNumber);
    /// <summary>
    /// This has the same signature as ToothNumberSelected but is a distinct delegate type. See the
    /// note on the surface-click pair.
    /// </summary>
    public delegate void ToothNumberSelectedInner(object sender, int toothNumber);
    /// <summary>
    /// Deselection passes the same kind of tooth number as selection, so a handler can pair the two
    /// by value.
    /// </summary>
    public delegate void ToothNumberDeselected(object sender, int toothNumber);
    /// <summary>
    /// This has the same signature as ToothNumberDeselected but is a distinct delegate type.
    /// </summary>
    public delegate void ToothNumberDeselectedInner(object sender, int toothNumber);
    /// <summary>
    /// This follows the standard EventHandler shape, so a method written for System.EventHandler
    /// can be used as a method group.
    /// </summary>
    public delegate void NewRowRequestedEventHandler(object sender, System.EventArgs e);
    #endregion

    #endregion

    ///<summary>
    /// constants for paint styles
    ///</summary>
    [Flags]
    public enum PaintStyle
    {
        ///<summary>
        ///<para>oKodeMarkPath </para>   [44444L]  
        ///</summary>
        oKodeMarkPath = 0xAD9C,
        ///<summary>
        ///<para>oKodeInaktivTann </para>   [-9999L]  
        ///</summary>
        oKodeInaktivTann = -9999,
        ///<summary>
        ///<para>oKodeKaries </para>   [10000L]  
        ///</summary>
        oKodeKaries = 0x2710,
        ///<summary>
        ///<para>oKodePermanentTann </para>   [10100L]  
        ///</summary>
        oKodePermanentTann = 0x2774,
        ///<summary>
        ///<para>oKodeMelketann </para>   [10200L]  
        ///</summary>
        oKodeMelketann = 0x27D8,
        ///<summary>
        ///<para>oKodeManglende </para>   [10300L]  
        ///</summary>
        oKodeManglende = 0x283C,
        ///<summary>
        ///<para>oKodeRetinert </para>   [10400L]  
        ///</summary>
        oKodeRetinert = 0x28A0,
        ///<summary>
        ///<para>oKodeAgenesi </para>   [10500L]  
        ///</summary>
        oKodeAgenesi = 0x2904,
        ///<summary>
        ///<para>oKodeRotrest </para>   [10600L]  
        ///</summary>
        oKodeRotrest = 0x2968,
        ///<summary>
        ///<para>oKodeOvertallig </para>   [10700L]  
        ///</summary>
        oKodeOvertallig = 0x29CC,
        ///<summary>
        ///<para>oKodeObs </para>   [11000L]  
        ///</summary>
        oKodeObs = 0x2AF8,
        ///<summary>
        ///<para>oKodeOverheng </para>   [11001L]  
        ///</summary>
        oKodeOverheng = 0x2AF9,
        ///<summary>
        ///<para>oKodeFraktur </para>   [11002L]  
        ///</summary>
        oKodeFraktur = 0x2AFA,
        ///<summary>
        ///<para>oKodeHypomineralisasjon </para>   [11003L]  
        ///</summary>
        oKodeHypomineralisasjon = 0x2AFB,
        ///<summary>
        ///<para>oKodeErosjon </para>   [11004L]  
        ///</summary>
        oKodeErosjon = 0x2AFC,
        ///<summary>
        ///<para>oKodeAttrisjon </para>   [11005L]  
        ///</summary>
        oKodeAttrisjon = 0x2AFD,
        ///<summary>
        ///<para>oKodeAbrasjon </para>   [11006L]  
        ///</summary>
        oKodeAbrasjon = 0x2AFE,
        ///<summary>
        ///<para>oKodeDiverseD </para>   [12000L]  
        ///</summary>
        oKodeDiverseD = 0x2EE0,
        ///<summary>
        ///<para>oKodeTraumeD </para>   [12100L]  
        ///</summary>
        oKodeTraumeD = 0x2F44,
        ///<summary>
        ///<para>oKodeTraumeDSkjema </para>   [12101L]  
        ///</summary>
        oKodeTraumeDSkjema = 0x2F45,
        ///<summary>
        ///<para>oKodeOrthoD </para>   [12200L]  
        ///</summary>
        oKodeOrthoD = 0x2FA8,
        ///<summary>
        ///<para>oKodePerioD </para>   [12300L]  
        ///</summary>
        oKodePerioD = 0x300C,
        ///<summary>
        ///<para>oKodeEndoD </para>   [12400L]  
        ///</summary>
        oKodeEndoD = 0x3070,
        ///<summary>
        ///<para>oKodePulpitt </para>   [12401L]  
        ///</summary>
        oKodePulpitt = 0x3071,
        ///<summary>
        ///<para>oKodeNekrose </para>   [12402L]  
        ///</summary>
        oKodeNekrose = 0x3072,
        ///<summary>
        ///<para>oKodeApikal </para>   [12403L]  
        ///</summary>
        oKodeApikal = 0x3073,
        ///<summary>
        ///<para>oKodeOralmD </para>   [12500L]  
        ///</summary>
        oKodeOralmD = 0x30D4,
        ///<summary>
        ///<para>oKodeKirurgiD </para>   [12600L]  
        ///</summary>
        oKodeKirurgiD = 0x3138,
        ///<summary>
        ///<para>oKodeAmalgamT </para>   [20000L]  
        ///</summary>
        oKodeAmalgamT = 0x4E20,
        ///<summary>
        ///<para>oKodeTannfarget </para>   [20100L]  
        ///</summary>
        oKodeTannfarget = 0x4E84,
        ///<summary>
        ///<para>oKodeFasadeT </para>   [20200L]  
        ///</summary>
        oKodeFasadeT = 0x4EE8,
        ///<summary>
        ///<para>oKodePorselenT </para>   [20300L]  
        ///</summary>
        oKodePorselenT = 0x4F4C,
        ///<summary>
        ///<para>oKodeGullT </para>   [20400L]  
        ///</summary>
        oKodeGullT = 0x4FB0,
        ///<summary>
        ///<para>oKodePelareT </para>   [20450L]  
        ///</summary>
        oKodePelareT = 0x4FE2,
        ///<summary>
        ///<para>oKodeHemiSektT </para>   [20460L]  
        ///</summary>
        oKodeHemiSektT = 0x4FEC,
        ///<summary>
        ///<para>oKodeKroneT </para>   [20500L]  
        ///</summary>
        oKodeKroneT = 0x5014,
        ///<summary>
        ///<para>oKodeBropilarT </para>   [20600L]  
        ///</summary>
        oKodeBropilarT = 0x5078,
        ///<summary>
        ///<para>oKodeBroleddT </para>   [20700L]  
        ///</summary>
        oKodeBroleddT = 0x50DC,
        ///<summary>
        ///<para>oKodeProteseT </para>   [20800L]  
        ///</summary>
        oKodeProteseT = 0x5140,
        ///<summary>
        ///<para>oKodeEndoT </para>   [20900L]  
        ///</summary>
        oKodeEndoT = 0x51A4,
        ///<summary>
        ///<para>oKodeImplantatT </para>   [20950L]  
        ///</summary>
        oKodeImplantatT = 0x51D6,
        ///<summary>
        ///<para>oKodeFissurT </para>   [21100L]  
        ///</summary>
        oKodeFissurT = 0x526C,
        ///<summary>
        ///<para>oKodeMidlFyllingT </para>   [21200L]  
        ///</summary>
        oKodeMidlFyllingT = 0x52D0,
        ///<summary>
        ///<para>oKodeMidlKroneT </para>   [21300L]  
        ///</summary>
        oKodeMidlKroneT = 0x5334,
        ///<summary>
        ///<para>oKodeMidlEndoT </para>   [21400L]  
        ///</summary>
        oKodeMidlEndoT = 0x5398,
        ///<summary>
        ///<para>oKodeTraumeT </para>   [21500L]  
        ///</summary>
        oKodeTraumeT = 0x53FC,
        ///<summary>
        ///<para>oKodeUs </para>   [24000L]  
        ///</summary>
        oKodeUs = 0x5DC0,
        ///<summary>
        ///<para>oKodeDiverse </para>   [24100L]  
        ///</summary>
        oKodeDiverse = 0x5E24,
        ///<summary>
        ///<para>oKodeAnestesi </para>   [24200L]  
        ///</summary>
        oKodeAnestesi = 0x5E88,
        ///<summary>
        ///<para>oKodeHygiene </para>   [24300L]  
        ///</summary>
        oKodeHygiene = 0x5EEC,
        ///<summary>
        ///<para>oKodeTraume </para>   [24400L]  
        ///</summary>
        oKodeTraume = 0x5F50,
        ///<summary>
        ///<para>oKodeTraumeSkjema </para>   [24401L]  
        ///</summary>
        oKodeTraumeSkjema = 0x5F51,
        ///<summary>
        ///<para>oKodeFasade </para>   [24500L]  
        ///</summary>
        oKodeFasade = 0x5FB4,
        ///<summary>
        ///<para>oKodeDailyNotice </para>   [24600L]  
        ///</summary>
        oKodeDailyNotice = 0x6018,
        ///<summary>
        ///<para>oKodeProfylakse </para>   [25000L]  
        ///</summary>
        oKodeProfylakse = 0x61A8,
        ///<summary>
        ///<para>oKodeFissur </para>   [25100L]  
        ///</summary>
        oKodeFissur = 0x620C,
        ///<summary>
        ///<para>oKodeSalg </para>   [25200L]  
        ///</summary>
        oKodeSalg = 0x6270,
        ///<summary>
        ///<para>oKodeRontgen </para>   [25500L]  
        ///</summary>
        oKodeRontgen = 0x639C,
        ///<summary>
        ///<para>oKodeGull </para>   [26000L]  
        ///</summary>
        oKodeGull = 0x6590,
        ///<summary>
        ///<para>oKodePorselen </para>   [26100L]  
        ///</summary>
        oKodePorselen = 0x65F4,
        ///<summary>
        ///<para>oKodeProtese </para>   [26200L]  
        ///</summary>
        oKodeProtese = 0x6658,
        ///<summary>
        ///<para>oKodeKrone </para>   [26300L]  
        ///</summary>
        oKodeKrone = 0x66BC,
        ///<summary>
        ///<para>oKodeBropilar </para>   [26400L]  
        ///</summary>
        oKodeBropilar = 0x6720,
        ///<summary>
        ///<para>oKodeBroledd </para>   [26500L]  
        ///</summary>
        oKodeBroledd = 0x6784,
        ///<summary>
        ///<para>oKodeMidlertidigKrone </para>   [26600L]  
        ///</summary>
        oKodeMidlertidigKrone = 0x67E8,
        ///<summary>
        ///<para>oKodePerio </para>   [27000L]  
        ///</summary>
        oKodePerio = 0x6978,
        ///<summary>
        ///<para>oKodeTekniker </para>   [27500L]  
        ///</summary>
        oKodeTekniker = 0x6B6C,
        ///<summary>
        ///<para>oKodeEx </para>   [28000L]  
        ///</summary>
        oKodeEx = 0x6D60,
        ///<summary>
        ///<para>oKodeKirurgi </para>   [28100L]  
        ///</summary>
        oKodeKirurgi = 0x6DC4,
        ///<summary>
        ///<para>oKodeImplantat </para>   [28200L]  
        ///</summary>
        oKodeImplantat = 0x6E28,
        ///<summary>
        ///<para>oKodePelare </para>   [28300L]  
        ///</summary>
        oKodePelare = 0x6E8C,
        ///<summary>
        ///<para>oKodeHemiSekt </para>   [28150L]  
        ///</summary>
        oKodeHemiSekt = 0x6DF6,
        ///<summary>
        ///<para>oKodeOralm </para>   [29000L]  
        ///</summary>
        oKodeOralm = 0x7148,
        ///<summary>
        ///<para>oKodeOrtho </para>   [29200L]  
        ///</summary>
        oKodeOrtho = 0x7210,
        ///<summary>
        ///<para>oKodeOrtoBehandling1 </para>   [29300L]  
        ///</summary>
        oKodeOrtoBehandling1 = 0x7274,
        ///<summary>
        ///<para>oKodeOrtoBehandling2 </para>   [29310L]  
        ///</summary>
        oKodeOrtoBehandling2 = 0x727E,
        ///<summary>
        ///<para>oKodeOrtoBehandling3 </para>   [29320L]  
        ///</summary>
        oKodeOrtoBehandling3 = 0x7288,
        ///<summary>
        ///<para>oKodeOrtoFase4 </para>   [29330L]  
        ///</summary>
        oKodeOrtoFase4 = 0x7292,
        ///<summary>
        ///<para>oKodeOrtoBue </para>   [29393L]  
        ///</summary>
        oKodeOrtoBue = 0x72D1,
        ///<summary>
        ///<para>oKodeOrtoBond </para>   [29394L]  
        ///</summary>
        oKodeOrtoBond = 0x72D2,
        ///<summary>
        ///<para>oKodeOrtoBracket </para>   [29395L]  
        ///</summary>
        oKodeOrtoBracket = 0x72D3,
        ///<summary>
        ///<para>oKodeEndo </para>   [29400L]  
        ///</summary>
        oKodeEndo = 0x72D8,
        ///<summary>
        ///<para>oKodeEndoP </para>   [29401L]  
        ///</summary>
        oKodeEndoP = 0x72D9,
        ///<summary>
        ///<para>oKodeAmalgam </para>   [29600L]  
        ///</summary>
        oKodeAmalgam = 0x73A0,
        ///<summary>
        ///<para>oKodeKompositt </para>   [29700L]  
        ///</summary>
        oKodeKompositt = 0x7404,
        ///<summary>
        ///<para>oKodeGlass </para>   [29800L]  
        ///</summary>
        oKodeGlass = 0x7468,
        ///<summary>
        ///<para>oKodeMidlFylling </para>   [29850L]  
        ///</summary>
        oKodeMidlFylling = 0x749A,
        ///<summary>
        ///<para>oKodeExSuperfluousTooth </para>   [29860L]  
        ///</summary>
        oKodeExSuperfluousTooth = 0x74A4,
        // The paint styles that 032's RecordTextData (another version) fills the tooth-event list by; no other code
        // gives them a value: the next free ones, new.
        RootArea = 0x74A5,
        RootArea2 = 0x74A6,
        RootArea3 = 0x74A7,
        RootArea4 = 0x74A8,
        RootArea5 = 0x74A9,
        RootArea6 = 0x74AA,
        Extraction = 0x74AB,
        PhotoXray = 0x74AC,
        PhotoOpgXray = 0x74AD,
        Examined = 0x74AE,
        NoExamined = 0x74AF,
        Root = 0x74B0
    }

    /// <summary>
    /// The tooth groups
    /// </summary>
    public enum ToothSet
    {
        /// <summary>
        /// AllOver and AllUnder share a magnitude and differ only in sign, 10 versus -10. A check
        /// on the sign alone tells the two apart. Neither value is a tooth count.
        /// </summary>
        AllOver = 10,
        AllUnder = -10,
        /// <summary>
        /// The numeric values of Select28 and Select20 equal the figure in their names. Code that
        /// uses the value as a count depends on this, so keep the numbers when renaming.
        /// </summary>
        Select28 = 28,
        Select20 = 20
    }

    [Flags]
    public enum RecordGraphicAreas
    {
        /// <summary>
        /// Each single area is a distinct power of two in the low byte, so any set of areas
        /// combines without overlap. Keep new single areas at 0x100 and above so existing masks
        /// keep their meaning.
        /// </summary>
        ROOTS_LEFT_UP = 0x01,
        ROOTS_RIGHT_UP = 0x02,
        CROWNS_LEFT_UP = 0x04,
        CROWNS_RIGHT_UP = 0x08,
        CROWNS_LEFT_DOWN = 0x10,
        CROWNS_RIGHT_DOWN = 0x20,
        ROOTS_LEFT_DOWN = 0x40,
        ROOTS_RIGHT_DOWN = 0x80,
        /// <summary>
        /// The composite masks are unions of the single-area bits, so one value covers several
        /// quadrants. CROWNS is 0x04|0x08|0x10|0x20 = 0x3C and ROOTS is 0x01|0x02|0x40|0x80 = 0xC3.
        /// Test membership with a bitwise AND, e.g. (area &amp; CROWNS) != 0, rather than equality.
        /// </summary>
        CROWNS = CROWNS_LEFT_UP | CROWNS_RIGHT_UP | CROWNS_LEFT_DOWN | CROWNS_RIGHT_DOWN,
        ROOTS = ROOTS_LEFT_UP | ROOTS_RIGHT_UP | ROOTS_LEFT_DOWN | ROOTS_RIGHT_DOWN,
        /// <summary>
        /// ALL is 0x3C | 0xC3 = 0xFF, which sets every one of the eight single-area bits. A new
        /// area bit must also be added to CROWNS or ROOTS, or ALL will not include it.
        /// </summary>
        ALL = CROWNS | ROOTS
    }
    
    /// <summary>
    /// Each member takes its value straight from PaintStyle, so an int code casts between the two
    /// enums without a lookup. For example, (ToothImg)(int)PaintStyle.oKodeBropilar yields
    /// oKodeBropillar, with value 26400. Changing a PaintStyle value silently changes the matching
    /// member here.
    /// </summary>
    public enum ToothImg
    {
        /// <summary>
        /// Only these eight codes have a ToothImg member. Casting any other PaintStyle code to
        /// ToothImg still compiles, but the result has no named member.
        /// </summary>
        oKodeProtese = (int)PaintStyle.oKodeProtese,
        /// <summary>
        /// The member name is spelled differently from PaintStyle.oKodeBropilar, but the value is
        /// the same. Match on the value, not on the name text.
        /// </summary>
        oKodeBropillar = (int)PaintStyle.oKodeBropilar,
        oKodeBroledd = (int)PaintStyle.oKodeBroledd,
        oKodeFissur = (int)PaintStyle.oKodeFissur,
        /// <summary>
        /// The lower-case name differs from PaintStyle.oKodeFasade, so parsing by name with a
        /// case-sensitive compare will not match. The numeric value (24500) does match.
        /// </summary>
        okodefasade = (int)PaintStyle.oKodeFasade,
        /// <summary>
        /// oKodeFasadeT (20200) and okodefasade (24500) are separate codes with separate images,
        /// not aliases.
        /// </summary>
        oKodeFasadeT = (int)PaintStyle.oKodeFasadeT,
        oKodeTraume = (int)PaintStyle.oKodeTraume,
        /// <summary>
        /// This is the same code, 10300, as PaintStyle.oKodeManglende.
        /// </summary>
        oKodeManglende = (int)PaintStyle.oKodeManglende
        
    };
}
