' Fills the static fields of a form before it is shown, using the current patient (objPas), the
' clinic or worker (objWkr) and three ADO queries filtered by GLBPID and pubCID. It first works
' out the patient's insurance category and selects it in cboFordelning. It then pulls the latest
' subscription dates, a referral source parsed from the newest journal text, and recent prerequest
' case numbers. Last, it copies the sender and patient identity fields.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	
	Private Sub TVRDrawStatic99()
		Try
			
			cboStart.Checked = False
			cboEnd.Checked = False
			
			' The flag is raised only while cboFordelning is selected from code and is lowered
			' again right after the selection loop.
			bIkkeVisDialog = True
			
			
			Dim rs As ADODB.Recordset
			Dim X As Short
			Dim Y As Short
			Dim strKundFakNr As String
			
            Dim tempInsuranceCategory As Integer
            ' The default category is 1. A nonzero SikringsType1 wins; otherwise SpecialDisease
            ' gives 5. A result of 0 or 4 is folded back to 1.
            tempInsuranceCategory = 1
            If objPas.SikringsType1 <> 0 Then
                tempInsuranceCategory = objPas.SikringsType1
            ElseIf objPas.SpecialDisease Then
                tempInsuranceCategory = 5
            End If
            If tempInsuranceCategory = 0 OrElse tempInsuranceCategory = 4 Then
                tempInsuranceCategory = 1
            End If

            ' The cut-off is 1 January of birth year plus 65. Once that day is before today, a
            ' category-1 patient becomes category 6, so someone turning 65 this calendar year
            ' already qualifies.
            If VB.DateDiff(VB.DateInterval.Day, VB.Today(), VB.DateAdd(VB.DateInterval.Year, 65, MakeDate(CStr(VB.Year(objPas.PasFDato)), "01", "01"))) < 0 AndAlso tempInsuranceCategory = 1 Then
                tempInsuranceCategory = 6
            End If
            ' If no item's ItemData equals the category, the current selection stays as it was.
            For X = 0 To cboFordelning.Items.Count - 1
                If VB6.GetItemData(cboFordelning, X) = tempInsuranceCategory Then
                    cboFordelning.SelectedIndex = X
                    Exit For
                End If
            Next

			bIkkeVisDialog = False
			
			rs = New ADODB.Recordset
			rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			rs.Open("Select AbDato from Abonnement Where Status <> 3 AND PID=" & GLBPID & " And RID=" & pubCID & " AND AbDato > " & sqlDato(DateAdd(DateInterval.Year, -2, Today), False), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			
			' Only the first returned row is read. The end date shown is two years after its
			' AbDato.
			If Not rs.EOF Then
				
				If Not IsDBNull(rs.Fields("Abdato").Value) Then
					txtAb(0).Text = CStr(rs.Fields("Abdato").Value)
					txtAb(1).Text = CStr(DateAdd(DateInterval.Year, 2, CDate(rs.Fields("Abdato").Value)))
				End If
				
			End If
			rs.Close()
			rs = Nothing
			
			rs = New ADODB.Recordset
			rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			' Codes 1400 and 1401 are read only from the treatment-start line ID onward, ordered
			' by ID. The static cursor is what lets MoveLast reach the newest line.
			rs.Open("Select Tekst from Journal Where Kode IN (" & 1401 & " , " & 1400 & ") And PID=" & GLBPID & " AND Status = 'U' And RID=" & pubCID & " And ID>=" & Svensk.GlbPasBehStartLinjeId & " Order by ID", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
			If Not rs.EOF Then
				rs.MoveLast()
				
				X = 0
				' Only the newest matching journal line is read. The referral source is the text
				' from 5 characters after "från" up to the next comma. If "från" is at 10 and the
				' comma at 30, Mid takes 15 characters from position 15.
				X = InStr(1, CStr(rs.Fields("Tekst").Value), "från", CompareMethod.Binary)
				
				If X > 0 Then
					Y = 0
					Y = InStr(X + 5, CStr(rs.Fields("Tekst").Value), ",", CompareMethod.Binary)
					If Y > 0 Then
						pRem_text(1).Text = CStr(Mid(CStr(rs.Fields("Tekst").Value), X + 5, Y - (X + 5)))
						
						' Both boxes change only when a source was actually cut out of the text.
						chkRem(2).CheckState = System.Windows.Forms.CheckState.Unchecked
						chkRem(3).CheckState = System.Windows.Forms.CheckState.Checked
					End If
				End If
				
			End If
			rs.Close()
			rs = Nothing
			
			
			' The blank and "Ingen" entries are always first, so real prerequests start at index
			' 2.
			cboFHPNo.Items.Clear()
			cboFHPNo.Items.Add("")
			cboFHPNo.Items.Add("Ingen")
			
			
			rs = New ADODB.Recordset
			rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			rs.Open("Select S.CaseNo, S.RegDate from SEPrerequest AS S INNER JOIN Journal as J ON S.SEPrerequestID = J.RefTBID " & "Where J.Kode= " & 22301 & " And J.PID=" & GLBPID & " AND J.InsuranceSystem <> 200807 AND J.RID=" & pubCID & " AND S.RegDate > " & sqlDato(DateAdd(DateInterval.Year, -3, Today), False) & " ORDER BY S.RegDate DESC", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
			
			If Not rs.EOF Then
				
				Do While Not rs.EOF
					' Each entry shows the registration date and case number and carries the case
					' number as its ItemData. Rows come newest first and are limited to the last
					' three years.
					cboFHPNo.Items.Add(New VB6.ListBoxItem(VB6.Format(rs.Fields("RegDate").Value, "Short date") & " (nr " & IkkeNull(rs.Fields("CaseNo").Value) & ")", CInt(IkkeNull(rs.Fields("CaseNo").Value))))
					rs.MoveNext()
				Loop 
				
			End If
			rs.Close()
			rs = Nothing
			
			' A count of 2 means no prerequest was found, so "Ingen" is preselected.
			If cboFHPNo.Items.Count = 2 Then
				cboFHPNo.SelectedIndex = 1
			End If
			
			'Journalinlägg;
			'Sätt uppgifter som skall finnas med i remissen.
			tNavn(1).Text = objWkr.CompName
			
			If objWkr.Adr1 <> "" Then
				tAdr1(1).Text = objWkr.Adr1
			Else
				tAdr1(1).Text = objWkr.Adr2
			End If
			
			
			If Trim(objWkr.PostNo) <> "" Then
				' The first five postcode characters are shown as three plus two with a space, so
				' "12345" becomes "123 45".
				strKundFakNr = VB.Left(objWkr.PostNo, 5)
				tPost(1).Text = VB.Left(strKundFakNr, 3) & " " & VB.Right(strKundFakNr, 2)
				tSted(1).Text = objWkr.PostAdr
			End If
			
			If objWkr.Enterprise Then
				tchkSkattOrg(1).CheckState = System.Windows.Forms.CheckState.Checked
				tSkattOrg(1).Text = objWkr.RFNo
			End If
			
			lblLevNoData.Text = objWkr.LevNo
			lblClinicNoData.Text = objWkr.ClinicNo
			
			If objPas.ActorID > 0 Then
				pNavn(1).Text = objPas.PasFNavn & " " & objPas.PasENavn
				
				strCountry = objPas.Country
				
				' For an empty or SE country the PasFKNr value is shown; for any other country,
				' the country code is shown instead.
				If strCountry = "" Or strCountry = "SE" Then
					pFKLand(1).Text = objPas.PasFKNr
				Else
					pFKLand(1).Text = objPas.Country
				End If
				
				If objPas.PasPersNr <> "" Then
					pPersonnr(1).Text = SkapaPnr(objPas.PasFDato, objPas.PasPersNr, True, True)
				End If
				
			End If
			
			txtBehandlandeTL_Hy.Text = objWkr.WkrFullName
			
		Catch ex As Exception
			' Any failure reports the error and closes the form rather than leaving it half
			' filled.
			VisErr(Me, ex, "FKassen.TVRDrawStatic99")
			Close()
		End Try
	End Sub
End Class
