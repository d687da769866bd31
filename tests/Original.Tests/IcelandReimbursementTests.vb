Imports OPUS.Original
Imports Xunit
Imports PatientClassIs = OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs

' The Icelandic change of reimbursement (IcelandChangeReimbursementForm): choosing a patient class sets its refund rate,
' and the insurer's share is that rate of the lesser of the charged fee and the reference amount (which its load reads).
Public Class IcelandReimbursementTests

    <Fact>
    Public Sub PatientClassGivesItsRateOfTheLesserAmount()
        Using f As New IcelandChangeReimbursementForm()
            GetType(IcelandChangeReimbursementForm).GetField("_referenceAmount", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, 8000.0)
            modIslandsk.FillcboIsRef(f.cboPatientClass)
            f.txtAmount.Text = "10000"
            For i As Integer = 0 To f.cboPatientClass.Items.Count - 1
                If CType(f.cboPatientClass.Items(i), Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData = PatientClassIs.BARN Then f.cboPatientClass.SelectedIndex = i
            Next
            Assert.Equal("75", f.txtCompensationRate.Text)
            Assert.Equal(6000.0, CDbl(f.txtSjukraCompensationAmount.Text))
            f.txtAmount.Text = "4000"
            Assert.Equal(3000.0, CDbl(f.txtSjukraCompensationAmount.Text))
        End Using
    End Sub

End Class
