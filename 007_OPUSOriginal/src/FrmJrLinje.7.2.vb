Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


    Private Sub frmJrLinje_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancel is copied out and written back unchanged, so closing is never blocked here.
        ' GrpCodeY is reset to 0 on every close.
        Dim Cancel As Short = eventArgs.Cancel
        On Error Resume Next
        GrpCodeY = 0
        eventArgs.Cancel = Cancel
    End Sub


    Private Sub lstHon_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHon.SelectedIndexChanged
        Try
            SettDeb()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.lstHon_SelectedIndexChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when chkCreateTVR2008 is checked. Yes creates a one-sided correction (tvrType -1),
    ''' No a two-sided one (tvrType -2), and Cancel does nothing and keeps the form open.
    ''' </summary>
    Private Sub CreateTVR2008()
        If chkCreateTVR2008.CheckState = CheckState.Checked Then
            Dim answer As DialogResult = UserMessage.ShowQuestionCancel("Vill du skapa enkelsidig?" & vbCrLf & "JA -> enkelsidig påverkar endast patienten" & vbCrLf & "NEJ -> dubbelsidig påverkar både patienten och försäkringskassan")
            If answer <> DialogResult.Cancel Then
                Dim journalId As Integer = 0
                Dim journalText As String = ""
                Dim tvrType As Integer = 0
                If answer = DialogResult.No Then
                    journalText = "[Rättning dubbelsidig ersättningsbegäran]"
                    tvrType = -2
                Else
                    journalText = "[Rättning ensidig ersättningsbegäran]"
                    tvrType = -1
                End If
                Dim amount As Decimal = CDec(DataKonv.IkkeNullTall(tBel.Text))
                Dim isLocked As Boolean = False
                Dim isPrinted As Boolean = False
                Dim insuranceSystem As Integer = 200807
                Dim status As String = "N"
                Dim extraAmount1 As Decimal = 0
                Dim extraAmount2 As Decimal = 0
                Dim treatmentTime As Date
                ' The treatment time is sent only when the chosen date is not today. It joins the
                ' date with the cboBehTime text and falls back to the date alone if that text does
                ' not parse.
                If dtpBehDato.Value.ToShortDateString() <> Date.Today.ToShortDateString() Then
                    If Not Date.TryParse(dtpBehDato.Value & " " & cboBehTime.Text, treatmentTime) Then
                        treatmentTime = dtpBehDato.Value
                    End If
                    journalId = OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertRecord(Nothing, Nothing, UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, Now, Nothing, 32001, journalText, isPrinted, "U", amount, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, isLocked, insuranceSystem, extraAmount2, extraAmount1, status, 0, Nothing, 0, Nothing, tvrType, treatmentTime)
                Else
                    journalId = OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertRecord(Nothing, Nothing, UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, Now, Nothing, 32001, journalText, isPrinted, "U", amount, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, isLocked, insuranceSystem, extraAmount2, extraAmount1, status, 0, Nothing, 0, Nothing, tvrType)
                End If
                ' For a two-sided correction the new row's TVRID is set to its own ID negated,
                ' e.g. ID 1234 gives -1234. A mirror row for the patient from
                ' Svensk.FinnTVRPID(-32000) is then inserted with that value as its link and the
                ' amount negated, e.g. 500 becomes -500.
                If answer = DialogResult.No Then
                    Dim reverseId As Integer = journalId * -1
                    Dim sql As String = "UPDATE Journal SET TVRID = " & CStr(reverseId) & " WHERE ID = " & CStr(journalId)
                    Dim tvrPid As Integer
                    modODBC.sqlExecute(sql, 0, True)
                    tvrPid = Svensk.FinnTVRPID(-32000)
                    journalText = "[Rättning ersättningsbegäran från patient " & OPUS.[Global].OpusGlobal.Instance().ActiveCustomer.CustomerNumber & " - " & OPUS.[Global].OpusGlobal.Instance().ActiveCustomer.DisplayedName & "]"
                    amount = CDec(CDbl(tBel.Text) * -1)
                    isLocked = False
                    isPrinted = False
                    insuranceSystem = 200807
                    tvrType = -2
                    status = "N"
                    extraAmount1 = 0
                    extraAmount2 = 0
                    OPUS.[Global].OpusGlobal.Instance().DentalWebService.InsertRecord(Nothing, Nothing, UpgradeSupport.pubWID, UpgradeSupport.pubCID, tvrPid, Now, reverseId, 32001, journalText, isPrinted, "U", amount, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, isLocked, insuranceSystem, extraAmount2, extraAmount1, status, 0, Nothing, 0, Nothing, tvrType)
                End If
                ' The form closes after either kind of correction.
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only acts under OpusLang 3. A non-empty, non-numeric amount is replaced with 0 and selected
    ''' for re-entry, and an empty amount is priced as 0 without changing the text.
    ''' </summary>
    Private Sub optFiKela_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFiKela.Click
        Try
            If UpgradeSupport.OpusLang = 3 Then
                If IsNumeric(tBel.Text) Then
                    SettFiPriser(CDbl(tBel.Text))
                ElseIf tBel.Text <> "" Then
                    tBel.Text = CStr(0)
                    SettFiPriser(CDbl(tBel.Text))
                    tBel.Focus()
                    modControl.selText(tBel)
                Else
                    SettFiPriser(0)
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJRLinje.optFiKela_Click")
        End Try
    End Sub

    Private Sub optDKdanmark_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDKdanmark.CheckedChanged
        Try
            If eventSender.Checked Then
                optDKdanmark.GetIndex(eventSender)
                ' Prices are recalculated only when a treatment row is current.
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    SettDkPriser()
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.optDKdanmark_CheckedChanged")
        End Try
    End Sub

End Class
