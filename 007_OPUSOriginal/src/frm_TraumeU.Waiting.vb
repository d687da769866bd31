' Left out: frm_TraumeU members moved unchanged out of its pieces; each waits for what its note names.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: cmdOK_Click: BC30002 Type 'SnomedCTStat' is not defined.

Partial Friend Class frm_TraumeU
    ' From frm_TraumeU.7.vb; waits for: Type 'SnomedCTStat' is not defined (stands nowhere; Journal, clsPerio, BPerios and frmJrLinje wait for it too)
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		'connect to journal
        Dim i As Short 
		On Error Resume Next
		'... lagre dataene

        PutArray(CShort(SideScroll.Value))
        ArrayToDisk()

		MainOpus.objJr.rs.AddNew()
		MainOpus.objJr.rs.Fields("BID").Value = pubWID
		MainOpus.objJr.rs.Fields("PID").Value = GLBPID
		MainOpus.objJr.rs.Fields("RID").Value = pubCID
		MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
		MainOpus.objJr.rs.Fields("Dato").Value = Now
		MainOpus.objJr.rs.Fields("kode").Value = CShort(24401)
		MainOpus.objJr.rs.Fields("Status").Value = "T"
		MainOpus.objJr.rs.Fields("Fakturert").Value = False
		MainOpus.objJr.rs.Fields("RefTBID").Value = tmpID
		MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(5781)
		MainOpus.objJr.rs.Update()

		Dim objSnoStat As New SnomedCTStat(UpgradeSupport.AdoCon)
		' This reads the ID of the form entry just updated, so it must run before the recordset
		' moves on to the tooth rows.
		objSnoStat.Snomed_UpdateStatFromID(CInt(MainOpus.objJr.rs.Fields("ID").Value), False, False)

		'delete old teethrecords
		Dim intRecordsAffected As Integer
		' Earlier tooth entries for this form are deleted before the current ones are added, so
		' saving again does not duplicate them. Only code 24400 is deleted, so the form entry just
		' added with 24401 is kept.
		modODBC.sqlExecute("Delete From Journal Where Kode=" & 24400 & " And RefTBID=" & tmpID, intRecordsAffected, True)


		' Only the six tooth boxes are checked. Entries that are not numeric or not valid teeth
		' get no journal row.
		For i = 0 To 5
			If IsNumeric(Tann(i).Text) Then
				If JOURNAL1.ValidTooth(Tann(i).Text) Then
					MainOpus.objJr.rs.AddNew()
					MainOpus.objJr.rs.Fields("BID").Value = pubWID
					MainOpus.objJr.rs.Fields("PID").Value = GLBPID
					MainOpus.objJr.rs.Fields("RID").Value = pubCID
					MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
					MainOpus.objJr.rs.Fields("Dato").Value = Now
					MainOpus.objJr.rs.Fields("Status").Value = "U"
					MainOpus.objJr.rs.Fields("Skjult").Value = -1
					MainOpus.objJr.rs.Fields("RefTBID").Value = tmpID
					MainOpus.objJr.rs.Fields("Fakturert").Value = 0
					MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tann(i).Text)
					MainOpus.objJr.rs.Fields("Tekst").Value = LoadResString(5785)
					MainOpus.objJr.rs.Fields("kode").Value = CShort(24400)
					MainOpus.objJr.rs.Update()
				End If
			End If
		Next

        OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
		Me.Close()

	End Sub
End Class
