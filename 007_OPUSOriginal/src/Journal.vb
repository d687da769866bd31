' Declares the state each Journal form keeps on top of frmBase: running Double totals, groups of
' Short arrays with matching shapes, Boolean view and load flags, saved layout values, and
' WithEvents references to the tool strip buttons, menus, grid columns and other controls the form
' uses. Every method of Journal shares these instance fields, so a flag or array set by one method
' is what the next method reads. Only the two Shared fields are common to all Journal windows in
' the process. The arrays start as Nothing and must be sized before any method indexes them. The
' ReadOnly fields can be filled only by a declaration initializer or a constructor. The one
' callable member declared here is a private import of the Win32 GetWindow function, paired with a
' GW_HWNDPREV constant.
Imports Microsoft.VisualBasic.ControlChars
Imports OPUS.UI.Components

Imports OPUS.UI.General
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Journal

    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Each Double starts at 0.0 for every new Journal instance. Binary floating point cannot hold
    ''' most decimal fractions exactly, so totals built up here can differ from the exact decimal
    ''' sum by a tiny amount, and equality checks against such sums need rounding first.
    ''' </summary>
    Private dblSumTVR2008 As Double
    Private dblTotalHighCostTVR2008 As Double
    ''' <summary>
    ''' The only Public field of Journal, so any code that holds a Journal reference can read or
    ''' change it at any moment, not just the form's own methods.
    ''' </summary>
    Public V8Hybrid As Boolean

    ''' <summary>
    ''' These three Doubles default to 0.0 and are kept separately, so each one has to be reset on
    ''' its own when the form switches to new data.
    ''' </summary>
    Private fRMTotSaldo As Double
    Private fRMBehSaldo As Double
    Private fRMOverslag As Double

    ''' <summary>
    ''' Both default to 0 until assigned, so code that reads them back before they have been
    ''' captured gets 0 rather than a stored value.
    ''' </summary>
    Private originalSSHeight As Integer
    Private originalSSY As Integer

    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private keyword used on the
    ''' neighbouring lines.
    ''' </summary>
    Dim lblHarPlanlagtVisible As Boolean

    Private dontClearNewGraphics As Boolean

    'BEGIN PRINT BLOCK: All declarations necessary for printing

    'True if the form jrPrint is opened from the Journal, but only prints and returns
    Dim bPrintFromOutside As Boolean

    ''' <summary>
    ''' Defaults to False, so nothing is flagged as pending until some method sets it.
    ''' </summary>
    Dim _needsVelgFraBase As Boolean

    'Red in the print line to display for printing
    Dim totalFK1 As Double
    ''' <summary>
    ''' Together with totalFK1 and the two fields below, these Doubles default to 0.0 and keep their
    ''' last value until a method overwrites them, so a total left over from an earlier calculation
    ''' remains visible to the next reader.
    ''' </summary>
    Dim totalFK2 As Double
    Dim totalFK3 As Double
    Dim kjInnBet As Double
    Dim kjOppgjor As Double


    'Diagnose component
    Dim TypeTann() As String
    ''' <summary>
    ''' An array declared with empty parentheses holds Nothing until a ReDim or an assignment gives
    ''' it a size, so indexing it earlier throws NullReferenceException. The Short element type
    ''' limits each entry to -32768 through 32767.
    ''' </summary>
    Dim DTann() As Short
    Dim DEndo() As Short
    Dim DTrau() As Short
    ''' <summary>
    ''' A two-dimensional array; ReDim Preserve can change only its last dimension. Resizing the
    ''' first dimension discards the contents unless they are copied by hand.
    ''' </summary>
    Dim DFlate(,) As Short

    ''' <summary>
    ''' Like the arrays above it, this is Nothing until sized. A separate ReDim is needed here,
    ''' because sizing the other arrays does not size this one.
    ''' </summary>
    Dim DAgenesi() As Short

    ''' <summary>
    ''' VB identifiers are case-insensitive, so writing PTann anywhere in the class refers to this
    ''' same lower-case pTann field.
    ''' </summary>
    Dim pTann() As Short
    Dim PEndo() As Short
    Dim PTrau() As Short

    ''' <summary>
    ''' The same rules apply as for DFlate: two dimensions, Nothing until sized, and ReDim Preserve
    ''' may change only the last bound.
    ''' </summary>
    Dim PFlate(,) As Short

    Dim UTann() As Short       'Planlagt del
    ''' <summary>
    ''' UEndo, UTrau and UFlate follow the same Nothing-until-ReDim rule as the other Short arrays.
    ''' Sizing UTann does not size them.
    ''' </summary>
    Dim UEndo() As Short
    Dim UTrau() As Short
    Dim UFlate(,) As Short

    Dim TnDirty() As Short                          'Array som indikerer at inneholdet Tnr
    '(tannnummeret) som kommen frat det aktuella
    'dataområdet er endret i forhold til oprinnelig
    'innlest verdi.
    'TnDirty() = 1 = TRUE = 0 = FALSE
    Dim TnExMt() As System.Collections.ArrayList


    ''' <summary>
    ''' A Boolean array defaults to Nothing, not to an empty array, so a For Each over it, or a read
    ''' of its Length, throws until it has been allocated.
    ''' </summary>
    Dim filter() As Boolean

    ''' <summary>
    ''' These four view flags default to False and are independent: setting one has no effect on the
    ''' others unless code changes them together.
    ''' </summary>
    Dim expandRows As Boolean
    Dim expandCols As Boolean
    Dim expandHalfCols As Boolean
    Dim expandGrid As Boolean
    ''' <summary>
    ''' Friend lets any code in the same assembly read or write this flag, not only the methods of
    ''' Journal.
    ''' </summary>
    Friend flashOn As Boolean

    ''' <summary>
    ''' Short defaults to 0, which cannot be told apart from a deliberately stored 0.
    ''' </summary>
    Dim visTann As Short

    'visning av journaltekst
    Dim jrVisning As String
    Dim gruppeVisning As String

    Dim gradertKariesModus As Boolean
    Dim spesialistModus As Boolean

    Dim visSkjult As Boolean

    ''' <summary>
    ''' Keeps a Short value across calls, so a method can compare a new value against the one it
    ''' held last. It is 0 before the first assignment.
    ''' </summary>
    Dim oldRefusjon As Short

    ''' <summary>
    ''' Both Booleans start False for every new Journal instance, so a newly created form reports
    ''' that it is neither loaded nor past its first load.
    ''' </summary>
    Dim loaded As Boolean
    Dim firstTimeLoad As Boolean
    Dim skipVelgFraBase As Boolean

    ''' <summary>
    ''' Both Strings default to Nothing. The VB = operator treats Nothing as equal to "", but
    ''' calling a member such as Length on Nothing throws NullReferenceException.
    ''' </summary>
    Dim oldEskeNr As String
    Dim oldFerdigDato As String

    ''' <summary>
    ''' These Shorts default to 0 and hold whatever was last assigned, so a reader sees the previous
    ''' value until a new one is stored.
    ''' </summary>
    Dim iVenstreKnapp As Short
    Dim iLastClicked As Short

    Dim fromActorChanged As Boolean
    ''' <summary>
    ''' Friend Integer that defaults to 0. Other code in the assembly can set it directly, so the
    ''' form's methods cannot assume only they change it.
    ''' </summary>
    Friend lSID As Integer
    ''' <summary>
    ''' Private flag that defaults to False. It has to be set back to False explicitly after use,
    ''' because nothing in the declaration resets it.
    ''' </summary>
    Private Refreshing As Boolean

    ''' <summary>
    ''' Defaults to False, like the imaging flags that follow. Each one is a separate field and must
    ''' be set on its own.
    ''' </summary>
    Dim bPrimTeeth As Boolean
    Dim bDimaxisImaging As Boolean
    Dim bShickImaging As Boolean
    Dim bVisiQuickImaging As Boolean 'Visiquick

    Dim bUseInsurencePatient As Boolean 'CASE1505 - Insurence -
    ''' <summary>
    ''' The Short fields from here on default to 0, which cannot be told apart from a stored 0
    ''' unless another value is used to mean unset.
    ''' </summary>
    Dim bUseJusterHori As Boolean
    Dim intUseColInsurence1 As Short
    Dim intUseColInsurence2 As Short
    Dim intUseColPatPayAmount As Short
    Dim intUseColPaymentDivision As Short
    Dim intUseColTakstID As Short
    Dim intUseColTechnical As Short
    Dim intUseColInsuranceRequest As Short
    Dim intUseColInsuranceClaim As Short

    ''' <summary>
    ''' The journalStatus1 Short values default to 0. They stay at 0 until assigned, so arithmetic
    ''' that combines them before that works with zeros.
    ''' </summary>
    Dim journalStatus1Y As Short
    Dim journalStatus1PerioHeightDifference As Short
    Dim journalStatus1NoPerioHeight As Short
    Dim journalStatus1OriginalHeight As Short
    ''' <summary>
    ''' Point is a structure, so storing a control's Location here copies it. Moving the control
    ''' later does not change the saved value. An unassigned Point is (0,0).
    ''' </summary>
    Dim pf1OrigLoc As Drawing.Point
    Dim pf2OricLog As Drawing.Point
    Dim terapiLocation1 As Drawing.Point
    Dim terapiLocation2 As Drawing.Point
    ''' <summary>
    ''' Color is a structure whose default is Color.Empty. Color.Empty compares unequal to every
    ''' named color, including Transparent, so a check against a named color fails while this field
    ''' is unset.
    ''' </summary>
    Dim origFilterColor As System.Drawing.Color
    'START: Remove undesirable filters
    Private showingNewFilters As Boolean
    'END: Remove undesirable filters
    Dim milkToothSetAdjusted As Boolean
    ''' <summary>
    ''' Defaults to False, like milkToothSetAdjusted above it. Both keep their value for the life of
    ''' the form instance unless reset.
    ''' </summary>
    Dim buttonOrderChanged As Boolean

    ''' <summary>
    ''' Inside Journal the bare name screen, which matches Screen case-insensitively, binds to this
    ''' field in expression context. Shared members of the Screen type are therefore safer reached
    ''' through the System.Windows.Forms qualifier.
    ''' </summary>
    Dim screen As Screen

    Dim bStudentMode As Boolean

    ''' <summary>
    ''' An enum field starts at its zero value, so the mode holds whichever MinorDisplayMode member
    ''' equals 0 until it is assigned.
    ''' </summary>
    Private minDisplayMode As MinorDisplayMode

    Dim _restrictFilterButtonWidth As Boolean

    ''' <summary>
    ''' ReadOnly means these two Colors can be assigned only in a declaration initializer or a
    ''' Journal constructor. If neither assigns them, they stay Color.Empty.
    ''' </summary>
    Private ReadOnly EPrescriptionBackgroundColor As System.Drawing.Color
    Private ReadOnly EPrescriptionBackgroundColor_NIB_FIB As System.Drawing.Color
    ''' <summary>
    ''' Font wraps an unmanaged handle and implements IDisposable, so replacing this reference
    ''' without disposing the old Font leaves that handle alive until garbage collection.
    ''' </summary>
    Private menuItemFont As Font
    Private addJournaltextMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A SqlTransaction belongs to one open SqlConnection and is finished once Commit or Rollback
    ''' has run. After either call, this field must be given a new transaction rather than reused.
    ''' </summary>
    Private _sqlTransaction As SqlTransaction

#Region "Controllers"
#End Region

#Region "Controls"
    ''' <summary>
    ''' In VB a WithEvents field is compiled as a property. Assigning a new control detaches every
    ''' Handles-clause handler from the old one and attaches them to the new one, and assigning
    ''' Nothing detaches them all.
    ''' </summary>
    Friend WithEvents StatusButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DentalSurgeonButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindingsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DiagnosisButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TherapyButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CompletedButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AdminButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents colsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cols2Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents rowsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toothnumbers As System.Windows.Forms.ToolStripButton
    Friend WithEvents oldGraphic As System.Windows.Forms.ToolStripButton
    Friend WithEvents expandGridButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Unlike the plain ToolStripButtons above, a ToolStripDropDownButton opens its DropDownItems
    ''' when clicked, so its entries live in that collection rather than in separate fields.
    ''' </summary>
    Friend WithEvents selectButton As System.Windows.Forms.ToolStripDropDownButton

    Friend WithEvents HiddenButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeletedButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A drop-down button like selectButton. The filter buttons below are separate WithEvents
    ''' fields, so each needs its own handler wiring.
    ''' </summary>
    Friend WithEvents filterDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents endoFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents konsFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents perioFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents orthoFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents attachmentFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TMDFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents kirFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents trauFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents implFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents protFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents divFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents oralmedFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tidlbFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents profyFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents salgFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents norradorFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents teknFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents overfFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents insuranceClaimSavedButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents paymentFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents printoutFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents deleteButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' printButton and settingsButton are drop-down buttons, so their commands are items in their
    ''' DropDownItems collections rather than fields of Journal.
    ''' </summary>
    Friend WithEvents printButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents settingsButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents imagingButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SickFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HygienFilterButton As System.Windows.Forms.ToolStripButton     'Tannhygienist
    Friend WithEvents Beh1FilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Beh2FilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Beh3FilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DivTextFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DivMatFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BracketFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BueFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BondFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BehEvalFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ByEconomiFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ByEmployeeFilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResetAllFiltersButton As System.Windows.Forms.ToolStripButton

