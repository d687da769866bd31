' cmdInfo_Click, moved unchanged out of frmJrLinje.12.vb (s4-forms2), waits for 032's frmMessageBox (with
' MessageBoxMessageType.Information): the window that lists the line's treatment and condition codes and hands back the
' address of the chosen one's information page, which it starts; neither the window nor any address of such a page
' stands in any file (s8).
Option Strict Off
Option Explicit On
' Re-checked s9-norsk: BC30002 Type 'OPUS.UI.Main.frmMessageBox' is not defined; the address of a code's information page still stands in no file or setting.
Imports OPUS.Data
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmJrLinje

    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click

        Dim sxList As New List(Of Tuple(Of String, String))

        ' The alternate treatment takes precedence over the main treatment for the info lookup.
        If cboAlternateTreatment.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Åtgärd", cboAlternateTreatment.SelectedValue.ToString))
        ElseIf IsNumeric(cboTreatment.SelectedValue) AndAlso cboTreatment.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Åtgärd", cboTreatment.SelectedValue.ToString))
        End If

        If cboDiagnose.SelectedValue > 0 Then
            sxList.Add(New Tuple(Of String, String)("Tillstånd", cboDiagnose.SelectedValue.ToString))
        End If

        If sxList.Count > 0 Then
            Dim f As New OPUS.UI.Main.frmMessageBox(OPUS.UI.Main.MessageBoxMessageType.Information, sxList)
            f.ShowDialog()
            ' The chosen result is started as a process, so it opens with its default handler.
            If f.Result <> "Cancel" And f.Result <> "" Then
                Process.Start(f.Result)
            End If
        End If

    End Sub

End Class
