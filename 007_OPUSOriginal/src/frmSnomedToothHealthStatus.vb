' Declares the controls and private state of a dialog form that inherits frmBase. The controls
' include date pickers, combo boxes, radio buttons, check boxes, list boxes with add and remove
' buttons, a progress bar, a save-file dialog and a C1 TrueDBGrid. The class-level fields hold
' flags, limits and tables that the form's logic reads and sets. Dispose frees the designer's
' component container before handing off to the base class.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which means an explicit
        ' Dispose call rather than finalization; components stays Nothing if the designer created
        ' no non-visual components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components existed, so frmBase and the Form machinery
        ' can still release their own handles and resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new control to a field
    ''' moves its handlers to that control.
    ''' </summary>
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
    Friend WithEvents chkVisHovedtall As OPUS.UI.General.OpusCheckBox
    Friend WithEvents grpBRO As OPUS.UI.General.OpusGroupBox
    Friend WithEvents optOrganisasjon As OPUS.UI.General.OpusRadioButton
    Friend WithEvents optRegnskap As OPUS.UI.General.OpusRadioButton
    Friend WithEvents optBehandler As OPUS.UI.General.OpusRadioButton
    Friend WithEvents lstBRO As System.Windows.Forms.ListBox
    Friend WithEvents cmdBROAdd As OPUS.UI.General.OpusButton
    Friend WithEvents cmdBRODelete As OPUS.UI.General.OpusButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnTransfer As OPUS.UI.General.OpusButton
    Friend WithEvents lblGruppe As OPUS.UI.General.OpusLabel
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents SaveDialogExportToLibretto As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnLibrettoAllAges As OPUS.UI.General.OpusRadioButton
    Friend WithEvents lblLibrettoStatus As OPUS.UI.General.OpusLabel
    Friend WithEvents btnLstSchoolRemove As OPUS.UI.General.OpusButton
    Friend WithEvents btnLstSchoolAdd As OPUS.UI.General.OpusButton
    Friend WithEvents lstSchool As System.Windows.Forms.ListBox
    Friend WithEvents cmdDeleteMunicipality As OPUS.UI.General.OpusButton
    Friend WithEvents cmdAddMunicipality As OPUS.UI.General.OpusButton
    Friend WithEvents lstMunicipality As System.Windows.Forms.ListBox
    Friend WithEvents lblMunicipality As OPUS.UI.General.OpusLabel
    Friend WithEvents gridSNOMEDStatistics As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents CtrlBase1 As OPUS.UI.General.ctrlBase
    Friend WithEvents chkPerioUtvStat As OPUS.UI.General.OpusCheckBox

    ''' <summary>
    ''' The field and control names are used exactly as written; the fields start at their type
    ''' defaults (False, 0 or Nothing) until code assigns them.
    ''' </summary>
    Private SetterÅr As Short
    Private blnManuell As Boolean
    Private blnVelg As Boolean
    ''' <summary>
    ''' All four limits are Short, so they can hold only values from -32768 to 32767.
    ''' </summary>
    Private MinF As Short, MinA As Short, MaxA As Short, MaxF As Short
    Private TaMedRisiko As Boolean, TaMedTobakk As Boolean, TaMedDMFS As Boolean
    ''' <summary>
    ''' At class level, Dim has the same access as Private.
    ''' </summary>
    Dim sHeading As String
    Private Const maxCol As Integer = 41
    ''' <summary>
    ''' This column count is one more than maxCol (42 against 41).
    ''' </summary>
    Private Const maxColLibretto As Integer = 42
    Dim Stopped As Boolean
    Dim HenterData As Boolean
    Private bLoaded As Boolean
    ''' <summary>
    ''' ArrayList stores its items as Object, so code that reads them back must cast to the expected
    ''' type.
    ''' </summary>
    Private aArray As ArrayList
    Private _hasAccessToExtendedStatistics As Boolean
    ''' <summary>
    ''' Stays Nothing until a table is assigned, so any read before then must check for Nothing.
    ''' </summary>
    Private _lagByClinicTable As DataTable
    Private _lagByClinicSplitCount As Integer

End Class
