Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The Swedish claim window (FKassen): its remittance boxes 0 and 1 exclude each other, and the box the user clicks is
' the one kept. The window is taken without its constructor (that one reads the settings of a logged-in session).
Public Class SwedishClaimFormTests

    <Fact>
    Public Sub ClickedRemittanceBoxIsKeptAndTheOtherUnticked()
        Dim f = CType(FormatterServices.GetUninitializedObject(GetType(FKassen)), FKassen)
        Dim boxes As New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray()
        Dim box0 As New CheckBox(), box1 As New CheckBox()
        boxes.SetIndex(box0, 0S)
        boxes.SetIndex(box1, 1S)
        f.chkRem = boxes
        Dim click = Sub(box As CheckBox) GetType(CheckBox).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
        click(box0)
        click(box1)
        Assert.Equal(CheckState.Checked, box1.CheckState)
        Assert.Equal(CheckState.Unchecked, box0.CheckState)
        click(box0)
        Assert.Equal(CheckState.Checked, box0.CheckState)
        Assert.Equal(CheckState.Unchecked, box1.CheckState)
    End Sub

End Class
