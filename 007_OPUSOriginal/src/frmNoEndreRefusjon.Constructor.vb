' Declares the controls and private state of a form derived from frmBase, releases the designer
' component container when the form is disposed, and calls InitializeComponent when an instance is
' constructed. The price-type radio buttons and labels are separate fields distinguished by a
' numeric suffix, so code uses each one by its own name rather than by index.
Imports VB = Microsoft.VisualBasic
Imports OPUS.UI.General
Imports OPUS.Rome
Imports Opus.Common.BusinessLogic

Partial Friend Class frmNoEndreRefusjon
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents DatoL As OPUS.UI.General.OpusLabel
    Public WithEvents lblJrTekst As OPUS.UI.General.OpusLabel
    Public WithEvents lDato As OPUS.UI.General.OpusLabel
    Public WithEvents fraJr As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtPat As OPUS.UI.General.OpusTextBox
    Public WithEvents _optPriceType_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents lstHon As OPUS.UI.General.OpusListBox
    Public WithEvents _optPriceType_4 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optPriceType_3 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optPriceType_2 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optPriceType_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _lbl_2 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPriceType_0 As OPUS.UI.General.OpusLabel
    Public WithEvents lblDKdanmark As OPUS.UI.General.OpusLabel
    Public WithEvents lblDKSFU As OPUS.UI.General.OpusLabel
    Public WithEvents lblPat As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPriceType_4 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPriceType_3 As OPUS.UI.General.OpusLabel

    ''' <summary>
    ''' Disposes the components container only on an explicit Dispose call and only when it exists,
    ''' then always calls the base class so frmBase's own cleanup still runs.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
#End Region

#Region "Variable"

    ''' <summary>
    ''' Public fields, so code outside the form can set or read them; they start at 0 and an empty
    ''' string.
    ''' </summary>
    Public Dekningstype As Integer = 0
    Public GrpMain As String = ""

    ''' <summary>
    ''' Per-instance Double amounts; each starts at 0 until assigned.
    ''' </summary>
    Private m_lNoOffHonL As Double
    Private m_lNoOffHonM As Double
    Private m_lNoOffHonH As Double
    Private m_lNoOffHonE As Double
    Private m_lNoOffTimeHon As Double
    Private m_lNoOffRef As Double

    Private m_lNoRefSatsOrto As Integer
    Private m_bFrikort As Boolean

    Private m_bFaktKont As Boolean
    Private m_lHon As Double

    ''' <summary>
    ''' Recordset reference kept at form level; it stays Nothing until assigned.
    ''' </summary>
    Private rsTref As ADODB.Recordset

#End Region

    ''' <summary>
    ''' Calls InitializeComponent; until it runs, the WithEvents control fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
