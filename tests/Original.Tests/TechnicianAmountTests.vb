Imports OPUS.Original
Imports Xunit

' The technician amount of a journal row (frmChangeTechnicianAmount, opened from Journal's row menu): the first OK
' dismisses the payment notice, the second takes an amount from 0 up to the full amount and closes with OK.
Public Class TechnicianAmountTests

    <Fact>
    Public Sub SecondOkTakesAnAmountWithinTheFullAmount()
        Using f As New frmChangeTechnicianAmount(100, 500, False)
            f.Show()
            f.btnOk.PerformClick()
            Assert.False(f.txtUserMessage.Visible)
            Assert.Equal(System.Windows.Forms.DialogResult.None, f.DialogResult)
            f.txtTechnicianAmount.Text = (500.0F).ToString()
            f.btnOk.PerformClick()
            Assert.Equal(System.Windows.Forms.DialogResult.OK, f.DialogResult)
            Assert.Equal(500.0F, f.TechnicianAmout)
        End Using
    End Sub

End Class
