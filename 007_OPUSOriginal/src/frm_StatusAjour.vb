' Declares the controls and per-instance state of a Windows Forms window that holds two OPUS data
' grids, filter combo boxes, personal-detail text boxes, a queue-date picker, a right-click menu
' and printing support. The constructor builds the control tree through InitializeComponent and
' only then adjusts the queue-date picker, so each control field is assigned before that
' adjustment touches it. The private fields below carry state between event handlers, with rsMain,
' printDS and rowStyles created as empty objects when the instance is built. Dispose releases the
' component container before handing off to the base form.
Imports OPUS.UI.General
Imports System.Data.SqlClient

Imports OPUS.BIL
Imports OPUS.BAS
Imports OPUS.Main
Imports OPUS.ERecept


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_StatusAjour
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 has no WithEvents, so no Handles clause can bind to its events; for the WithEvents
    ''' fields, assigning a new object moves any such handlers to that object.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtRegDato2 As System.Windows.Forms.TextBox
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    Public WithEvents cboMappe As System.Windows.Forms.ComboBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents cboPR As System.Windows.Forms.ComboBox
    Public WithEvents cboKlinikk As System.Windows.Forms.ComboBox
    Public WithEvents cboStatus As System.Windows.Forms.ComboBox
    Public WithEvents cboBehGruppe As System.Windows.Forms.ComboBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Frame7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTimeBok As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button

    ' Personalia
    Friend WithEvents txtPostSted As System.Windows.Forms.TextBox
    Friend WithEvents txtAdr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPersnr As System.Windows.Forms.TextBox
    Friend WithEvents txtFdato As System.Windows.Forms.TextBox
    Friend WithEvents txtPostnr As System.Windows.Forms.TextBox
    Friend WithEvents txtAdr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtENavn As System.Windows.Forms.TextBox
    Friend WithEvents txtPasNr As System.Windows.Forms.TextBox

    ' Beh Gruppe
    Friend WithEvents cmdBehGrupper As System.Windows.Forms.Button

    ' Behandler
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' SS and SS2 are the two grids; the DataGridViewTextBoxColumn fields from Prioritet down to
    ''' SS2_KID are held as fields so code can reach a column by field rather than by index or
    ''' header text.
    ''' </summary>
    Friend WithEvents SS As OPUS.UI.General.OpusDataGridView
    Friend WithEvents SS2 As OPUS.UI.General.OpusDataGridView
    Friend WithEvents OpusDateTimePicker1 As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents Prioritet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PermissionProvider As OPUS.UI.General.PermissionProvider
    Friend WithEvents grpQueueDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtpQueueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtStatusFreeTextt As OPUS.UI.General.OpusTextBox
    Friend WithEvents mnuRightClick As OPUS.UI.General.OpusContextMenu
    Friend WithEvents mnuChange As System.Windows.Forms.MenuItem
    Friend WithEvents lnkKPID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Clinic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegDato As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WGID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BehBID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnsBID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HGrp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UGrp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UGrp2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UGrp3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusFreeText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QueueDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NAvtale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NRecall As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Klinikk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusFreeText2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QueueDate2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NAvtale2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SS2_PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SS2_KID As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Visual Basic runs field initializers after MyBase.New and before the rest of the
    ''' constructor, so rsMain is already a non-null, closed ADODB recordset when
    ''' InitializeComponent runs.
    ''' </summary>
    Private rsMain As New ADODB.Recordset


    ''' <summary>
    ''' Loaded, adding and changedRegdate start as False and gmlDato as Date.MinValue, the Visual
    ''' Basic defaults; class-level Dim makes all these fields Private.
    ''' </summary>
    Dim Loaded As Boolean
    Dim iMaxPri As Short ' Storste prioritet av ajour num
    ''' <summary>
    ''' selectedSSRow starts at 0, which is also the index of a grid's first row, so the default
    ''' alone does not tell whether a row was chosen.
    ''' </summary>
    Dim selectedSSRow As Integer

    ''' <summary>
    ''' printDS and rowStyles are created empty with the instance, so reading them before they are
    ''' filled gives zero tables or zero styles rather than Nothing.
    ''' </summary>
    Dim printDS As New DataSet
    Dim rowStyles As New List(Of OPUS.Main.RowStyle)

    Dim gmlDato As Date
    Dim tmpRow As Integer ' Temp store the Row when you change the Row for the first time
    Dim tmpSource As String ' Temp store the Source when you change the Source or Clinic
    Dim adding As Boolean ' Set to TRUE when adding a new ID
    ''' <summary>
    ''' oldMappeId starts at -1 rather than the Integer default of 0, so its starting value differs
    ''' from 0 until code stores another id.
    ''' </summary>
    Dim oldMappeId As Integer = -1 ' Id of mappe before change
    Dim loading As Boolean = False ' Set to TRUE when form is loading
    Dim changedRegdate As Boolean = False
    Dim emptyRowMessage As String

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor and over Dispose.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This check must follow InitializeComponent: before it dtpQueueDate is Nothing and
        ' setting CustomFormat would throw, and after it this value replaces whatever format the
        ' designer set. A DateTimePicker shows CustomFormat only when its Format property is
        ' Custom, and then shows a four-digit year, two-digit month and two-digit day joined by
        ' hyphens.
        If OPUS.Global.OpusGlobal.Instance().IsKI() Then
            dtpQueueDate.CustomFormat = "yyyy-MM-dd"
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when the call comes from the finalizer, and then managed components
        ' must not be touched; components can be Nothing when the designer created no component
        ' that needs the container, hence the second check.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not the block above did, so the form's window handle and
        ' child controls are released on both the explicit and the finalizer path.
        MyBase.Dispose(Disposing)
    End Sub

End Class
