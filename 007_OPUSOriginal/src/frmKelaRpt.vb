' Declares the controls and per-instance state of a partial form that derives from frmBase, plus
' its construction and disposal. Controls are only declared here, and the constructor's call to
' InitializeComponent must create them before any use. WithEvents on a field lets Handles clauses
' elsewhere in the class bind to that control's events. The state fields have defined start values
' that hold until other code assigns them. Dispose releases the components container before the
' base form's own cleanup.
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Validation
Imports OPUS.General
Imports OPUS.[Global]
Imports OPUS.UI.General

Partial Friend Class frmKelaRpt

  Inherits frmBase

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Public ToolTip1 As System.Windows.Forms.ToolTip
  ''' <summary>
  ''' Public WithEvents control fields can be reached from outside the form, and events bound with
  ''' Handles follow whatever control is assigned to the field.
  ''' </summary>
  Public WithEvents cboBeh As OPUS.UI.General.OpusComboBox
  Public WithEvents txtUSComp As OPUS.UI.General.OpusTextBox
  Public WithEvents chkPrintInSwedish As OPUS.UI.General.OpusCheckBox
  Public WithEvents chkPrint As OPUS.UI.General.OpusCheckBox
  Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
  Public WithEvents cmdOK As OPUS.UI.General.OpusButton
  Public WithEvents txtSumCompensationMesures As OPUS.UI.General.OpusTextBox
  Public WithEvents txtVisitComp As OPUS.UI.General.OpusTextBox
  Public WithEvents txtSumCostMesures As OPUS.UI.General.OpusTextBox
  Public WithEvents _txtExcess_0 As OPUS.UI.General.OpusTextBox
  Public WithEvents _txtInsurenceSum_0 As OPUS.UI.General.OpusTextBox
  Public WithEvents _txtTotalCost_0 As OPUS.UI.General.OpusTextBox
  Public WithEvents _txtPersNumber_0 As OPUS.UI.General.OpusTextBox
  Public WithEvents _chkTreatment_3 As OPUS.UI.General.OpusCheckBox
  Public WithEvents chkFrontvetaran As OPUS.UI.General.OpusCheckBox
  Public WithEvents _chkTreatment_4 As OPUS.UI.General.OpusCheckBox
  Public WithEvents _chkTreatment_6 As OPUS.UI.General.OpusCheckBox
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OpusPanel2 As OPUS.UI.General.OpusPanel
  Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OpusRichTextBox1 As OPUS.UI.General.OpusRichTextBox
  Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents RegisteredDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColumnTreatedDate As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents TreatmentCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents RowTextDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ToothNumberDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ToothSurfaceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents FeeAmountDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents KelaFeeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents PatientAmountDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ValidationResultDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents RowIdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents tblpYesNo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents chkConfirmationDisesase As System.Windows.Forms.CheckBox

  ''' <summary>
  ''' The New initializer makes this start as an empty list rather than Nothing, but its public
  ''' setter allows replacement.
  ''' </summary>
  Public Property JournalRowIds As New List(Of Integer)

  Public objKelaTvr As clsKelaTVR
  ''' <summary>
  ''' Starts True, so the form counts as canceled unless code sets it to False.
  ''' </summary>
  Public bCanceled As Boolean = True

  Private lngID As Integer
  Private intTypeOfForm As Short
  Private bPrintOut As Boolean
  Private bInsurance As Boolean
  ''' <summary>
  ''' bLoading starts True and bLoaded starts False, giving the state before loading.
  ''' </summary>
  Private bLoading As Boolean = True
  Private bLoaded As Boolean = False

  ''' <summary>
  ''' Both settings fields stay Nothing until assigned.
  ''' </summary>
  Private _opusSettings As OpusSetting = Nothing
  Private _recordSettings As GroupSetting = Nothing

  ''' <summary>
  ''' ReadOnly fixes the reference for the form's lifetime: there is one collection per instance,
  ''' and its contents can still change.
  ''' </summary>
  Private ReadOnly _invoicedRows As KelaInvoicedRowCollection = New KelaInvoicedRowCollection()

  ''' <summary>
  ''' InitializeComponent must run here so the declared controls exist before other code uses them.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
    ' Managed components are released only on an explicit Dispose call, not during finalization.
    If Disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    ' This runs in both cases, so the base form always gets its own cleanup.
    MyBase.Dispose(Disposing)
  End Sub

End Class
