' Declares the fields of a Windows Forms window: menu items, tab pages, buttons and toolbar items
' wired with WithEvents, plus private flags, data buffers and colour settings kept at instance
' level so every method of the class can read and change them. The constructor builds the controls
' through InitializeComponent, and Dispose releases the component container before the base form
' frees its own resources. With Option Strict Off, the Object-typed fields below can be used
' through late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports DGVPrinterHelper
Imports OPUS.UI
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses, and assigning
    ''' a new object to the field moves those handlers to that object.
    ''' </summary>
    Public WithEvents mnuParod As System.Windows.Forms.MenuStrip
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileLogout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileCloseWindows As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsAutomaticHalf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page2 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page3 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page4 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page5 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page6 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page7 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page8 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2Page9 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ts0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ts12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBlood As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsToothName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsProvider As System.Windows.Forms.ToolStripLabel

    Private bParodNotes As Boolean = False
    Private bLoaded As Boolean = False

    Private varKeyCode1 As Object

    ' object of collection

    Private okToClose As Boolean = False

    Private frmTeeth As frmTeeth

    'indicates if the teeth displayed in the parod chart are
    '   registrated or not
    Private registrates As Boolean

    Public bFrmTeeth As Boolean

#Region "[ Global variables used for the vitaityTests and Bloods ]"


    Private bKeepDeactivated As Boolean
    Public bOptions As Boolean 'Used for toothbuttons

#End Region

    Private strNoToothChoosen As String
    Private bIsFinishLoading As Boolean
    Private bGettingData As Boolean
    ''' <summary>
    ''' The inclusive bounds give 257 Short elements, indices 0 through 256, allocated when the form
    ''' is created.
    ''' </summary>
    Private intData(0 To 256) As Short
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until a ReDim sizes it, and indexing it before
    ''' then throws.
    ''' </summary>
    Private strData() As String
    Private bShowScroll As Boolean
    ''' <summary>
    ''' A two-dimensional Object array that stays Nothing until sized; its elements are late-bound
    ''' under Option Strict Off.
    ''' </summary>
    Private varPerioIDDateArray(,) As Object

    Private bUnloadMe As Boolean
    Private intSelectedIndex As Short

    Private Const constStrMissing As String = "-"
    Private Const constStrExtraction As String = "X"
    ''' <summary>
    ''' ToOle packs red in the low byte and blue in the third byte, and ToString gives the decimal
    ''' text: black becomes "0", blue becomes "16711680" and white becomes "16777215".
    ''' </summary>
    Private constStrForeColour As String = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black).ToString
    Private constStrActiveColour As String = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Blue).ToString
    Private constStrCellBackColour As String = System.Drawing.ColorTranslator.ToOle(Drawing.Color.White).ToString
    ''' <summary>
    ''' A system colour is converted here, so the stored text follows the system colour setting
    ''' rather than a fixed RGB value.
    ''' </summary>
    Private constStrBackColour As String = System.Drawing.ColorTranslator.ToOle(SystemColors.ScrollBar).ToString
    ''' <summary>
    ''' Only this colour can be a Const, because the ToOle calls used by the fields around it are
    ''' not compile-time constants. Those fields are therefore set per instance when the form is
    ''' created.
    ''' </summary>
    Private Const constStrImpColour As Integer = &HC000
    ''' <summary>
    ''' These hold Color structures, not OLE integer strings like the fields above, so code
    ''' comparing the two kinds needs a conversion.
    ''' </summary>
    Private constStrWorseColour As Drawing.Color = Drawing.Color.Red
    Private constStrWorseNoColour As Drawing.Color = Drawing.Color.Black
    Private constStrImpNoColour As Drawing.Color = Drawing.Color.White
    Private constStrPileBiggerThan As Drawing.Color = Drawing.Color.Red

    Private TDB1IntPos As Short
    Private TDB2IntPos As Short
    'holds the data of the column which will be used as compare column
    Private intCompareData(0 To 256) As Short
    ''' <summary>
    ''' Like strData, this stays Nothing until a ReDim sizes it.
    ''' </summary>
    Private strCompareData() As String
    'holds the color that is used in the chart to display if a pile gets worse
    Private strPileGettingWorseColour As String
    Private strImproveColour As String
    Private strToothName As String

    'holds the color that is used in the numberchart 
    Public strNrChartBackColour As String
    Public strNrChartBackColourCells As String
    Public strNrChartTextColour As String

    Private intMarkTooth As Short
    Private lngCurrentPerioIndex As Integer

    Private intTabIndex As Short

    Private bPeriProbe As Boolean
    Private print As Boolean

    Private PreviousTab As System.Windows.Forms.TabPage

    ''' <summary>
    ''' InitializeComponent creates and assigns the control fields. Until it runs they are Nothing,
    ''' so it must come first in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The container is disposed only on an explicit Dispose, where Disposing is True, and only
        ' if it was ever created. A finalizer call passes False and skips it.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs last, after this form's own components are released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
