Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The HELFO claim window (frmNOTrygdRegning): it opens as its opener (Norsk.HelfoStartOppgjorRegning) builds it, and its
' claim takes only the lines left in it: a line double-clicked out (OppdaterIkkeTaMed) is not claimed, and a claim with
' no line left, or with a ticked decision without its date, is not saved (Stopp, which OK asks first).
Public Class NorskClaimTests

    ' Runs the action while a timer reads and closes the boxes the program shows (its own error messages).
    Private Shared Function ClosingMessages(action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using closer As New Timer With {.Interval = 300}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                            If text IsNot Nothing Then
                                                shown.Add(CStr(text.GetValue(f)))
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            action()
        End Using
        Return shown
    End Function

    Private Shared Function Invoke(frm As frmNOTrygdRegning, name As String, ParamArray args() As Object) As Object
        Return GetType(frmNOTrygdRegning).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, args)
    End Function

    ' Without the server there is no patient: the window is built with its controls and its load stops at the patient's
    ' data (the program's own error box naming the load).
    <Fact>
    Public Sub ClaimWindowOpensAsItsOpenerBuildsIt()
        Using frm As New frmNOTrygdRegning
            frm.InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2020
            frm.TaMedLinjer = Norsk.LinjeTyper.Tilbakefort
            frm.DirekteOppgjor = True
            frm.BID = 0
            Dim shown = ClosingMessages(Sub() frm.Show())
            Assert.Equal("Oppgjør HELFO", frm.Text)
            Assert.NotNull(frm.optType08(20))
            Assert.Single(shown)
            Assert.Contains("frmTrygdRegning.Load", shown(0))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyTheLinesLeftInTheClaimAreClaimed()
        Using frm As New frmNOTrygdRegning
            Dim grid As New OPUS.Rome.Service.OPUSXarrayDB
            grid.ReDim(0, 0, 0, 12)
            grid.AppendRows() : grid.AppendRows()
            grid(0, 0) = 11 : grid(0, 1) = "+"
            grid(1, 0) = 12 : grid(1, 1) = "+"
            GetType(frmNOTrygdRegning).GetField("arrGrid", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, grid)
            Dim leftOut As New Collection
            GetType(frmNOTrygdRegning).GetField("m_IkkeTaMed", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, leftOut)

            ' One line out: the other is claimed; taking the same line out twice changes nothing.
            Invoke(frm, "OppdaterIkkeTaMed", 11, True)
            Invoke(frm, "OppdaterIkkeTaMed", 11, True)
            Assert.Equal(1, leftOut.Count)
            Assert.False(CBool(Invoke(frm, "Stopp")))

            ' Both out: nothing is left to claim.
            Invoke(frm, "OppdaterIkkeTaMed", 12, True)
            Dim shown As New List(Of String)
            Dim stopped As Boolean
            shown = ClosingMessages(Sub() stopped = CBool(Invoke(frm, "Stopp")))
            Assert.True(stopped)
            Assert.Contains(shown, Function(m) m.Contains("Minst 1 linje"))

            ' A line back in: the claim may be saved, unless a ticked decision has no date.
            Invoke(frm, "OppdaterIkkeTaMed", 12, False)
            Assert.False(CBool(Invoke(frm, "Stopp")))
            frm.chkVedtakTilsagn.Checked = True
            frm.cboDatoVedtakTilsagn.Value = Nothing
            shown = ClosingMessages(Sub() stopped = CBool(Invoke(frm, "Stopp")))
            Assert.True(stopped)
            Assert.Contains(shown, Function(m) m.Contains("forhåndstilsagn"))
        End Using
    End Sub

End Class
