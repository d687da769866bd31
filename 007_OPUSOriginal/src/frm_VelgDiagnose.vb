' frm_VelgDiagnose, the diagnosis chooser of its callers (frmRptFDoctorCert2, frmTrygdRef, frmIsTrygdRegning,
' frmNOTrygdSoknad, frm_NAV0807_2019, frmNOTrygdRegning, 006's remittance controls, Service.GetVelgDiagnoseForm). It hands
' the chosen diagnosis back through GLBString (the text) and GLBString2 (the ICD-10 code), which the callers clear before
' and after; a dialog closed without a choice leaves them empty.
Public Class frm_VelgDiagnose
    Inherits OPUS.UI.General.frmBase

    Private _formType As Integer

    ''' <summary>
    ''' Set by the callers before ShowDialog; 0 opens the form to show cmdSaveClose.
    ''' </summary>
    Public Property FormType() As Integer
        Get
            Return _formType
        End Get
        Set(ByVal value As Integer)
            _formType = value
            cmdSaveClose.Visible = (value = 0)
        End Set
    End Property

    ''' <summary>
    ''' Shows the dialog and gives back the chosen diagnosis text and ICD-10 code (both empty when none was chosen).
    ''' </summary>
    Public Sub ShowDialogGetIcd10Result(ByRef resultText As String, ByRef resultCode As String)
        GLBString = ""
        GLBString2 = ""
        Me.ShowDialog()
        resultText = GLBString
        resultCode = GLBString2
        GLBString = ""
        GLBString2 = ""
    End Sub

    Private Sub cmdSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveClose.Click
        GLBString = Trim(txtDiagnose.Text)
        GLBString2 = Trim(txtICD10.Text)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        GLBString = ""
        GLBString2 = ""
        Me.Close()
    End Sub
End Class
