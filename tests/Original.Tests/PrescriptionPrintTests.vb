Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The prescription's print button (Reseptutskrift.cmdPrint -> Print), as the main window's prescription screen opens it
' (Service.GetPrescriptionForm), in Sweden: with no medicine chosen (IsMedChosen) it warns and prints nothing; with the
' first prescription's medicine it goes on to print, whose run ends at the computer's printer settings (the server).
Public Class PrescriptionPrintTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    <Fact>
    Public Sub PrintWarnsWithoutAMedicineAndPrintsTheChosenOne()
        Using r As New Reseptutskrift()
            Dim click = GetType(Reseptutskrift).GetMethod("cmdPrint_Click", Flags) ' the button's handler (it is enabled once a prescription is loaded)
            GetType(Reseptutskrift).GetField("_opusDbCountry", Flags).SetValue(r, OPUS.Main.OpusCountry.Sweden) ' the login's country
            CType(GetType(Reseptutskrift).GetProperty("cmdSave", Flags).GetValue(r), Control).Enabled = False ' nothing unsaved
            Dim none = Messages(Sub() click.Invoke(r, {r, EventArgs.Empty}))
            Dim prescr1 = GetType(Reseptutskrift).GetField("_prescr1", Flags).GetValue(r)
            prescr1.GetType().GetField("Name_Renamed").SetValue(prescr1, "Amoxicillin")
            Dim chosen = Messages(Sub() click.Invoke(r, {r, EventArgs.Empty}))
            Assert.Equal({"strSelectMedicin"}, none)
            Assert.Single(chosen)
            Assert.Contains("You are not logged in.", chosen(0))
        End Using
    End Sub

    ' Runs the action while each message box it opens is closed again and its text kept.
    Private Shared Function Messages(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If text IsNot Nothing Then seen.Add(CStr(text.GetValue(f))) : f.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return seen
    End Function

End Class
