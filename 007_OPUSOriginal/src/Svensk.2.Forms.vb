' Left out: members moved unchanged out of Svensk.2.vb; they wait for members of left-out code TVRBasProtProt65.
Imports ADODB
Imports Rallavik.BusinessLogic
Imports System.Data.SqlClient
Imports Components
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Svensk
	Sub SkapaIngaendeHKFakt(ByRef TotalKarensTVR99 As Double, ByRef TotalKarens65 As Double, ByVal intType As Short, Optional ByVal Fordelning As OpusSVFordelning = OpusSVFordelning.Ingen)
		'Approved
		On Error GoTo ErrorLabel
		
		Dim Rs As ADODB.Recordset
		Rs = New ADODB.Recordset
		Dim Sql As String = ""
		
		Dim strSqlKriterie As String = ""
		' The start-line filter is used only when GlbPasBehStartLinjeId is positive.
		If GlbPasBehStartLinjeId > 0 Then
			strSqlKriterie = "AND ID >= " & GlbPasBehStartLinjeId.ToString
		End If
		
		' In "P" view intType and Fordelning are ignored and both N and Ä lines are summed.
		If GlbsJrVisning = "P" Then
			Sql = "SELECT * From Journal Where (not TakstID is Null or KODE = 1100 or KODE = 1200 or KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & ")" & " And RID = " & pubCID & " AND Status = 'U' " & " And Skjult= 0 And fordeling IN ('N', 'Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
		Else
			Dim strSJFakt As String
			Select Case intType
				
				
				Case 1
					strSJFakt = " AND Fakturert <> 0 "
					Sql = "SELECT * From Journal Where (not TakstID is Null or KODE = 1100 or KODE = 1200 or KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " OR KODE = " & 32001 & ") " & strSJFakt & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0 And fordeling IN('N', 'Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
				Case 2
					strSJFakt = " AND NOT TVRID IS NULL "
					If Fordelning = OpusSVFordelning.Aldre65 Then
						Sql = "SELECT * From Journal Where (((not TakstID is Null OR KODE = " & 32001 & ") " & strSJFakt & ")" & " or (KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " or KODE = 1100 or KODE = 1200)) " & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0" & " And fordeling IN('Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
					Else
						Sql = "SELECT * From Journal Where (((not TakstID is Null OR KODE = " & 32001 & ") " & strSJFakt & ")" & " or (KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " or KODE = 1100 or KODE = 1200)) " & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0" & " And fordeling IN('N')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
					End If
				Case 3
					strSJFakt = " AND NOT TVRID IS NULL "
					
					Sql = "SELECT * From Journal Where (((not TakstID is Null OR KODE = " & 32001 & ") " & strSJFakt & ")" & " or (KODE = " & 1400 & " or KODE = " & 1401 & " or KODE = " & 1500 & " or KODE = 1100 or KODE = 1200)) " & " And RID = " & pubCID & " AND Status = 'U' And Skjult= 0" & " And fordeling IN('N', 'Ä')" & " And PID=" & GLBPID & " and kode > 0 " & strSqlKriterie
				' Any other intType leaves Sql empty, so Rs.Open raises and the error handler
				' shows the message.
				Case Else
					
			End Select
		End If
		
		Rs.Open(Sql, AdoCon)
		
		' The totals are reset only after the query opens; if it fails, the caller's values are
		' left untouched.
		TotalKarensTVR99 = 0
		TotalKarens65 = 0
		
		If Rs.EOF = False Then
			While Rs.EOF = False
				
				Select Case Rs.Fields("Kode").Value
					' Kode 1100 and 1200 rows are fetched by the query but add nothing to either
					' total.
					Case 1100, 1200
						
					Case 1401
						TotalKarens65 = TotalKarens65 + IkkeNullTall(Rs.Fields("RefHon").Value)
					' For Kode 1500 the Fordeling value decides the total: Ä goes to the 65 total,
					' anything else to TVR99.
					Case 1500
						If IkkeNull(Rs.Fields("Fordeling").Value) = "Ä" Then
							TotalKarens65 = TotalKarens65 + IkkeNullTall(Rs.Fields("RefHon").Value)
						Else
							TotalKarensTVR99 = TotalKarensTVR99 + IkkeNullTall(Rs.Fields("RefHon").Value)
						End If
					Case 1400
						TotalKarensTVR99 = TotalKarensTVR99 + IkkeNullTall(Rs.Fields("RefHon").Value)
					Case Else
						' Lines with Debitering G or M are left out, and of the rest only those
						' with TVR99 set are counted.
						If Not (IkkeNull(Rs.Fields("Debitering").Value) = "G" Or IkkeNull(Rs.Fields("Debitering").Value) = "M") Then
							If Rs.Fields("TVR99").Value Then
								Dim MovTVR99, MovTVR65, MovRefHon As Double
								
								Dim blnuseNoTVR As Boolean
								TVRBasProtProt65((objPas.PasFDato), (Rs.Fields("Hon").Value), (Rs.Fields("FKHon").Value), (Rs.Fields("FKHon2").Value), (CType(Rs.Fields("ForhojdErs").Value, Boolean)), (Rs.Fields("TakstID").Value), True, MovTVR99, MovTVR65, MovRefHon, CDate(Rs.Fields("Dato").Value), CStr(Rs.Fields("Fordeling").Value), IkkeNullTall(Rs.Fields("Kode").Value), IkkeNullTall(Rs.Fields("CodeX").Value), IkkeNullTall(Rs.Fields("OrgKode").Value), blnuseNoTVR)
								TotalKarensTVR99 = TotalKarensTVR99 + IkkeNullTall(MovTVR65)
								TotalKarens65 = TotalKarens65 + MovRefHon
							End If
							
						End If
				End Select
				
				Rs.MoveNext()
			End While
		End If
		
		Rs.Close()
		Rs = Nothing
		Exit Sub
		
ErrorLabel: 
		UserMessage.ShowError(ErrorToString(Err.Number))
		
	End Sub
End Module
