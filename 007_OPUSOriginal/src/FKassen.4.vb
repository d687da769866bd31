Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' A blank or non-numeric box skips its field, so that field keeps whatever value rs already
	''' holds.
	''' </summary>
	Private Sub TVRSkrivDatabaseBunn99(ByRef rs As ADODB.Recordset)
		rs.Fields("dMemo").Value = dOpplysninger.Item(1).Text
		
		If IsNumeric(P.Item(0).Text) Then
			rs.Fields("p_0").Value = CDec(P.Item(0).Text)
		End If
		If IsNumeric(P.Item(1).Text) Then
			rs.Fields("p_1").Value = CDec(P.Item(1).Text)
		End If
		If IsNumeric(P.Item(2).Text) Then
			rs.Fields("p_2").Value = CDec(P.Item(2).Text)
		End If
		If IsNumeric(P.Item(3).Text) Then
			rs.Fields("p_3").Value = CDec(P.Item(3).Text)
		End If
		If IsNumeric(FK1.Item(0).Text) Then
			rs.Fields("FK1_0").Value = CDec(FK1.Item(0).Text)
		End If
		
		If IsNumeric(FK2.Item(0).Text) Then
			rs.Fields("FK2_0").Value = CDec(FK2.Item(0).Text)
		End If
		If IsNumeric(FK2.Item(1).Text) Then
			rs.Fields("FK2_1").Value = CDec(FK2.Item(1).Text)
		End If
		If IsNumeric(FK2.Item(2).Text) Then
			rs.Fields("FK2_2").Value = CDec(FK2.Item(2).Text)
		End If
		If IsNumeric(FK2.Item(3).Text) Then
			rs.Fields("FK2_3").Value = CDec(FK2.Item(3).Text)
		End If
		If IsNumeric(FK2.Item(4).Text) Then
			rs.Fields("FK2_4").Value = CDec(FK2.Item(4).Text)
		End If
	End Sub
	
	''' <summary>
	''' i is the suffix for this line's fields, so i = 3 fills dDatum3, dBelop3 and so on. Values
	''' come from the current row of d_rs.
	''' </summary>
	Private Sub TVRSkrivDatabaseDebitering99(ByRef i As Short, ByRef rs As ADODB.Recordset)
		'16.04.02
		Dim funnet, kreditering As Boolean
		Dim TVRK As Object
		
		Dim fj As Double
		Dim ff As Double
		Dim Tilskudd As Double
		Dim f1, f2 As Object
		
		On Error GoTo 0
		' A negative fee looks up the TVRID of the original journal row this one restores. TVRNo
		' is written only when the lookup is non-empty.
		If IkkeNullTall(d_rs.Fields("Hon").Value) < 0 Then
			TVRK = modODBC.sqlGet("SELECT TVRID FROM Journal WHERE ID IN (SELECT JrOrg_ID FROM JrRestored WHERE JrRestored_ID = " & d_rs.Fields("ID").Value & ")", True, Nothing)
			If TVRK.ToString <> "" Then
				rs.Fields("TVRNo" & i).Value = TVRK
			End If
		End If
		' Code 25500 with a positive CodeX marks a credit line, whose minutes column then shows
		' CodeX.
		If d_rs.Fields("kode").Value = CObj(25500S) And IkkeNullTall(d_rs.Fields("CodeX").Value) > 0 Then
			kreditering = True
		End If
		rs.Fields("dDatum" & i).Value = VB6.Format(IkkeNull(d_rs.Fields("Dato").Value), "Short Date")
		rs.Fields("dKode" & i).Value = IkkeNull(d_rs.Fields("TakstID").Value)
		rs.Fields("dBesk" & i).Value = IkkeNull(d_rs.Fields("UtskTekst").Value)
		rs.Fields("dTann" & i).Value = JOURNAL1.GetToothName(CShort(IkkeNullTall(d_rs.Fields("Tann").Value)))
		rs.Fields("Jaw" & i).Value = d_rs.Fields("Jaw").Value
		rs.Fields("dFylling" & i).Value = IkkeNull(d_rs.Fields("Debitering").Value)
		If IkkeNull(d_rs.Fields("Takst").Value) = "T" Then
			rs.Fields("dMinutt" & i).Value = IkkeNull(d_rs.Fields("TidsDebTid").Value)
		Else
			If kreditering Then
				rs.Fields("dMinutt" & i).Value = IkkeNullTall(d_rs.Fields("CodeX").Value)
			Else
				rs.Fields("dMinutt" & i).Value = ""
			End If
		End If
		
		' "Fixed" rounds to two decimals, so 123.456 is stored as 123.46.
		rs.Fields("dBelop" & i).Value = CDec(VB6.Format(IkkeNullTall(d_rs.Fields("Hon").Value), "Fixed"))
		
		If IkkeNull(d_rs.Fields("Fordeling").Value) = "F" Then
			f1 = d_rs.Fields("Hon").Value
			f2 = d_rs.Fields("Hon").Value
		Else
			f1 = d_rs.Fields("FKHon").Value
			f2 = d_rs.Fields("FKHon2").Value
		End If
		' Fordeling "F" passes the full fee Hon as both split amounts instead of FKHon and FKHon2.
		' ff, Tilskudd and fj are read only after this call.
		Call Svensk.TVRBasProtProt65(objPas.PasFDato, d_rs.Fields("Hon").Value, f1, f2, d_rs.Fields("ForhojdErs").Value, d_rs.Fields("TakstID").Value, False, ff, Tilskudd, fj, d_rs.Fields("Dato").Value, IkkeNull(d_rs.Fields("Fordeling").Value), IkkeNullTall(d_rs.Fields("kode").Value), IkkeNullTall(d_rs.Fields("CodeX").Value), IkkeNullTall(d_rs.Fields("OrgKode").Value), funnet)
		' Codes 75 and 76 switch split by calendar year, 70 to 74 and 78 to 79 by a 2002-04-01
		' cutoff. A DateDiff of zero or more means the line date is on or after the cutoff day.
		Select Case d_rs.Fields("TakstID").Value
			Case 75, 76
				If IkkeNull(d_rs.Fields("Fordeling").Value) = "Ä" And DateDiff(VB.DateInterval.Day, MakeDate("2002", "07", "01"), d_rs.Fields("Dato").Value) >= 0 Then
					rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
				Else
					' After 2000, unless the "Ä" rule above applies, dFK1 gets 0 and dFK2 gets the
					' whole ff.
					If DatePart(VB.DateInterval.Year, d_rs.Fields("Dato").Value) > 2000 Then
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(0, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					Else
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
					End If
				End If
			Case 70 To 74, 78 To 79
				If IkkeNull(d_rs.Fields("Fordeling").Value) = "Ä" And DateDiff(VB.DateInterval.Day, MakeDate("2002", "07", "01"), d_rs.Fields("Dato").Value) >= 0 Then
					rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
				Else
					If DateDiff(VB.DateInterval.Day, MakeDate("2002", "04", "01"), d_rs.Fields("Dato").Value) >= 0 Then
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(0, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
					Else
						rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
						rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
					End If
				End If
			Case Else
				rs.Fields("dFK1_" & i).Value = CDec(VB6.Format(ff, "Fixed"))
				rs.Fields("dFK2_" & i).Value = CDec(VB6.Format(Tilskudd + fj, "Fixed"))
		End Select
	End Sub
End Class
