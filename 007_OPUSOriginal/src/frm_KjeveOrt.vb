' Declares the field part of a form class that inherits frmBase: WinForms controls, shared fields
' of the form's own type, ADODB recordsets and several state flags. None of the declarations has
' an initializer, so every control, helper and recordset starts as Nothing, and every numeric or
' Boolean field starts as zero or False until it is assigned. With Option Strict Off, implicit
' narrowing conversions and late-bound calls compile in this file.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.UI
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports System.ComponentModel
Imports OPUS.BusinessLogic.Extensions

Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Private container typed as IContainer, following the standard designer pattern.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Declared WithEvents so Handles clauses can attach to their events; numbered names such as
	''' _txtProfil_10 and _pLabel_0 are separate fields, not elements of one array.
	''' </summary>
	Friend WithEvents _txtProfil_10 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_17 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_4 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_11 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_18 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_5 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_12 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_19 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_6 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_13 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _txtProfil_20 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_0 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_1 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_2 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_3 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_4 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_5 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_6 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_7 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_8 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_9 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_10 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_11 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_12 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_13 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_14 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_15 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_16 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_17 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_18 As OPUS.UI.General.OpusTextBox
	Friend WithEvents _pLabel_19 As OPUS.UI.General.OpusTextBox
	Friend WithEvents cmdProfil_Endre As OPUS.UI.General.OpusButton
	Friend WithEvents Label61 As OPUS.UI.General.OpusLabel
	Friend WithEvents Frame9 As OPUS.UI.General.OpusGroupBox
	Friend WithEvents cmdDFP As OPUS.UI.General.OpusButton
	Friend WithEvents cmdProfil_Tekster As OPUS.UI.General.OpusButton
	Friend WithEvents Label41 As OPUS.UI.General.OpusLabel
	''' <summary>
	''' These tab pages are plain System.Windows.Forms.TabPage instances, while the other controls
	''' here use OPUS.UI.General types.
	''' </summary>
	Friend WithEvents _ssTab_TabPage5 As System.Windows.Forms.TabPage
	Friend WithEvents _cboDato_6 As OPUS.UI.General.OpusComboBox
	Friend WithEvents Frame13 As OPUS.UI.General.OpusGroupBox
	Friend WithEvents cmdFunk_Tekster As OPUS.UI.General.OpusButton
	Friend WithEvents Label42 As OPUS.UI.General.OpusLabel
	Friend WithEvents _ssTab_TabPage6 As System.Windows.Forms.TabPage
	Friend WithEvents _txtDiverse_0 As OPUS.UI.General.OpusTextBox
	Friend WithEvents Label3 As OPUS.UI.General.OpusLabel
	Friend WithEvents Frame8 As OPUS.UI.General.OpusGroupBox
	Friend WithEvents _cboDato_7 As OPUS.UI.General.OpusComboBox
	Friend WithEvents cmdBeh_Tekster As OPUS.UI.General.OpusButton
	Friend WithEvents Label43 As OPUS.UI.General.OpusLabel
	Friend WithEvents _ssTab_TabPage7 As System.Windows.Forms.TabPage
#End Region 

	''' <summary>
	''' Shared, so one value is common to every instance of frm_KjeveOrt in the application domain,
	''' unlike the instance fields below.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frm_KjeveOrt
	Private Shared m_InitializingDefInstance As Boolean
	
	Public kode As Short 'Variabelen er lagt i dette skjemmaet for å være bakoverkompatibel med andre skjemaer
	
	''' <summary>
	''' Public, so any code holding the form instance can read or set these; both are 0 until
	''' assigned.
	''' </summary>
	Public oID As Integer
	Public sID As Integer
	
	''' <summary>
	''' Only rs_PTekster among the recordsets is Public, so outside code can read or replace it,
	''' while the other four stay private to the form.
	''' </summary>
	Private rsKlinisk As ADODB.Recordset
	Private rsModell As ADODB.Recordset
	Private rsRontgen As ADODB.Recordset
	Private rsProfil As ADODB.Recordset
	Public rs_PTekster As ADODB.Recordset
	''' <summary>
	''' Starts False on each new instance.
	''' </summary>
	Private bLoading As Boolean
    Private fcHelper As FacadHelper
    Private _facadLoaded As Boolean
	
    ''' <summary>
    ''' Short holds values from -32768 to 32767 and starts at 0.
    ''' </summary>
    Private OrgOI As Short

    ''' <summary>
    ''' Private flag that is False when the form is constructed.
    ''' </summary>
    Private IsSaved As Boolean

End Class
