' Declares the controls and private state of a configuration form built on frmBase. The
' constructor creates the controls through InitializeComponent. Dispose releases the components
' container and then hands off to the base class. The flags, account object, DataTable and setting
' fields are private to each form instance.
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.Main
Imports Microsoft.VisualBasic.Compatibility.VB6

Imports Microsoft.Win32
Imports System.Data.SqlClient

Imports OPUS.UI.General

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmCfgAccLink
  Inherits OPUS.UI.General.frmBase

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer
  ''' <summary>
  ''' WithEvents on the control fields lets methods attach to their events through Handles clauses.
  ''' </summary>
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents txtCompanyNameEvlevan As OPUS.UI.General.OpusTextBox
  Public WithEvents _cboDato_2 As OPUS.UI.General.OpusDateTimePicker
  Public WithEvents _cboDato_3 As OPUS.UI.General.OpusDateTimePicker
  Public WithEvents lblCompanyNameEvlevan As OPUS.UI.General.OpusLabel
  Public WithEvents _Label3_3 As OPUS.UI.General.OpusLabel
  Public WithEvents Label7 As OPUS.UI.General.OpusLabel
  Public WithEvents _Label3_2 As OPUS.UI.General.OpusLabel
  Public WithEvents fraEvlevan As OPUS.UI.General.OpusGroupBox
  Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
  Public WithEvents RegnskapFilT As OPUS.UI.General.OpusTextBox
  Public WithEvents pbFinnAccOvfFil As OPUS.UI.General.OpusButton
  Public WithEvents _lbl_0 As OPUS.UI.General.OpusLabel
  Public WithEvents fraPath As OPUS.UI.General.OpusPanel
  Public WithEvents RegnskapT As OPUS.UI.General.OpusTextBox
  Public WithEvents pbFinnAcc As OPUS.UI.General.OpusButton
  Public WithEvents _lbl_1 As OPUS.UI.General.OpusLabel
  Public WithEvents fraKommando As OPUS.UI.General.OpusPanel
  Public WithEvents txtGalbemexDepartment As OPUS.UI.General.OpusTextBox
  Public WithEvents txtGalbemexPassword As OPUS.UI.General.OpusTextBox
  Public WithEvents txtGalbemexUserName As OPUS.UI.General.OpusTextBox
  Public WithEvents txtGalbemexCompanyNumber As OPUS.UI.General.OpusTextBox
  Public WithEvents lblGalbemexDepartment As OPUS.UI.General.OpusLabel
  Public WithEvents lblPasswordGalbemex As OPUS.UI.General.OpusLabel
  Public WithEvents lblUserNameGalbemex As OPUS.UI.General.OpusLabel
  Public WithEvents lblCompanyNumber As OPUS.UI.General.OpusLabel
  Public WithEvents fraGalbemex As OPUS.UI.General.OpusGroupBox
  Public WithEvents _lbl_2 As OPUS.UI.General.OpusLabel
  ''' <summary>
  ''' These VB6 compatibility control arrays let several labels or text boxes be addressed by index
  ''' under one name and share event handlers.
  ''' </summary>
  Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
  Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
  Public WithEvents lblType As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
  Public WithEvents txtAccountNo As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
  Public WithEvents txtName As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
  Public CommonDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents dgvTurnOver As System.Windows.Forms.DataGridView
  Friend WithEvents grpExternalAccounts As OPUS.UI.General.OpusGroupBox
  Friend WithEvents btnAgressoExport As OPUS.UI.General.OpusButton
  Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
  Friend WithEvents grpKassadagbok As OPUS.UI.General.OpusGroupBox

  ''' <summary>
  ''' Stays Nothing until something assigns it, since it has no initializer.
  ''' </summary>
  Private objAccounts As clsAccounts
  ''' <summary>
  ''' These Boolean flags start as False.
  ''' </summary>
  Private bShowAccountInfo As Boolean
  Private bShowAccount As Boolean
  Private bShowKommando As Boolean
  Private bShowPath As Boolean
  Private bRefreshBusiness As Boolean

  ''' <summary>
  ''' Starts as an empty table rather than Nothing, so code can use it before any data is loaded.
  ''' </summary>
  Private _dtAccounts As New DataTable
  ''' <summary>
  ''' Starts as Nothing and has to be assigned before use.
  ''' </summary>
  Private _opusSetting As OpusSetting = Nothing
  ''' <summary>
  ''' Read from the global singleton when the instance is created. Field initializers run before the
  ''' constructor body, so this happens ahead of InitializeComponent.
  ''' </summary>
  Private _opusCountry As OpusCountry = OpusGlobal.Instance().App.Country

  ''' <summary>
  ''' InitializeComponent has to run here, so the control fields are assigned before any code
  ''' touches them.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The managed components are released only on an explicit Dispose(True). The finalizer
		' path (False) skips them, because they may already be finalized.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases, so frmBase and Form always release their own
		' resources.
		MyBase.Dispose(Disposing)
	End Sub

End Class
