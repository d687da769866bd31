Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The reminder-fee dialogs of the payment screen: what the user picks becomes the module flags the reminder run reads.
Public Class ReminderFeeFormTests

    Private Shared Sub Click(form As Object, handler As String)
        form.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {form, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub FeeChoicePerReminderAsksEachTimeAndUsesTheFee()
        Using f As New PurreGebyr()
            f.EnkeltOpt.Checked = True
            REGNSKAP.GlbPurrAvbrutt = -1
            Click(f, "OKPB_Click")
        End Using
        Assert.Equal(CShort(-1), REGNSKAP.GlbSpmHverGang)
        Assert.Equal(CShort(-1), REGNSKAP.GlbBrukPurregebyr)
        Assert.Equal(CShort(0), REGNSKAP.GlbPurrAvbrutt)
    End Sub

    <Fact>
    Public Sub SingleReminderFeeIsTakenFromTheTextBox()
        Using f As New PurrEnkeltGebyr()
            f.tGebyr.Text = "35"
            Click(f, "OKPB_Click")
        End Using
        Assert.Equal(CShort(35), REGNSKAP.GlbGebyr)
    End Sub

    ' An emptied fee box is refused: OK leaves the fee as it was and keeps the dialog on the box.
    <Fact>
    Public Sub EmptyFeeIsRefusedAndKeepsTheFee()
        REGNSKAP.GlbGebyr = 25
        Using f As New PurrEnkeltGebyr()
            f.tGebyr.Text = ""
            Click(f, "OKPB_Click")
        End Using
        Assert.Equal(CShort(25), REGNSKAP.GlbGebyr)
    End Sub

End Class
