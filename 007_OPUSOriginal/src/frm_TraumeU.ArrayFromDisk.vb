' Reloads the recordset rs and copies its first two rows into form-level arrays at indexes 1 and
' 2, filling the header controls from the first row only. Dates become Short Date strings, and
' other fields go through BStr. Run-time errors are skipped rather than stopping the load.
Option Strict Off
Option Explicit On

Partial Friend Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
	
	Private Sub ArrayFromDisk()
		
		Dim i As Short
		
		' Errors from any field read, including reads past the last row on the second pass, are
		' skipped and the load continues.
		On Error Resume Next
		
		' Requery reloads the data and goes back to the first row, so each call reads the same two
		' leading rows.
		rs.Requery()
		If rs.EOF = False Then
			' Pass i stores row i at index i, so index 1 is the first row and index 2 is the
			' second.
			For i = 1 To 2
				' Company and header fields come only from the first row.
				If i = 1 Then
                    txtFSelskap.Text = DataKonv.IkkeNull(rs.Fields("FSelskap").Value)
                    ' A non-date value such as Null clears the text instead of setting Value.
                    If IsDate(rs.Fields("Dato8").Value) Then cboDato8.Value = VB6.Format(rs.Fields("Dato8").Value, "Short Date") Else cboDato8.Text = ""
                    If IsDate(rs.Fields("Dato9").Value) Then cboDato9.Value = VB6.Format(rs.Fields("Dato9").Value, "Short Date") Else cboDato9.Text = ""
                    
                    ' Any nonzero value, e.g. 1 or -1, ticks the box.
                    If rs.Fields("YrkesSkade").Value <> 0 Then
                        chkYrkesSkade.CheckState = 1
                    ElseIf rs.Fields("YrkesSkade").Value = 0 Then
                        chkYrkesSkade.CheckState = 0
                    End If
                End If
                
                ' A non-date value stores Nothing, so an empty slot can be told apart from a
                ' formatted date.
                If IsDate(rs.Fields("Dato0").Value) Then aDato0(i) = VB6.Format(rs.Fields("Dato0").Value, "Short Date") Else aDato0(i) = Nothing
                
                If IsDate(rs.Fields("Dato1").Value) Then aDato1(i) = VB6.Format(rs.Fields("Dato1").Value, "Short Date") Else aDato1(i) = Nothing
                
                If IsDate(rs.Fields("Dato2").Value) Then aDato2(i) = VB6.Format(rs.Fields("Dato2").Value, "Short Date") Else aDato2(i) = Nothing
                
                If IsDate(rs.Fields("Dato3").Value) Then aDato3(i) = VB6.Format(rs.Fields("Dato3").Value, "Short Date") Else aDato3(i) = Nothing
			
				If IsDate(rs.Fields("Dato4").Value) Then aDato4(i) = VB6.Format(rs.Fields("Dato4").Value, "Short Date") Else aDato4(i) = Nothing
				
				If IsDate(rs.Fields("Dato5").Value) Then aDato5(i) = VB6.Format(rs.Fields("Dato5").Value, "Short Date") Else aDato5(i) = Nothing
				
				If IsDate(rs.Fields("Dato6").Value) Then aDato6(i) = VB6.Format(rs.Fields("Dato6").Value, "Short Date") Else aDato6(i) = Nothing
				
                If IsDate(rs.Fields("Dato7").Value) Then aDato7(i) = VB6.Format(rs.Fields("Dato7").Value, "Short Date") Else aDato7(i) = Nothing
					
				aTenner(i) = BStr(rs.Fields("Tenner").Value)
				aLukasjon(i) = BStr(rs.Fields("Lukasjon").Value)
				aSublukasjon(i) = BStr(rs.Fields("Sublukasjon").Value)
				aPerkusjon(i) = BStr(rs.Fields("Perkusjon").Value)
				aFarge(i) = BStr(rs.Fields("Farge").Value)
				aSensibilitet(i) = BStr(rs.Fields("Sensibilitet").Value)
					
				aRontgen0(i) = BStr(rs.Fields("Rontgen0").Value)
				aRontgen1(i) = BStr(rs.Fields("Rontgen1").Value)
				aRontgen2(i) = BStr(rs.Fields("Rontgen2").Value)
				aRontgen3(i) = BStr(rs.Fields("Rontgen3").Value)
				aRontgen4(i) = BStr(rs.Fields("Rontgen4").Value)
				aRontgen5(i) = BStr(rs.Fields("Rontgen5").Value)
				aRontgen6(i) = BStr(rs.Fields("Rontgen6").Value)
				aRontgen7(i) = BStr(rs.Fields("Rontgen7").Value)
					
				' Moves on so the second pass reads the next row.
				rs.MoveNext()
			Next i
		End If
		
	End Sub
End Class