#End Region

#Region "Business logic"
    ''' <summary>
    ''' A business-logic object declared WithEvents, so Handles clauses in Journal start receiving
    ''' its events only once an instance is assigned to this field.
    ''' </summary>
    Friend WithEvents communicationTemplateController As BusinessLogic.Controllers.CommunicationTemplateController
#End Region
    ''' <summary>
    ''' Two plain Buttons kept apart from the tool strip. As WithEvents fields, their handlers
    ''' follow whichever Button instance is assigned.
    ''' </summary>
    Friend WithEvents USButton1 As System.Windows.Forms.Button
    Friend WithEvents NORRADORButton1 As System.Windows.Forms.Button

    ' addFilesToRemittance is declared in Journal.MenuItems.vb.
    Dim addFilesToKjeveortopediskAvtale As Boolean
    ''' <summary>
    ''' Friend Boolean, writable from elsewhere in the assembly, that defaults to False.
    ''' </summary>
    Friend newGraphics As Boolean

    ''' <summary>
    ''' Both flags start False for each Journal instance and keep their value until a method changes
    ''' them.
    ''' </summary>
    Dim _noRowsForPatient As Boolean
    Dim _StatusButtonForPatient As Boolean
    ''' <summary>
    ''' Date is a value type, so this field is never Nothing. Before assignment it holds
    ''' DateTime.MinValue, which any elapsed-time calculation would treat as a real point in time.
    ''' </summary>
    Dim _timeBefore As Date
    Dim _treatmentPeriodWarningPID As Integer

    'START New DataSet for data retrieval methods. 
    Dim journalDataSet As DataSet
    ''' <summary>
    ''' Defaults to False and stays True once set, unless code resets it.
    ''' </summary>
    Dim velgFraBaseExecuted As Boolean
    'END of new DataSet for data retrieval methods.

    Dim stringBuilder As StringBuilder
    ''' <summary>
    ''' Integer that defaults to 0. A reader cannot tell an unset value from an ID of 0.
    ''' </summary>
    Dim lastJournalID As Integer
    ''' <summary>
    ''' A String field that defaults to Nothing. The VB = operator counts Nothing equal to "", so an
    ''' equality test against an empty string passes before the first assignment.
    ''' </summary>
    Dim previousInClause As String

    'This holds the ID of the row that needs to be superfluous AFTER the 
    'JournalSaved event has finished firing all its subs
    Dim superfluousJournalID As Integer


    ''' <summary>
    ''' Declared As String, so it holds text or Nothing, not a Boolean value.
    ''' </summary>
    Dim bLastStatus As String

    'Last selected image in TreeView
    Dim currentImage As String

    'Last selected tab in TabControl
    Dim currentTab As Integer

    ''' <summary>
    ''' Private Boolean that defaults to False.
    ''' </summary>
    Dim _updatePerio As Boolean

    ''skipList bør inneholde tanngruppe nummer, ikke enkelttanner
    Dim _skipList As System.Collections.ArrayList

    ''' <summary>
    ''' These settings references are Nothing until assigned, so member access on them before that
    ''' throws NullReferenceException.
    ''' </summary>
    Dim _opusSettings As OPUS.Global.OpusSetting
    Dim _recordSettings As General.GroupSetting
    Dim _galbemexSettings As General.GroupSetting

    ''' <summary>
    ''' Defaults to False, as does the flag below it.
    ''' </summary>
    Dim _ctrlPressedOnRightClick As Boolean

    Dim _checkStartTreatmentTVR2008 As Boolean

    ''' <summary>
    ''' A Nullable Date: HasValue is False until a date is stored, which separates no date from any
    ''' real date. Reading Value while HasValue is False throws InvalidOperationException.
    ''' </summary>
    Dim _kjHenvisningsDato As Date?

