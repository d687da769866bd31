Partial Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents chkPrint As OPUS.UI.General.OpusCheckBox
	Public WithEvents _cmdSave_1 As OPUS.UI.General.OpusButton
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents _chkMed_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMed_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMed_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMed_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMedUse_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMedUse_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMedUse_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkSoc_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkSoc_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkSoc_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_4 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_5 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkOdont_6 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkTreat_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkTreat_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkTreat_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkGenCond_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkGenCond_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkAttitude_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkAttitude_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkAttitude_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkCommunic_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkCommunic_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkCommunic_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkAttitude_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents lblMed As OPUS.UI.General.OpusLabel
    Public WithEvents lblMedUse As OPUS.UI.General.OpusLabel
    Public WithEvents lblSoc As OPUS.UI.General.OpusLabel
    Public WithEvents lblOdont As OPUS.UI.General.OpusLabel
    Public WithEvents lblTreat As OPUS.UI.General.OpusLabel
    Public WithEvents lblGenCond As OPUS.UI.General.OpusLabel
    Public WithEvents lblAttitude As OPUS.UI.General.OpusLabel
    Public WithEvents lblCommunic As OPUS.UI.General.OpusLabel
    Public WithEvents fraAnamese As OPUS.UI.General.OpusPanel
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _chkMuscle_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkMuscle_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkBidForhold_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkBidForhold_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkParod_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkParod_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkParod_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkParod_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKaries_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKaries_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKaries_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkTreatLevel_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkTreatLevel_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkHygiene_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkHygiene_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkArea_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkArea_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkArea_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkHygiene_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkTreatLevel_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkPatolog_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkPatolog_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents lblMuscle As OPUS.UI.General.OpusLabel
    Public WithEvents lblBidForhold As OPUS.UI.General.OpusLabel
    Public WithEvents lblParod As OPUS.UI.General.OpusLabel
    Public WithEvents lblKaries As OPUS.UI.General.OpusLabel
    Public WithEvents lblArea As OPUS.UI.General.OpusLabel
End Class
