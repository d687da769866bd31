' Declares, as part of the FKassen form that inherits frmBase, the form's buttons, check boxes,
' combo boxes, radio buttons, text boxes, labels, group boxes, a date picker and one tab page as
' public fields. Each field is declared WithEvents, so any code that holds the form can reach the
' control, and methods with a Handles clause naming the field receive its events. Assigning a new
' control to one of these fields moves those handlers to the new instance. The file holds no logic
' and no state other than these control references.
Partial Friend Class FKassen
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Every field stays Nothing until something assigns a control to it, so touching a member
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Public WithEvents chkUtskrift As OPUS.UI.General.OpusCheckBox
    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdDebiter As OPUS.UI.General.OpusButton
    Public WithEvents cboFordelning As OPUS.UI.General.OpusComboBox
    Public WithEvents Frame12 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _optTVRType_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optTVRType_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents Frame13 As OPUS.UI.General.OpusGroupBox
    ''' <summary>
    ''' Despite the lbl prefix, these two fields are OpusTextBox instances, so code must use text
    ''' box members on them rather than label members.
    ''' </summary>
    Public WithEvents lblClinicNoData As OPUS.UI.General.OpusTextBox
    Public WithEvents lblLevNoData As OPUS.UI.General.OpusTextBox
    Public WithEvents _tSkattOrg_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _tchkSkattOrg_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtBehandlandeTL_Hy As OPUS.UI.General.OpusTextBox
    Public WithEvents _tNavn_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _tAdr1_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _tPost_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _tSted_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents lblClinicNo As OPUS.UI.General.OpusLabel
    Public WithEvents lblLevNo As OPUS.UI.General.OpusLabel
    Public WithEvents Label31 As OPUS.UI.General.OpusLabel
    Public WithEvents _Frame4_1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents cboFHPNo As OPUS.UI.General.OpusComboBox
    Public WithEvents _chkRem_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkRem_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _pRem_text_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _chkGeneral_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkGeneral_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkGeneral_0 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _txtAb_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtAb_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _chkEUESS_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkKonvPas_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkForProv_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtInKarens As OPUS.UI.General.OpusTextBox
    Public WithEvents txtSenasteRaknDatum As OPUS.UI.General.OpusTextBox
    ''' <summary>
    ''' Despite the cbo prefix, cboStart is a date-time picker rather than a combo box, so it has no
    ''' item list to select from.
    ''' </summary>
    Public WithEvents cboStart As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents _Label6_1 As OPUS.UI.General.OpusLabel
    Public WithEvents lblFHPNo As OPUS.UI.General.OpusLabel
    Public WithEvents _lblAb_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblAb_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label3_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label5_1 As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' These two fields are OpusLabel instances even though their names suggest lines, so only
    ''' label members are available on them.
    ''' </summary>
    Public WithEvents _Line1_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _Line2_1 As OPUS.UI.General.OpusLabel
    Public WithEvents Label39 As OPUS.UI.General.OpusLabel
    Public WithEvents Label40 As OPUS.UI.General.OpusLabel
    Public WithEvents _Frame6_1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _pNavn_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _pPersonnr_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _pFKLand_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Label7_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _Label8_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _Frame5_1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _Frame1_1 As OPUS.UI.General.OpusGroupBox
    ''' <summary>
    ''' This field is a plain WinForms TabPage rather than an Opus wrapper, and it is shown only
    ''' once it has been added to a TabControl's TabPages collection.
    ''' </summary>
    Public WithEvents __SSTab1_1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _Text28_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _dOpplysninger_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Frame8_1 As OPUS.UI.General.OpusGroupBox
    ''' <summary>
    ''' These numbered fields are separate variables rather than an array, so any code that works
    ''' through them one by one has to name each field.
    ''' </summary>
    Public WithEvents _P_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _P_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _P_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _P_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _FK1_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _FK2_0 As OPUS.UI.General.OpusTextBox
    Public WithEvents _FK2_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents _FK2_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents _FK2_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents _FK2_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents _Label10_2 As OPUS.UI.General.OpusLabel
#End Region
End Class
