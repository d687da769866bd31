' A Windows Forms partial class that holds a form's state fields, two simple properties, its
' designer-declared controls, its disposal and its constructor. The constructor stores the
' selected tooth-surface indices and builds the controls. It then adjusts a few of them. When
' either optional flag is set, it opens a SQL transaction, hands it to the file controller and
' asks the controller to add files, all before the form is shown.
Imports Rallavik.BusinessLogic
Imports OPUS.BusinessLogic.Queries
Imports OPUS.UI.General
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.Entities
Imports Rallavik.BusinessLogic.Services
Imports OPUS.BusinessLogic.Controllers
Imports Opus.Global.Security
Imports System.Windows.Forms

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private WithEvents grpExaminationPurpose As OPUS.UI.General.OpusGroupBox
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' Behandlers takstambetjeningsnummer
    ''' </summary>
    Public Property Treatment() As Guid
        Get
            ' Plain accessor over _treatment with no validation, so any Guid, including
            ' Guid.Empty, is accepted.
            Return _treatment
        End Get
        Set(ByVal Value As Guid)
            _treatment = Value
        End Set
    End Property

    ''' <summary>
    ''' No range check is made, so zero or negative counts are stored as given.
    ''' </summary>
    Public Property NumberOfTreatments() As Integer
        Get
            Return _nbrOftreatments
        End Get
        Set(ByVal Value As Integer)
            _nbrOftreatments = Value
        End Set
    End Property

    Private _allowDeleteTextInTextbox As Boolean = True
    Private _tempText As String = ""
    Private sv3ConnectableUsItems As New List(Of String)
    Dim _rowSelected As Boolean = False
    ''' <summary>
    ''' Field initializers such as this one run right after MyBase.New and before the rest of the
    ''' constructor body.
    ''' </summary>
    Private _opusSetting As New OPUS.Global.OpusSetting(False)
    Private _insuranceSystem As Integer = 0
    Private _seTvr2008ConditionsText As String = ""
    Friend Tn As Integer = 0

    Public BuildText As Boolean = False

    ''' <summary>
    ''' Liste med filer som avventer behandling
    ''' </summary>
    Dim _files As New List(Of FileData)
    ''' <summary>
    ''' Created by a field initializer, so it already exists when the constructor calls
    ''' UsingStreamingAccess and AddFiles; WithEvents lets this form handle its events.
    ''' </summary>
    Private WithEvents fileController As New FileController


    ''' <summary>
    ''' Dispose the form.
    ''' </summary>
    ''' <param name="Disposing">True if disposing.</param>
    ''' <remarks>
    ''' Required by the Windows Form Designer.
    ''' </remarks>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit dispose; the base Dispose is called
        ' in both cases.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)

    End Sub

    Public WithEvents framePreDef As System.Windows.Forms.GroupBox
    Public WithEvents _chk_3 As System.Windows.Forms.CheckBox
    Public WithEvents cboBehTime As System.Windows.Forms.ComboBox
    Public WithEvents cmdFinnBehTid As OPUS.UI.General.OpusButton
    Public WithEvents chkFrikort As System.Windows.Forms.CheckBox
    Public WithEvents chkDirekte As System.Windows.Forms.CheckBox
    Public WithEvents chkTilleggSpesialist As System.Windows.Forms.CheckBox
    Public WithEvents cboTimeTillegg As System.Windows.Forms.ComboBox
    Public WithEvents cmdFinnRefTakst As OPUS.UI.General.OpusButton
    Public WithEvents chkNoArbTid As System.Windows.Forms.CheckBox
    Public WithEvents Line12 As System.Windows.Forms.Label
    Public WithEvents Line11 As System.Windows.Forms.Label
    Public WithEvents Line10 As System.Windows.Forms.Label
    Public WithEvents Line8 As System.Windows.Forms.Label
    Public WithEvents Line9 As System.Windows.Forms.Label
    Public WithEvents Line6 As System.Windows.Forms.Label
    Public WithEvents Line5 As System.Windows.Forms.Label
    Public WithEvents Line4 As System.Windows.Forms.Label
    Public WithEvents Line3 As System.Windows.Forms.Label
    Public WithEvents lblHonTekst As System.Windows.Forms.Label
    Public WithEvents lblHon As System.Windows.Forms.Label
    Public WithEvents lblEgenTekst As System.Windows.Forms.Label
    Public WithEvents lblRef As System.Windows.Forms.Label
    Public WithEvents lblRefTakstTekst As System.Windows.Forms.Label
    Public WithEvents Line2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Base constructor. Disse argumentene er strengt nødvendige.
    ''' </summary>
    Public Sub New(ByVal arrSelectedToothSurfaceIndex As Integer(), Optional ByVal addFilesToRemittance As Boolean = False, Optional ByVal addFilesToKjeveortopediskAvtale As Boolean = False)
        ' Must come first so the base form is built and the field initializers have run before
        ' anything below touches them.
        MyBase.New()

        ' The array reference is stored as passed, with no null check.
        _arrSelectedToothSurfaceIndex = arrSelectedToothSurfaceIndex

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs after InitializeComponent because the controls do not exist before it, and this
        ' replaces whatever position the designer set.
        btnReportDeflection.Location = New Point(5, 537)
        ' The cast to ListControl sets DisplayMember, so each item in cboTn is shown by its
        ' Displayedname member.
        CType(cboTn, ListControl).DisplayMember = "Displayedname"
        cmdAddFile.Visible = True


        ' An integrated-security transaction is started when the file controller uses streaming
        ' access; otherwise the standard transaction is started.
        If addFilesToRemittance Then
            'So in these instances a file can be added to the treatment entry from the file service queue.
            If fileController.UsingStreamingAccess() Then
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransactionIntegratedSecurity()
            Else
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransaction()
            End If
            ' The transaction context has to be set before AddFiles so that the files are added
            ' within this transaction.
            fileController.SetTransactionContext(_sqlTransaction)

            fileController.AddFiles()
        End If

        ' Repeats the same transaction-and-add sequence, driven by the second flag and independent
        ' of the first.
        If addFilesToKjeveortopediskAvtale Then
            'So in these instances a file can be added to the treatment entry from the file service queue.
            If fileController.UsingStreamingAccess() Then
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransactionIntegratedSecurity()
            Else
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransaction()
            End If
            fileController.SetTransactionContext(_sqlTransaction)

            fileController.AddFiles()
        End If

    End Sub

End Class
