' Declares part of a Windows Forms form that inherits the shared base form. It holds the
' designer-managed controls, such as date pickers, grid-backed combo boxes, tab pages, a timer and
' a progress bar, along with a few form-level state fields. Being partial, this declaration merges
' with any other partial declarations of the class, so these fields are state shared by the whole
' class.
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Printing


Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmRegistrera
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declared WithEvents, like the controls after it, so methods can subscribe through Handles
    ''' clauses. Assigning a new object to such a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SSDateInt As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents SSDateKost As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents _SSTabRegistrera_OtherIncome As System.Windows.Forms.TabPage
    Friend WithEvents dtpDatumOvriga As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents lblPayment As OPUS.UI.General.OpusLabel
    Friend WithEvents cboPayment As OPUS.UI.General.OpusComboBox
    Friend WithEvents ultraComboKonto As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents ultraComboInt As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OpusDateTimePickerNullable1 As OPUS.UI.General.OpusDateTimePickerNullable
    Friend WithEvents ultraComboKontoKost As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents ultraComboKontoStart As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents _SSTabRegistrera_ChangeAmount As System.Windows.Forms.TabPage
    Friend WithEvents UltraCombo1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OpusDateTimePickerNullable2 As OPUS.UI.General.OpusDateTimePickerNullable
#End Region
    Private artValdArtikelFörs As frmRegistrera.Artikel
    Public nKvittoNr As Integer
    Private nTotal As Double
    Private nTotalMoms As Double
    ''' <summary>
    ''' Starts as False when the form is created, because Boolean fields default to False.
    ''' </summary>
    Private OngoingTransaction As Boolean
End Class
End Namespace
