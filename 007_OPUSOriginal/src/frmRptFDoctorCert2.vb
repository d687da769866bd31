' A form class that declares its controls and some state fields, builds itself in the constructor
' through InitializeComponent, and releases its component container on disposal. The shared fields
' are set up for a single default instance.
Imports OPUS.Original.BO
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General


Partial Friend Class frmRptFDoctorCert2
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Container for non-control components; Dispose releases it only when disposing managed
    ''' resources and it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive their events.
    ''' </summary>
    Private WithEvents _cmdSave_1 As OPUS.UI.General.OpusButton
    Private WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Private WithEvents chkPrint As OPUS.UI.General.OpusCheckBox
    Private WithEvents chkPrintInSwedish As OPUS.UI.General.OpusCheckBox
    Private WithEvents dtpWorkCapacityDate As OPUS.UI.General.OpusDateTimePicker
    Private WithEvents lblWorkIncapacityStart As OPUS.UI.General.OpusLabel
    Private WithEvents lblWorkIncapacityDiagnosisDate As OPUS.UI.General.OpusLabel
    Private WithEvents grpWorkCapacity As OPUS.UI.General.OpusGroupBox
    Private WithEvents txtAdditionalInfo As OPUS.UI.General.OpusTextBox
    Private WithEvents txtWorkCapacity As OPUS.UI.General.OpusTextBox
    Private WithEvents txtHandicap As OPUS.UI.General.OpusTextBox
    Private WithEvents chkRehabVocational As OPUS.UI.General.OpusCheckBox
    Private WithEvents chkRehabRefered As OPUS.UI.General.OpusCheckBox
    Private WithEvents chkRehabMedical As OPUS.UI.General.OpusCheckBox
    Private WithEvents chkRehabNotNeeded As OPUS.UI.General.OpusCheckBox
    Private WithEvents chkRehabExamination As OPUS.UI.General.OpusCheckBox
    Private WithEvents grpRehab As OPUS.UI.General.OpusGroupBox
    Private WithEvents chkAccidentSpareTime As OPUS.UI.General.OpusCheckBox
    Private WithEvents chkAccidentWork As OPUS.UI.General.OpusCheckBox
    Private WithEvents grpConcern As OPUS.UI.General.OpusGroupBox
    Private WithEvents txtEmployeer As OPUS.UI.General.OpusTextBox
    Private WithEvents txtEmployment As OPUS.UI.General.OpusTextBox
    Private WithEvents lblSSNCaption As OPUS.UI.General.OpusLabel
    Private WithEvents lblSSN As OPUS.UI.General.OpusLabel
    Private WithEvents lblName As OPUS.UI.General.OpusLabel
    Private WithEvents lblAddress As OPUS.UI.General.OpusLabel
    Private WithEvents lblZipCode As OPUS.UI.General.OpusLabel

#Region "Singleton pattern implementation"

    'The variable used to hold our new default instance
    Private Shared m_vb6FormDefInstance As frmRptFDoctorCert2
    Private Shared m_InitializingDefInstance As Boolean

#End Region

#Region " Declarations "

    Public ReportId As Integer
    Public bDontShowSave As Boolean
    ''' <summary>
    ''' Nullable, so besides True and False it can hold Nothing, an unset state distinct from False.
    ''' </summary>
    Private _showInSwedish As Boolean?
    Private _journalRowId As Integer

#End Region

    ''' <summary>
    ''' Construction does nothing beyond InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True for an explicit Dispose call and False from the finalizer, where
        ' managed objects must not be touched.
        If Disposing Then
            ' Guards against components being Nothing, which would otherwise throw
            ' NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases so the base form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