#Region "Properties"

    ''' <summary>
    ''' Integer that defaults to 0, as does frmKode below.
    ''' </summary>
    Dim DVHeight As Integer

    Dim frmKode As Integer
    ''' <summary>
    ''' Together with eventargsActorChanged, this stores an event's sender and arguments as plain
    ''' references, so both objects stay reachable while they are held here.
    ''' </summary>
    Dim objActorChangeSender As Object
    Dim eventargsActorChanged As EventArgs
    ''' <summary>
    ''' OldBehForm keeps the previous Integer and UpdateBehForm a matching flag. Both start at their
    ''' defaults, 0 and False.
    ''' </summary>
    Dim OldBehForm As Integer
    Dim UpdateBehForm As Boolean
    Dim loadingLock As Boolean
    ''' <summary>
    ''' An Integer array that is Nothing until sized, so its Length cannot be read before it has
    ''' been allocated.
    ''' </summary>
    Dim _macroCodes() As Integer

    'START The next variables are set to true if the 
    'corresponding macro has been handled in retrievePatTooth
    Private diagnoseCheckedForMacro As Boolean

    ''' <summary>
    ''' ReadOnly fixes only the reference. The Bitmap it points to can still be drawn on, and a
    ''' Bitmap is IDisposable.
    ''' </summary>
    Private ReadOnly EmptyBitmap As Bitmap

    ''' <summary>
    ''' This initializer runs when each Journal is constructed, after the base frmBase constructor
    ''' and before the rest of the Journal constructor body, so the field already holds the
    ''' Instance() result when constructor code runs.
    ''' </summary>
    Private _opusGlobal As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()

    ''' <summary>
    ''' A ContextMenuStrip reference separate from the mnuHelfoPopUp field below. Assigning one does
    ''' not affect the other.
    ''' </summary>
    Dim HelfoPopUp As ContextMenuStrip
    Dim HelfoKELAMsg As Boolean
    Dim mnuHelfoClosing As Boolean
    ''' <summary>
    ''' A Const is fixed at compile time. GW_HWNDPREV is the Win32 command that asks GetWindow for
    ''' the window just above the given one in Z order. It is declared Integer while GetWindow takes
    ''' a UInteger, so passing it involves a conversion.
    ''' </summary>
    Const GW_HWNDPREV As Integer = 3
    ''' <summary>
    ''' Private Boolean that defaults to False.
    ''' </summary>
    Dim bAutoChanged As Boolean

