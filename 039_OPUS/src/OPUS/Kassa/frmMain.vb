' Declares the designer-managed side of the main cash form: the menu items, buttons, check
' buttons, date pickers, journal grid, timer, error provider and progress bar, plus private and
' public state fields for account, receipt, transfer, selection, totals and load status. The
' constructor builds the controls through InitializeComponent. Dispose releases the components
' container before passing control to the base form. Because the class inherits frmBase, base-form
' behaviour applies on top of what is declared here.
Option Explicit On 

Imports Rallavik.BusinessLogic

Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMain
    Inherits OPUS.UI.General.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers bind to these menu items with Handles clauses. ToolTip1 above has
    ''' no WithEvents, so its events can only be attached with AddHandler.
    ''' </summary>
    Public WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAterimport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAvsluta As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuArkiv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRegistrera As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFörsäljning As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMakulering As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAvstämning As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAterutskrift As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKvittojournal As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSammandrag As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This field and mnuAvstämning differ only by the diacritic, so they are two separate menu
    ''' items. Check which one a handler names before editing either.
    ''' </summary>
    Public WithEvents mnuAvstamning As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRapporter As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRegistervård As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents cmdExit As OPUS.UI.General.OpusButton
    Public WithEvents cmdUtskrift As OPUS.UI.General.OpusButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' These controls are Friend rather than Public, so only code in the same assembly can reach
    ''' them.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents FlowLayoutPanelButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChkBtnSell As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnBuy As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnTuning As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnDeposit As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnAccount As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnReceipt As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnTransID As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnOtherExpenses As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnDepositWithdraw As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnStartingAmount As OPUS.UI.General.OpusCheckBox
    Friend WithEvents ChkBtnOtherIncome As OPUS.UI.General.OpusCheckBox
    Friend WithEvents grpBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents grpBoxName As System.Windows.Forms.GroupBox
    Friend WithEvents SSDateComboTom As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents SSDateComboFrom As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents dgvJournal As OPUS.UI.General.OpusDataGridView

    Private iKontoNr As Integer
    Private sKonto As String
    Private iKvittoNr As Int32


    Private iOverforingsID As Integer
    ''' <summary>
    ''' sSenasteSql and rdoRSutskrift are Public, so code outside the form can read or replace them.
    ''' Changing their type affects those callers too.
    ''' </summary>
    Public sSenasteSql As String

    Public rdoRSutskrift As ADODB.Recordset

    Private sUrval As String

    Private dblPlus As Double
    Private dblMinus As Double
    Private bLoaded As Boolean
    Private intLoadedFilter As Integer

    Public IsStartedFromElderix As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor. The controls exist only
    ''' after InitializeComponent returns, so any setup that touches them must come after that call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are disposed only on an explicit Dispose call, not during finalization,
        ' when they may already have been collected.
        If Disposing Then
            ' components can be Nothing, so the check avoids calling Dispose on a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so frmBase and the underlying Form still release their
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub
End Class
End Namespace
