' Left out: frm_KjeveOrt members moved unchanged out of its pieces; each waits for what its note names.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: cmdKasus_Tilbakemeld_Click: BC30451 'PrintTilbakeMeld' is not declared.

Partial Friend Class frm_KjeveOrt
    ' From frm_KjeveOrt.frm.2.vb; waits for: 'PrintTilbakeMeld' is not declared (modKjOrt.Forms.vb: PasVelgRS is a Sub where it takes its value)
    Private Sub cmdKasus_Tilbakemeld_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKasus_Tilbakemeld.Click
        On Error Resume Next

        ' The letter needs a positive lSID on the Journal form. Without one, only a warning is
        ' shown and nothing is printed or logged.
        If Journal.DefInstance.lSID > 0 Then

            PrintTilbakeMeld(Journal.DefInstance.lSID, txtKasus(1).Text)


            ' Logging data for this letter
            objJr.rs.AddNew()
            objJr.rs.Fields("BID").Value = pubWID
            objJr.rs.Fields("PID").Value = GLBPID
            objJr.rs.Fields("RID").Value = pubCID
            objJr.rs.Fields("Dato").Value = Now
            objJr.rs.Fields("Fakturert").Value = True
            objJr.rs.Fields("Status").Value = "U"
            ' If the shown case date is today, the current rsKasus row is overwritten instead of a
            ' new one being added. This gives one case row per day.
            If cboDato(0).Text <> VB6.Format(Now, "Short Date") Then rsKasus.AddNew()
            rsKasus.Fields("RID").Value = pubCID
            rsKasus.Fields("PID").Value = GLBPID
            rsKasus.Fields("BID").Value = pubWID
            rsKasus.Fields("Dato").Value = VB6.Format(Now, "Short Date")
            If Not IsDBNull(txtKasus(0).Text) Then rsKasus.Fields("Tilb1").Value = txtKasus(0).Text
            If Not IsDBNull(txtKasus(1).Text) Then rsKasus.Fields("tilb2").Value = txtKasus(1).Text
            rsKasus.Fields("sID").Value = Journal.DefInstance.lSID
            ' The journal row stays open while the case row is saved, because it needs the case
            ' row's ID.
            rsKasus.Update()
            ' This must stay after rsKasus.Update so RefTBID links the letter to the stored case
            ' row.
            objJr.rs.Fields("RefTBID").Value = IkkeNullTall(rsKasus.Fields("ID").Value)
            objJr.rs.Fields("Tekst").Value = LoadResString(5899) & " " & Journal.DefInstance.kjHenvist.Text
            objJr.rs.Fields("kode").Value = 29390
            objJr.rs.Update()
        Else
            UserMessage.ShowWarning(Me, LoadResString(5900))
        End If

    End Sub
End Class
