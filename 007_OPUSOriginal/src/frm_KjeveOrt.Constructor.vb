' Builds the frm_KjeveOrt form on top of frmBase and declares its controls as public WithEvents
' fields, so event handlers elsewhere in the partial class can bind to them with Handles clauses.
' The constructor runs the base constructor, sets IsSaved to True, and only then calls
' InitializeComponent to create the controls. Dispose releases the components container before
' handing off to the base class.
Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

    Public Sub New()
        MyBase.New()

        ' The form is marked as saved before InitializeComponent begins, so it counts as saved
        ' from the moment the controls start being built.
        IsSaved = True
        'Dette kallet er nødvendig av Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed resources are released only on an explicit Dispose call, where Disposing is
        ' True; on the finalizer path other managed objects may already be collected and must not
        ' be touched.
        If Disposing Then
            ' The Nothing check keeps Dispose from failing when no components container was
            ' created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both paths so frmBase and the underlying Form can release their
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Methods with Handles clauses on these WithEvents fields are attached and detached
    ''' automatically whenever a field is reassigned.
    ''' </summary>
    Public WithEvents cmdSave2 As OPUS.UI.General.OpusButton
    Public WithEvents cmdNew As OPUS.UI.General.OpusButton
    Public WithEvents cmdSave As OPUS.UI.General.OpusButton
    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdPrintKasus As OPUS.UI.General.OpusButton
    Public WithEvents cmdOverfor2 As OPUS.UI.General.OpusButton
    Public WithEvents cmdKasus_TLTekster As OPUS.UI.General.OpusButton
    Public WithEvents cmdKasus_TilbakemeldF As OPUS.UI.General.OpusButton
    Public WithEvents cmdKasus_Tilbakemeld As OPUS.UI.General.OpusButton
    Public WithEvents cmdKasus_Tekster As OPUS.UI.General.OpusButton
    Public WithEvents cmdOverfor As OPUS.UI.General.OpusButton
    Public WithEvents cmdKasus_Standard As OPUS.UI.General.OpusButton
    Public WithEvents cmdKasus_Analyse As OPUS.UI.General.OpusButton
    ''' <summary>
    ''' Names with a leading underscore and a numeric suffix, such as _cboDato_0 to _cboDato_2, form
    ''' numbered sets, but the number is only part of the name and no array ties them together here.
    ''' </summary>
    Public WithEvents _cboDato_0 As OPUS.UI.General.OpusComboBox
    Public WithEvents _txtKasus_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _txtKasus_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' The two tab pages use the framework TabPage type directly, while the other controls are
    ''' OPUS.UI.General types.
    ''' </summary>
    Public WithEvents _ssTab_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _cboDato_1 As OPUS.UI.General.OpusComboBox
    Public WithEvents _chkKlinisk_Ovf_17 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _txtKlinisk1_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame15 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _chkKlinisk_Ovf_18 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _txtKlinisk1_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents Frame14 As OPUS.UI.General.OpusGroupBox
    Public WithEvents cmdKlinisk1_HentTekst As OPUS.UI.General.OpusButton
    Public WithEvents Label56 As OPUS.UI.General.OpusLabel
    Public WithEvents _ssTab_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents OILabel As OPUS.UI.General.OpusLabel
    Public WithEvents _cboDato_2 As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Plass_5 As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Plass_4 As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Plass_3 As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Plass_2 As OPUS.UI.General.OpusComboBox
    Public WithEvents txtKlinisk_KryssSaks As OPUS.UI.General.OpusTextBox
    ''' <summary>
    ''' _txtKlinisk_0 to _txtKlinisk_5 share the suffixes 0 through 5 with _cboKlinisk_Plass_0 to
    ''' _cboKlinisk_Plass_5.
    ''' </summary>
    Public WithEvents _txtKlinisk_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtKlinisk_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtKlinisk_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtKlinisk_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtKlinisk_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtKlinisk_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents _cboKlinisk_Overbitt_0 As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Overbitt_1 As OPUS.UI.General.OpusComboBox
    Public WithEvents cboKlinisk_KryssSaks As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Plass_0 As OPUS.UI.General.OpusComboBox
    Public WithEvents _cboKlinisk_Plass_1 As OPUS.UI.General.OpusComboBox
    Public WithEvents cboKlinisk_Leppe As OPUS.UI.General.OpusComboBox
    Public WithEvents cboKlinisk_Puste As OPUS.UI.General.OpusComboBox
    Public WithEvents _chkKlinisk_Ovf_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKlinisk_Ovf_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKlinisk_Ovf_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKlinisk_Ovf_3 As OPUS.UI.General.OpusCheckBox
End Class
