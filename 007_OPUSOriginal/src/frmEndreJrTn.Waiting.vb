' Left out: OKPB_Click, moved unchanged out of frmEndreJrTn.vb, waits for SnomedCTStat (the SNOMED statistics of a saved
' row), which stands nowhere in this branch; Journal's pieces (issue 37) call it too (s8; the load came back).
Option Strict Off
Option Explicit On
' Left out: frmEndreJrTn's members moved unchanged; they wait for: 'FillcboISO3950Sites' is not a member of 'JOURNAL1' (the Load),
' Type 'SnomedCTStat' is not defined (OKPB_Click; stands nowhere).
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmEndreJrTn

    Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        On Error GoTo Feil
        Dim Side As Short
        Dim intToothNum As Short
        Dim bFL1, bFL2 As Boolean

        ' Entries that are already paid are only blocked when OpusLang is 0 and Utg1 is not 4.
        If UpgradeSupport.OpusLang = 0 Then
            If UpgradeSupport.objNet.Utg1 <> 4 Then
                If JrLinjeBetalt(objJr.rs.Fields("ID").Value) Then
                    OPUS.UI.General.UserMessage.ShowInformation("Denne linjen tilhører en kvittering/faktura og kan ikke lenger endres.")
                    Exit Sub
                End If
            End If
        End If

        If DataKonv.IkkeNullTall(objJr.rs.Fields("Tann").Value) > 0 Then
            Side = CShort(objJr.rs.Fields("Tann").Value \ 10)
            ' Side is the quadrant of the tooth stored on the row (46 \ 10 = 4). intToothNum is
            ' the quadrant of the newly chosen button, read from its caption. When the stored
            ' tooth is 0 or null, Side stays 0 and no mirroring happens.
            intToothNum = CShort((CDbl(rb(Tann).Text) \ 10))
        End If

        Select Case Side
            ' Moving between an upper quadrant (1,2,5,6) and a lower one (3,4,7,8) flips the
            ' surface flags top to bottom.
            Case 1, 2, 5, 6
                If intToothNum = 3 Or intToothNum = 4 Or intToothNum = 7 Or intToothNum = 8 Then
                    bFL1 = True
                End If
            Case 3, 4, 7, 8
                If intToothNum = 1 Or intToothNum = 2 Or intToothNum = 5 Or intToothNum = 6 Then
                    bFL1 = True
                End If
        End Select

        If bFL1 Then
            ' This parses as (FL1 <> FL5) = True, so the two flags are only swapped when they
            ' differ.
            If objJr.rs.Fields("FL1").Value <> objJr.rs.Fields("FL5").Value = True Then
                objJr.rs.Fields("FL1").Value = Not objJr.rs.Fields("FL1").Value
                objJr.rs.Fields("FL5").Value = Not objJr.rs.Fields("FL5").Value
            End If
            Dim X As Integer = 0

            ' Every test reads the unchanged Surface, so X holds only the difference to add. For
            ' example, 64 gives X = 192 and a result of 256. When both 64 and 256 are set, X = 0
            ' and the value is left as it is.
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 64) = 64 Then
                X = X - 64 + 256 'Flytt mørk flekk fra rot til buccal
            End If
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 128) = 128 Then
                X = X - 128 + 512 'Flytt emalehull fra rot til buccal
            End If
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 256) = 256 Then
                X = X - 256 + 64 'Flytt mørk flekk fra buccal til rot
            End If
            If ((BNum(objJr.rs.Fields("Surface").Value)) And 512) = 512 Then
                X = X - 512 + 128 'Flytt emalehull fra buccal til rot
            End If

            objJr.rs.Fields("Surface").Value = BNum(objJr.rs.Fields("Surface").Value) + X

        End If

        Select Case Side
            ' Moving between a right quadrant (1,4,5,8) and a left one (2,3,6,7) swaps FL2 and
            ' FL4.
            Case 1, 4, 5, 8
                If intToothNum = 2 Or intToothNum = 3 Or intToothNum = 6 Or intToothNum = 7 Then
                    bFL2 = True
                End If
            Case 2, 3, 6, 7
                If intToothNum = 1 Or intToothNum = 4 Or intToothNum = 5 Or intToothNum = 8 Then
                    bFL2 = True
                End If
        End Select
        If bFL2 Then
            If objJr.rs.Fields("FL2").Value <> objJr.rs.Fields("FL4").Value = True Then
                objJr.rs.Fields("FL2").Value = Not objJr.rs.Fields("FL2").Value
                objJr.rs.Fields("FL4").Value = Not objJr.rs.Fields("FL4").Value
            End If
        End If

        ' A nonzero Short counts as True, so the tooth is only rewritten when a button is
        ' selected.
        If Tann Then objJr.rs.Fields("Tann").Value = GetToothNr(rb(Tann).Text)

        If UpgradeSupport.OpusLang = 4 And (Tann = 0) Then
            ' On this path the jaw is only saved when no tooth is chosen and the combo is enabled.
            ' The first combo entry is never saved.
            If cboJaw.Enabled = True And cboJaw.SelectedIndex > 0 Then
                objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
            End If
        ElseIf Not IsDBNull(objJr.rs.Fields("Jaw").Value) Then
            If cboJaw.SelectedIndex > 0 Then
                objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
            End If
        End If

        ' The row must be saved first, because the statistics, audit and archive steps that follow
        ' all use its ID.
        objJr.rs.Update()

		Dim objSnomed As New SnomedCTStat(UpgradeSupport.AdoCon)
		objSnomed.Snomed_UpdateStatFromID(objJr.rs.Fields("ID").Value, True, False)

        Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, objJr.rs.Fields("ID").Value, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)

		SendModifiedJournalRowToEArchiveFinland()

        ' GLBLong is set to 1 only on the successful path.
        GLBLong = 1
        Me.Close()
        Exit Sub

Feil: VisErr("EndreJrTn")
    End Sub

End Class
