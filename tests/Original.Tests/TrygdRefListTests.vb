Imports System.Reflection
Imports OPUS.Original
Imports Xunit
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

' The Norwegian refund form (frmTrygdRef): a double click on a refund code puts it among the chosen lines cut to the
' 68 characters the load puts saved lines back with, keeping the code's number; a double click on a chosen line takes it
' out again.
Public Class TrygdRefListTests

    Private Shared Sub DoubleClick(list As System.Windows.Forms.Control)
        list.GetType().GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ChosenRefundLinesAreCutAndLimitedAndCanBeTakenOut()
        Using f As New frmTrygdRef()
            f.RefLst.Items.Add(New VB6.ListBoxItem("201a    " & New String("x"c, 80), 7))
            f.RefLst.SelectedIndex = 0
            DoubleClick(f.RefLst)
            Assert.Equal(1, f.VRefLst.Items.Count)
            Assert.Equal(68, VB6.GetItemString(f.VRefLst, 0).Length)
            Assert.Equal(7, VB6.GetItemData(f.VRefLst, 0))

            DoubleClick(f.RefLst)
            Assert.Equal(2, f.VRefLst.Items.Count)

            f.VRefLst.SelectedIndex = 0
            DoubleClick(f.VRefLst)
            Assert.Equal(1, f.VRefLst.Items.Count)
        End Using
    End Sub

End Class
