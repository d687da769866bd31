Imports System.Reflection
Imports OPUS.Original
Imports Xunit
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

' The Norwegian refund form (frmTrygdRef): a double click on a refund code puts it among the chosen lines cut to the
' 68 characters the load puts saved lines back with, keeping the code's number; a double click on a chosen line takes it
' out again.
Public Class TrygdRefListTests

    Private Shared Sub Raise(form As Object, handler As String)
        form.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {form, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ChosenRefundLinesAreCutAndLimitedAndCanBeTakenOut()
        Using f As New frmTrygdRef()
            f.RefLst.Items.Add(New VB6.ListBoxItem("201a    " & New String("x"c, 80), 7))
            f.RefLst.SelectedIndex = 0
            Raise(f, "RefLst_DoubleClick")
            Assert.Equal(1, f.VRefLst.Items.Count)
            Assert.Equal(68, VB6.GetItemString(f.VRefLst, 0).Length)
            Assert.Equal(7, VB6.GetItemData(f.VRefLst, 0))

            Raise(f, "RefLst_DoubleClick")
            Assert.Equal(2, f.VRefLst.Items.Count)

            f.VRefLst.SelectedIndex = 0
            Raise(f, "VRefLst_DoubleClick")
            Assert.Equal(1, f.VRefLst.Items.Count)
        End Using
    End Sub

End Class