#End Region

    ''' <summary>
    ''' Shared fields exist once for the whole process, not once per form, so every Journal instance
    ''' reads and writes the same two slots.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As Journal
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' An IContainer reference that is Nothing unless assigned. Disposing it disposes the
    ''' components added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The RecordGraphicsPanel instance for JournalStatus1. Its WithEvents handlers move to
    ''' whichever panel is assigned here.
    ''' </summary>
    Friend WithEvents JournalStatus1 As OPUS.UI.Components.RecordGraphicsPanel
    Friend WithEvents kjKasusTekst As System.Windows.Forms.TextBox
    Friend WithEvents chkEgenKlinikk As System.Windows.Forms.CheckBox
    ' new menus for HENT & UTSKRIV epicrise
    Friend WithEvents mnuGetDoctorCert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintDoctorCert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetNAV0807 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintNAV0807 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateDKDFG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetDKDFG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintDKDFG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSEFHPStatusHistory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHentKjOrtBehAvtale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVisKjOrtBehAvtale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHentKjOrtBehEval As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHentKjOrtRegSkjema As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbonnement As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVisHistorik As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTraumeskjema As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintAll As System.Windows.Forms.MenuItem

    ''Journaltekst for spesialist (linjer med eget spesialist ID)
    Friend WithEvents mJrGridSpes As System.Windows.Forms.ContextMenu
    Friend WithEvents mSlettSpes As System.Windows.Forms.MenuItem
    Friend WithEvents mSpesFakt As System.Windows.Forms.MenuItem
    Friend WithEvents mSpesUfakt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetTVRInclude As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetTVRExclude As System.Windows.Forms.MenuItem


    Friend WithEvents mnuCTakt As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuOpenCTakt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenPatient As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenNewCase As System.Windows.Forms.MenuItem

    'Planlögt utskrift
    Friend WithEvents mPlanlagtUtskr As System.Windows.Forms.ContextMenu
    Friend WithEvents mPlanlagtJrUtskr As System.Windows.Forms.MenuItem
    Friend WithEvents KostnadsoverslagM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuKjOrtBehAvtale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreRequestTVR2008 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreRequestSTBTVR2008 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExecuteOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemittanceHalsonet As System.Windows.Forms.MenuItem

    'REKVISISON OG LEGGE TIL AVREGNING
    Friend WithEvents mnuRemittanceResponse As System.Windows.Forms.MenuItem

    'Undersögelse



    ' Filmeny

    Friend WithEvents mEpicriseBarChart As System.Windows.Forms.MenuItem
    Friend WithEvents mEpicriseVisualTeeth As System.Windows.Forms.MenuItem

    Friend WithEvents mGenEpi As System.Windows.Forms.MenuItem

    Friend WithEvents mSurgeryEpicrisis As System.Windows.Forms.MenuItem

    Friend WithEvents mTraume As System.Windows.Forms.MenuItem

    Friend WithEvents mMal As System.Windows.Forms.MenuItem
    Friend WithEvents mDocSystem As System.Windows.Forms.MenuItem

    Friend WithEvents mal1 As System.Windows.Forms.MenuItem
    Friend WithEvents mal2 As System.Windows.Forms.MenuItem
    Friend WithEvents mal3 As System.Windows.Forms.MenuItem
    Friend WithEvents mRediger As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' EndreM is a ContextMenu. The MenuItem fields after it are only references, and each appears
    ''' in the menu only if it is added to that menu's MenuItems collection.
    ''' </summary>
    Friend WithEvents EndreM As System.Windows.Forms.ContextMenu
    Friend WithEvents SlettM As System.Windows.Forms.MenuItem
    Friend WithEvents EndreLinjeM As System.Windows.Forms.MenuItem
    Friend WithEvents UtfM As System.Windows.Forms.MenuItem
    Friend WithEvents mAEndreTekst As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Button1 and Button2 are WithEvents Buttons declared next to the panels and check boxes that
    ''' follow. Each field is rewired independently when reassigned.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PanelFilter1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each chkVis CheckBox is its own WithEvents field, so a handler for one does not fire for the
    ''' others unless it lists them in its Handles clause.
    ''' </summary>
    Friend WithEvents chkVis1_7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis1_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis1_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis1_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents PanelTerapi As System.Windows.Forms.Panel
    Friend WithEvents cmdTerapi1 As System.Windows.Forms.Button
    Friend WithEvents PanelFunn As System.Windows.Forms.Panel
    Friend WithEvents cmdFunn1 As System.Windows.Forms.Button
    Friend WithEvents PanelFilter2 As System.Windows.Forms.Panel
    Friend WithEvents chkVis2_16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis2_15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis2_8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis2_7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkVis2_14 As System.Windows.Forms.CheckBox

    Friend WithEvents mnuExSuperfluousTooth As System.Windows.Forms.MenuItem
    Friend WithEvents mAEndreMateriale As MenuItem
    ''' <summary>
    ''' OpusButton fields like this one are WithEvents as well, so their handlers attach to
    ''' whichever OpusButton instance the field holds.
    ''' </summary>
    Friend WithEvents cmdSearch As UI.General.OpusButton
    Friend WithEvents mnuExaminationForm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeRefHon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeSTB As System.Windows.Forms.MenuItem
    Friend WithEvents mnuValidateTVR20082 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToFileGalbera As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToFileSymfoni As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToFileSymfoniOsterbrilato As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToFileSymfoniVastmanland As System.Windows.Forms.MenuItem
    Friend WithEvents mEndreTK As Windows.Forms.MenuItem
    Friend WithEvents mnuUpdateFKHon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUpdateFKHon2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeToNormalHon As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The mnuZoom entries below are ToolStripMenuItems, which belong in a ToolStrip or
    ''' ContextMenuStrip such as this mnuSchick, not in the classic ContextMenu menus.
    ''' </summary>
    Friend WithEvents mnuSchick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdLANVIVIO As OPUS.UI.General.OpusButton
    Friend WithEvents cmdQulan As UI.General.OpusButton
    Friend WithEvents mnuChangeBehDato As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNav0807 As Windows.Forms.MenuItem
    Friend WithEvents mnuHide As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShow As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom5 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom10 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom15 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom20 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom25 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom100 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom125 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom150 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom175 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom200 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom250 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom300 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom400 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom500 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom50 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoEDI As Windows.Forms.MenuItem
    Friend WithEvents mnuHelfoXML As Windows.Forms.MenuItem
    Friend WithEvents mDocsystemEdit As MenuItem
    Friend WithEvents mnuHelfoKrediter As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Another classic ContextMenu. The mnuStudent, mnuAccept and mnuReject items that follow raise
    ''' Click individually.
    ''' </summary>
    Friend WithEvents mnuStudent As Windows.Forms.ContextMenu
    Friend WithEvents mnuStudentOK As Windows.Forms.MenuItem
    Friend WithEvents mnuReject As Windows.Forms.MenuItem
    Friend WithEvents mnuAccept As Windows.Forms.MenuItem
    Friend WithEvents mnuAcceptAndActivate As Windows.Forms.MenuItem
    Friend WithEvents mnuAcceptActivateSign As MenuItem
    Friend WithEvents mnuStudentRemove As Windows.Forms.MenuItem
    Friend WithEvents mnuFileHandler As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEQulan As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEreceptHandler As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' An OpusComboBox declared WithEvents. Its selection-change handlers follow the instance
    ''' assigned here.
    ''' </summary>
    Friend WithEvents cboBehForm As UI.General.OpusComboBox
    ''' <summary>
    ''' Column1 through Column30 are DataGridViewTextBoxColumns. Column31, an image column, compares
    ''' its cells through its own OpusComparableDataGridViewImageColumn type.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As OPUS.UI.General.OpusComparableDataGridViewImageColumn
    ''' <summary>
    ''' mLockLine, mUnLockLine, mLineDelete and mLineDeletePerm are separate MenuItems, so enabling
    ''' or hiding one has no effect on the others.
    ''' </summary>
    Friend WithEvents mLockLine As System.Windows.Forms.MenuItem
    Friend WithEvents mUnLockLine As System.Windows.Forms.MenuItem
    Friend WithEvents mLineDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mLineDeletePerm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelfoApprec As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ContextMenu whose four MenuItem fields below are distinct objects, each with its own Click
    ''' wiring.
    ''' </summary>
    Friend WithEvents mnuStatusColor As System.Windows.Forms.ContextMenu
    Friend WithEvents StatusColorRed As System.Windows.Forms.MenuItem
    Friend WithEvents StatusColorGreen As System.Windows.Forms.MenuItem
    Friend WithEvents StatusColorBlue As System.Windows.Forms.MenuItem
    Friend WithEvents StatusColorNone As System.Windows.Forms.MenuItem

    Friend WithEvents mnuRecOrthoTreatContInRet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTreatmentRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTreatmentRequest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRecall As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJournalPrintAnonymous As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEQulanOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEqulanPatient As System.Windows.Forms.MenuItem
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents lblInactive As System.Windows.Forms.Label
    Friend WithEvents mnuDeviation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewDeviation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJournalRowSendRemittanceResponce As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChgToSpecRefPrice As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ToolStripMenuItems, like the mnuHelfoPopUp ContextMenuStrip declared after them, rather than
    ''' classic MenuItems.
    ''' </summary>
    Friend WithEvents mnuHelfoSoknad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoSoknadTillegg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoDeloppgjor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoOppgjor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoDelregning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoRegning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelfoPopUp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExaminationFormSv3 As MenuItem
    Friend WithEvents mnuExaminationFormSv3Shm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetSv3FormFi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSv3FormFi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintSv3FormFi As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeTechnicianAmount As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToFileMunter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEndSubscription As System.Windows.Forms.MenuItem
    Friend WithEvents cmdEreceptNorwayStartPatient As UI.General.OpusButton
    ''' <summary>
    ''' A TextBox, unlike the Nullable Date field, so its Text is always a string and has to be
    ''' parsed before it can be used as a number or date.
    ''' </summary>
    Friend WithEvents kjHPRNr As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents mnuSjukraApplication As MenuItem
    Friend WithEvents mnuSjukraApplication1 As MenuItem
    Friend WithEvents mnuSjukraApplication2 As MenuItem
    Friend WithEvents mnuSjukraApplication3 As MenuItem
    Friend WithEvents mnuSjukraApplication4 As MenuItem
    Friend WithEvents mnuSjukraApplication5 As MenuItem
    Friend WithEvents mnuSignatureCreate As MenuItem
    Friend WithEvents mnuSignatureHistory As MenuItem
    Friend WithEvents mnuChangeBuyersReference As MenuItem
    Friend WithEvents mnuChangeEHFReference As MenuItem
    Friend WithEvents cmdSFM As UI.General.OpusButton
    ''' <summary>
    ''' A Label and TextBox pair for a date. The TextBox holds text, while _kjHenvisningsDato is the
    ''' typed Nullable Date.
    ''' </summary>
    Friend WithEvents lblKjHenvisningsDato As Windows.Forms.Label
    Friend WithEvents txtKjHenvisningsDato As Windows.Forms.TextBox

    ''' <summary>
    ''' Declare Auto imports GetWindow from user32.dll and lets the runtime choose the ANSI or
    ''' Unicode entry point. Being Private, it can be called only from Journal. When no window
    ''' matches the request, it returns IntPtr.Zero, which callers must check before using the
    ''' handle.
    ''' </summary>
    Private Declare Auto Function GetWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal uCmd As UInteger) As IntPtr

End Class
