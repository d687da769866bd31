Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The test payment file dialog (frmCreateTestFile) that the payment reader (frmAutoRead) opens through
' modTestFile.CreatePaymentFile: a creditor number of eight figures and a max record count are asked for.
Public Class AutoReadTestFileTests

    <Fact>
    Public Sub CreditorNumberOrRecordCountThatIsNoNumberIsAskedForAgain()
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim boxes As Integer = 0
        Using form As New frmCreateTestFile(), timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If f.Visible AndAlso f.GetType().FullName.Contains("MessageBox") Then boxes += 1 : f.DialogResult = DialogResult.OK : Return
                                       Next
                                   End Sub
            GetType(Form).GetMethod("OnLoad", flags).Invoke(form, {EventArgs.Empty})
            form.cboSystem.SelectedIndex = 0 ' DK: FI, the system that needs a creditor number
            Dim ok = Sub() GetType(frmCreateTestFile).GetMethod("cmdOK_Click", flags).Invoke(form, {form.cmdOK, EventArgs.Empty})
            timer.Start()
            form.txtCreditorNo.Text = "1234567A"
            ok()
            form.txtCreditorNo.Text = "12345678"
            form.txtMaxRecords.Text = ""
            ok()
            form.txtMaxRecords.Text = "25"
            ok()
            timer.Stop()
            Assert.Equal(2, boxes)
            Assert.Equal(12345678, modTestFile.lngCreateCreditorNr)
            Assert.Equal(25S, modTestFile.intCreateTop)
        End Using
    End Sub

End Class
