' Declares the designer half of a partial form derived from frmBase. The constructor calls
' InitializeComponent, Dispose releases the component container, and the fields hold the form's
' controls plus its per-instance state. Most controls are Public or Friend WithEvents fields, so
' other code can reach them and the class can handle their events with Handles clauses. Each
' control field is Nothing until InitializeComponent assigns it, so the constructor must run that
' call before any control is touched.
Partial Friend Class frm_KjOrtBehAvtale
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Child components are released only on an explicit Dispose call, where Disposing is True;
        ' on the finalizer path they may already be collected, so only the base class cleans up.
        If Disposing Then
            ' The container stays Nothing when no component was added to it, so it is checked
            ' before use.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base class dispose runs on both paths and after the container, so frmBase can free
        ' its own resources.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdKunAvtale As OPUS.UI.General.OpusButton
    Public WithEvents cmdTilsagn As OPUS.UI.General.OpusButton
    Public WithEvents chkFaktura As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkBetplan As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkTermin1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents chkSSN As OPUS.UI.General.OpusCheckBox
	Public WithEvents tStonadTidligere As OPUS.UI.General.OpusTextBox
	Public WithEvents chkTillegg As OPUS.UI.General.OpusCheckBox
	Public WithEvents tTilleggBelop As OPUS.UI.General.OpusTextBox
	Public WithEvents chkTilsagn As OPUS.UI.General.OpusCheckBox
	Public WithEvents tTilsagnBelop As OPUS.UI.General.OpusTextBox
    Public WithEvents cboTilsagnDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboTilleggDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Line2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label22 As OPUS.UI.General.OpusLabel
    Public WithEvents Label21 As OPUS.UI.General.OpusLabel
    Public WithEvents Label20 As OPUS.UI.General.OpusLabel
	Public WithEvents Label19 As OPUS.UI.General.OpusLabel
	Public WithEvents Label8 As OPUS.UI.General.OpusLabel
	Public WithEvents fraTilsagn As OPUS.UI.General.OpusGroupBox
	Public WithEvents tRegnHon As OPUS.UI.General.OpusTextBox
	Public WithEvents cmdHentTekst As OPUS.UI.General.OpusButton
	Public WithEvents Diagnose As OPUS.UI.General.OpusTextBox
	Public WithEvents BehPlan As OPUS.UI.General.OpusTextBox
	Public WithEvents BehTid As OPUS.UI.General.OpusTextBox
    Public WithEvents _optBeløp_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optBeløp_1 As OPUS.UI.General.OpusRadioButton

    Friend WithEvents PrintID As OPUS.UI.General.OpusTextBox
    Friend WithEvents PasnrL As OPUS.UI.General.OpusLabel
    Friend WithEvents PasnavnL As OPUS.UI.General.OpusLabel
    Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ds As System.Data.DataSet
    Friend WithEvents dgvTermins As OPUS.UI.General.OpusDataGridView
#End Region 

    ''' <summary>
    ''' Shared, so one value exists for the whole form type rather than one per open instance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frm_KjOrtBehAvtale
    Private Shared m_InitializingDefInstance As Boolean

    Private bDisable As Boolean
	Public ID As Integer
	Public strHead As String
	Public strBottom As String
    Private rs As ADODB.Recordset
    Private Loaded As Boolean


    Private FaktNr As Integer
    Dim strText As String

    Dim m_DirekteOppgjor As Boolean
    Dim arrGrid1 As OPUS.Rome.Service.OPUSXarrayDB
    ''' <summary>
    ''' Stays Nothing until an array is assigned or ReDim'd, so its bounds cannot be read before
    ''' then.
    ''' </summary>
    Dim jLinjer() As Long
    Dim SpesTekst As String = ""

End Class
