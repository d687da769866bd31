' Declares the controls and private state of a report form derived from frmBase. The controls
' include a tab control with tab pages, several C1TrueDBGrid grids, date pickers, combo boxes,
' radio-button groups, check boxes, list boxes with add and remove buttons, action buttons, a
' progress bar and a save dialog. Dispose releases the designer's component container and then
' always hands off to the base class. Every control and both generator fields are declared
' WithEvents, so Handles clauses can attach event handlers to them. Assigning a new object to such
' a field moves those handlers to it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not during finalization,
        ' when they may already be finalized. The Nothing check covers a form whose designer
        ' created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not disposing is True, so base-class cleanup happens on both the
        ' explicit path and the finalizer path.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents like every control here, so a Handles clause on SSTab keeps working as
    ''' long as this field holds the live control.
    ''' </summary>
    Friend WithEvents SSTab As System.Windows.Forms.TabControl
    Friend WithEvents _SSTab_TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents C1TDBGrid0 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents _SSTab_TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents C1TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents _SSTab_TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents C1TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents _pic_1 As OPUS.UI.General.OpusPanel
    Friend WithEvents lblGrenseMT As OPUS.UI.General.OpusLabel
    Friend WithEvents _cboDato_1 As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents _cboDato_0 As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents txtGrenseMT As OPUS.UI.General.OpusTextBox
    Friend WithEvents cboKjonn As OPUS.UI.General.OpusComboBox
    Friend WithEvents cboYear As OPUS.UI.General.OpusComboBox
    Friend WithEvents optYear As OPUS.UI.General.OpusRadioButton
    Friend WithEvents optFromTom As OPUS.UI.General.OpusRadioButton
    Friend WithEvents _frame_1 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents Picture1 As OPUS.UI.General.OpusPanel
    Friend WithEvents Kull5Opt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents Kull3Opt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents AlderT As OPUS.UI.General.OpusTextBox
    Friend WithEvents Kull12Opt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents Kull18Opt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents Kull15Opt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents AnnenAlderOpt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents KlasseOpt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents GruppeOpt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents GruppeCbo As OPUS.UI.General.OpusComboBox
    Friend WithEvents KlasseT As OPUS.UI.General.OpusTextBox
    Friend WithEvents VisFormelChk As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkNavn As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkSluttet As OPUS.UI.General.OpusCheckBox
    Friend WithEvents VisDMFSChk As OPUS.UI.General.OpusCheckBox
    Friend WithEvents lblKull As OPUS.UI.General.OpusLabel
    Friend WithEvents _lbl_1 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblKjonn As OPUS.UI.General.OpusLabel
    Friend WithEvents chkUS As OPUS.UI.General.OpusCheckBox
    Friend WithEvents VelgPB As OPUS.UI.General.OpusButton
    Friend WithEvents SavePB As OPUS.UI.General.OpusButton
    Friend WithEvents FraFilPB As OPUS.UI.General.OpusButton
    Friend WithEvents BlankPB As OPUS.UI.General.OpusButton
    Friend WithEvents LukkPB As OPUS.UI.General.OpusButton
    Friend WithEvents cmdExcel As OPUS.UI.General.OpusButton
    Friend WithEvents SkrivPB As OPUS.UI.General.OpusButton
    Friend WithEvents chkVisHovedtall As OPUS.UI.General.OpusCheckBox
    Friend WithEvents grpBRO As OPUS.UI.General.OpusGroupBox
    Friend WithEvents optOrganisasjon As OPUS.UI.General.OpusRadioButton
    Friend WithEvents optRegnskap As OPUS.UI.General.OpusRadioButton
    Friend WithEvents optBehandler As OPUS.UI.General.OpusRadioButton
    ''' <summary>
    ''' A plain WinForms ListBox rather than an Opus wrapper, so it exposes only the standard
    ''' ListBox members.
    ''' </summary>
    Friend WithEvents lstBRO As System.Windows.Forms.ListBox
    Friend WithEvents cmdBROAdd As OPUS.UI.General.OpusButton
    Friend WithEvents cmdBRODelete As OPUS.UI.General.OpusButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnTransfer As OPUS.UI.General.OpusButton
    Friend WithEvents lblGruppe As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' Being WithEvents, its Value must stay within Minimum and Maximum, or assigning it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' ShowDialog on this dialog returns DialogResult.OK only when the user confirms a file name,
    ''' which is then available in FileName.
    ''' </summary>
    Friend WithEvents SaveDialogExportToLibretto As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _SSTab_TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents _SSTab_TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents _SSTab_TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents C1TDBGridLibretto As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents C1TDBGridChild2011US As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents C1TDBGridChild2011EPI As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents btnLibrettoAllAges As OPUS.UI.General.OpusRadioButton
    Friend WithEvents lblLibrettoStatus As OPUS.UI.General.OpusLabel
    Friend WithEvents btnLstSchoolRemove As OPUS.UI.General.OpusButton
    Friend WithEvents btnLstSchoolAdd As OPUS.UI.General.OpusButton
    Friend WithEvents lstSchool As System.Windows.Forms.ListBox
    Friend WithEvents cmdDeleteMunicipality As OPUS.UI.General.OpusButton
    Friend WithEvents cmdAddMunicipality As OPUS.UI.General.OpusButton
    Friend WithEvents lstMunicipality As System.Windows.Forms.ListBox
    Friend WithEvents lblMunicipality As OPUS.UI.General.OpusLabel
    Friend WithEvents tabLagByClinic As System.Windows.Forms.TabPage
    Friend WithEvents gridLagByClinic As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Kull21Opt As OPUS.UI.General.OpusRadioButton
    Friend WithEvents tabFissureSealing As System.Windows.Forms.TabPage
    Friend WithEvents gridFissureSealing As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents gridSymfoni As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cmdDeleteHome As OPUS.UI.General.OpusButton
    Friend WithEvents cmdAddHome As OPUS.UI.General.OpusButton
    Friend WithEvents lstHome As System.Windows.Forms.ListBox
    Friend WithEvents cmdDeletePatientGroup As OPUS.UI.General.OpusButton
    Friend WithEvents cmdAddPatientGroup As OPUS.UI.General.OpusButton
    Friend WithEvents lstPatientGroup As System.Windows.Forms.ListBox
    Friend WithEvents lblPatientGroup As OPUS.UI.General.OpusLabel
    Friend WithEvents lblHome As OPUS.UI.General.OpusLabel
    Friend WithEvents btnTransferJalsalio As OPUS.UI.General.OpusButton
    ''' <summary>
    ''' Unlike the other tab pages, this one is typed as bare TabPage, which resolves only through
    ''' an imported System.Windows.Forms namespace.
    ''' </summary>
    Friend WithEvents tabSymfoni As TabPage


    ''' <summary>
    ''' Dim at class level makes these fields Private. Short limits them to -32768 through 32767,
    ''' and they start at 0 until assigned.
    ''' </summary>
    Dim SetterÅr As Short
    Dim blnManuell As Boolean
    Dim blnVelg As Boolean
    Dim MinA As Short
    Dim MaxA As Short
    Dim MaxD As Short
    Dim MinF As Short
    Dim MaxF As Short
    ''' <summary>
    ''' These Boolean fields start as False until code in the class sets them.
    ''' </summary>
    Dim TaMedRisiko As Boolean
    Dim TaMedTobakk As Boolean
    Dim TaMedDMFS As Boolean


    Dim sHeading As String
    ''' <summary>
    ''' Const values are fixed at compile time and substituted at each use, so changing one requires
    ''' recompiling.
    ''' </summary>
    Const maxCol As Integer = 43
    Const maxColLibretto As Integer = 62
    ''' <summary>
    ''' Starts as False, and like the other private Boolean state it keeps its value for the life of
    ''' the form instance.
    ''' </summary>
    Dim Stopped As Boolean

    Dim HenterData As Boolean
    Dim bLoaded As Boolean

    ''' <summary>
    ''' An untyped ArrayList stores elements as Object, so value types are boxed and readers must
    ''' cast back. It is Nothing until an instance is assigned.
    ''' </summary>
    Dim aArray As System.Collections.ArrayList


    ''' <summary>
    ''' Holds the result of an access check as a private Boolean and defaults to False, so extended
    ''' features stay off unless it is set.
    ''' </summary>
    Dim _hasAccessToExtendedStatistics As Boolean

    ''' <summary>
    ''' Stays Nothing until assigned, so any code that reads it before loading must check for
    ''' Nothing. The paired split count starts at 0.
    ''' </summary>
    Private _lagByClinicTable As DataTable
    Private _lagByClinicSplitCount As Integer

    ''' <summary>
    ''' These Integer counters start at 0 and are not reset automatically. Reusing them for a second
    ''' run would add to the earlier totals unless they are cleared first, and sums beyond
    ''' Integer.MaxValue throw OverflowException under VB's default overflow checking.
    ''' </summary>
    Private _teethWithCariesD1 As Integer
    Private _teethWithCariesD2 As Integer
    Private _teethWithCariesD1AndD2 As Integer
    Private _teethWithCariesD3ToD5 As Integer
    Private _patientCountWithInitialCariesD1 As Integer
    Private _patientCountWithInitialCariesD2 As Integer
    Private _patientCountWithInitialCariesD1OrD2AndDMFT0 As Integer
    Private _sumFluorineCoated As Integer
    Private _countReferralFromHeathCenter As Integer





    ''' <summary>
    ''' Declared WithEvents, so any events this generator raises reach handlers bound with Handles.
    ''' Setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents _Child2011USXmlGenerator As OPUS.Data.Dental.Child2011.Child2011USXmlGenerator

    ''' <summary>
    ''' Follows the same WithEvents pattern as the other generator field: replacing the instance
    ''' moves the handlers to the new object.
    ''' </summary>
    Friend WithEvents _symfoniXmlGenerator As OPUS.Data.Dental.Symfoni.SymfoniXmlGenerator

End Class
