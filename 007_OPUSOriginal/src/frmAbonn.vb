' Declares the designer-generated half of a partial Windows Forms class built on frmBase. Its
' constructor builds the controls through InitializeComponent, and its Dispose override releases
' the component container before handing off to the base class. Its fields hold the form's option
' buttons, check boxes, date pickers, labels and buttons, plus state shared across the class: a
' loaded flag, integer ids, two ADODB recordsets and two OPUSXarrayDB instances.
Option Explicit On

Imports OPUS.UI.General
Imports C1.Win.C1TrueDBGrid
Imports ADODB
Imports log4net
Imports OPUS.BusinessLogic
Imports OPUS.Rome
Imports OPUS.Rome.Service

Partial Friend Class frmAbonn
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Public Sub New()
		' MyBase.New must run first, so frmBase finishes its own setup before InitializeComponent
		' creates and places this form's controls.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose call; when Disposing is
		' False, other managed objects may already be finalized and must not be touched.
		If Disposing Then
			' The Nothing check keeps Dispose from failing when no component container was ever
			' created.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Dispose runs in both cases, so frmBase and Form always release their own
		' resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets methods handle these controls' events through Handles clauses; ToolTip1 is
	''' declared without it, so its events cannot be bound that way.
	''' </summary>
	Public WithEvents optClinic As OPUS.UI.General.OpusRadioButton
	Public WithEvents optCompany As OPUS.UI.General.OpusRadioButton
	Public WithEvents optProvider As OPUS.UI.General.OpusRadioButton
	Public WithEvents cboRisiko As OPUS.UI.General.OpusComboBox
	Public WithEvents chkRisiko As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkPas As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkAktiv As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkForf As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkDato As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkAvsAb As OPUS.UI.General.OpusCheckBox
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents dtmAb0 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents dtmAb1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents dtmPas0 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents dtmPas1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents cmdFaktur As OPUS.UI.General.OpusButton
	Public WithEvents chkSSN As OPUS.UI.General.OpusCheckBox
	Public WithEvents _SSTab_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents lPoststed As OPUS.UI.General.OpusLabel
	Public WithEvents lPostnr As OPUS.UI.General.OpusLabel
	Public WithEvents lAdr2 As OPUS.UI.General.OpusLabel
	Public WithEvents lAdr1 As OPUS.UI.General.OpusLabel
	Public WithEvents lNavn As OPUS.UI.General.OpusLabel
	Public WithEvents lblPoststed As OPUS.UI.General.OpusLabel
	Public WithEvents lblAdresse2 As OPUS.UI.General.OpusLabel
	Public WithEvents lblAdresse1 As OPUS.UI.General.OpusLabel
	Public WithEvents lblNavn As OPUS.UI.General.OpusLabel
	Public WithEvents lFdato As OPUS.UI.General.OpusLabel
	Public WithEvents lblFdato As OPUS.UI.General.OpusLabel
	Public WithEvents lblPasient As OPUS.UI.General.OpusLabel
	Public WithEvents txtPID As OPUS.UI.General.OpusTextBox
	Public WithEvents cmdSelect As OPUS.UI.General.OpusButton
	Public WithEvents lFrom As OPUS.UI.General.OpusLabel
	Public WithEvents lTom As OPUS.UI.General.OpusLabel
	Public WithEvents Line1 As OPUS.UI.General.OpusLabel
	Public WithEvents lblGilltig As OPUS.UI.General.OpusLabel
	Public WithEvents lblAbon As OPUS.UI.General.OpusLabel
	Public WithEvents lblAvtBel As OPUS.UI.General.OpusLabel
	Public WithEvents lAvtBel As OPUS.UI.General.OpusLabel
	Public WithEvents lblWorker As OPUS.UI.General.OpusLabel
#End Region
#Region "Declarations"
	''' <summary>
	''' Shared fields belong to the class, so every frmAbonn instance sees the same two values.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmAbonn
	Private Shared m_InitializingDefInstance As Boolean
	Public bLoaded As Boolean ' Unngå løkke i LostFocus-event
	Public lAbID As Integer ' Avtale-nr
	Private lAbIDTab As Integer
	Private AbRs As Recordset
	Private PasRs As Recordset
	''' <summary>
	''' Both arrays are created when each form instance is built, after MyBase.New and before
	''' InitializeComponent, so they are never Nothing once the constructor has finished.
	''' </summary>
	Private arrGrid As New OPUS.Rome.Service.OPUSXarrayDB
	Private arrGridJr As New OPUS.Rome.Service.OPUSXarrayDB
#End Region
End Class
