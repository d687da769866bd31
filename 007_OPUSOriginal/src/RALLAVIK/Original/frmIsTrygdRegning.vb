' Declares the designer side of a partial Windows Forms dialog that derives from frmBase, along
' with the per-instance fields the rest of the class uses. The constructor sets up the base class
' and then calls InitializeComponent to build the controls. Dispose releases the designer's
' components container before passing control to the base class. Every control field is Public and
' WithEvents, so Handles clauses in the class can bind to their events and outside code can reach
' the controls directly. Of the plain fields, only RegnID, SoknID and DirekteOppgjor are public
' and can be set by callers.
Option Strict On
Option Explicit On

Imports OPUS.Original
Imports RALLAVIK.Rome.Service
Imports RALLAVIK.Rome.Service.Documents
Imports Infragistics.Win.UltraWinGrid
Imports RALLAVIK.UI.Helpers.Converters

Namespace Global.RALLAVIK.Original
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmIsTrygdRegning
	Inherits RALLAVIK.UI.General.frmBase
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' MyBase.New has to be the first statement in a VB constructor, so frmBase is fully
        ' constructed before InitializeComponent runs.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are released only when Disposing is True, which means an explicit
        ' Dispose call. On the finalizer path, other managed objects may already be collected, so
        ' they are left alone.
        If Disposing Then
            ' components stays Nothing when the designer added nothing that needs container
            ' tracking, so it is checked before Dispose is called on it.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not Disposing is True, so frmBase can always release its
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Frame1 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents txtAnbefaltBeløpTilleggssøknad As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents txtAnbefaltBeløpTilsagn As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents chkTilleggssøknad As RALLAVIK.UI.General.RallavikCheckBox
    Public WithEvents chkVedtakTilsagn As RALLAVIK.UI.General.RallavikCheckBox
    Public WithEvents cboDatoVedtakTilsagn As RALLAVIK.UI.General.RallavikDateTimePickerNullable
    Public WithEvents cboDatoVedtakTilleggssøknad As RALLAVIK.UI.General.RallavikDateTimePickerNullable
    Public WithEvents cboEgenandelDato As RALLAVIK.UI.General.RallavikDateTimePickerNullable
    Public WithEvents lblEgenandelDato As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line11 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label4 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line10 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label3 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label2 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line5 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line3 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label1 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Frame4 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents cmdCancel As RALLAVIK.UI.General.RallavikButton
    Public WithEvents cmdOK As RALLAVIK.UI.General.RallavikButton
    Public WithEvents cmdPrint As RALLAVIK.UI.General.RallavikButton
    Public WithEvents Frame3 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents txtSum2 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents txtSum3 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents txtSum4 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents lblLinjer As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblSum2 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblSum3 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblSum4 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Frame5 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents chkTimeMedEnSekretær As RALLAVIK.UI.General.RallavikCheckBox
    Public WithEvents chkTimeMedEkstraSekretær As RALLAVIK.UI.General.RallavikCheckBox
    Public WithEvents Line7 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line6 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Frame6 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents txtBeløpTidligereFakturert As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents chkDeloppgjør As RALLAVIK.UI.General.RallavikCheckBox
    Public WithEvents txtDeloppgjørNummer As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents cboDatoForrigeDeloppgjør As RALLAVIK.UI.General.RallavikDateTimePickerNullable
    Public WithEvents Line9 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblTidligereFakturert As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line8 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line2 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line1 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblOppgjørNr As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblFakturaForrigeDeloppgjør As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Frame2 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents lblPasAddresse As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasKommune As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasNavn As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasNavnTxt As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasAdresseTxt As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasKommuneTxt As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasPersNrTxt As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblPasPersNr As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents txtForrigeTannlege As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents cmdForrigeTannlege As RALLAVIK.UI.General.RallavikButton
    Public WithEvents txtTidlKommune As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents cmdTidlKommune As RALLAVIK.UI.General.RallavikButton
    Public WithEvents chkNyPasient As RALLAVIK.UI.General.RallavikCheckBox
    Public WithEvents cmdGetICD10 As RALLAVIK.UI.General.RallavikButton
    Public WithEvents txtICD10 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents txtDiagnose As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents txtEgenandelTK As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents cmdGetEgenandelTK As RALLAVIK.UI.General.RallavikButton
    Public WithEvents lblForrigeTannlege As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblICD10 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblTidlKommune As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line4 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line12 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblDiagnose As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents lblEgenandelTK As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Line15 As RALLAVIK.UI.General.RallavikLabel
    ''' <summary>
    ''' The numeric suffixes follow VB6 control-array naming, but the declaration order does not
    ''' follow the numbers (8 comes before 7, and 11 and 12 come before 10). Do not infer an index
    ''' from field order.
    ''' </summary>
    Public WithEvents _optType_2 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_3 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_4 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_5 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_6 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_8 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_7 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_9 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_1 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_11 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_12 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optType_10 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optTypeOrtho_1 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optTypeOrtho_2 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optTypeOrtho_3 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents _optTypeOrtho_4 As RALLAVIK.UI.General.RallavikRadioButton
    Public WithEvents Line13 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    ''' <summary>
    ''' The VB6 compatibility RadioButtonArray type lets a group of radio buttons act as one indexed
    ''' control array, so a single event handler receives the index of the button that raised the
    ''' event.
    ''' </summary>
    Public WithEvents optType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optTypeOrtho As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region
	''' <summary>
	''' RegnID and SoknID are public fields rather than properties, so callers assign them directly
	''' and no setter code can react to the change.
	''' </summary>
	Public RegnID As Integer
	Public SoknID As Integer
    ''' <summary>
    ''' The m_ prefixed fields are private per-instance state that only code in this class can read
    ''' or change.
    ''' </summary>
    Private m_DeknType As Integer
	Private m_RegnType As Integer
	Private m_KanEndre As Boolean
	Public DirekteOppgjor As Boolean
	''' <summary>
	''' m_Dato and m_FrikortDato are value-type Dates, so an unassigned one holds Date.MinValue
	''' (#1/1/0001#) rather than Nothing. Any check for a missing date has to compare against that
	''' value.
	''' </summary>
	Private m_Dato As Date
	''' <summary>
	''' m_Tekniker, m_Ref, m_Egen, m_Hon and m_Dekning are Doubles, so sums or equality tests on
	''' them can show binary rounding differences; for example, 0.1 + 0.2 is not exactly 0.3.
	''' </summary>
	Private m_Tekniker As Double
	Private m_Tid As Integer
	Private m_Ref As Double
	Private m_Egen As Double
	Private m_Hon As Double
	Private m_Dekning As Double
	Private m_FrikortDato As Date
	Private m_Tillegg As Integer
	''' <summary>
	''' arrGrid and m_IkkeTaMed start as Nothing and are not created here. Each must be assigned
	''' before any member access, or a NullReferenceException is thrown.
	''' </summary>
	Private arrGrid As RALLAVIKXarrayDB
    ''' <summary>
    ''' Collection is the Microsoft.VisualBasic collection, not a generic list, so its indexes start
    ''' at 1 and items can also be looked up by a string key.
    ''' </summary>
    Private m_IkkeTaMed As Collection
	''' <summary>
	''' bLoaded starts as False, as do m_KanEndre and DirekteOppgjor, and the Integer and Double
	''' fields start at 0 until code in the class sets them.
	''' </summary>
	Private bLoaded As Boolean
End Class
End Namespace
