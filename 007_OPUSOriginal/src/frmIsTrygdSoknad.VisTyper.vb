' Rebuilds the claim-type choices on the form for the current patient. VisTyper clears every type
' option, frikort box and text field, then opens its own ADO connection. It queries Journal for
' distinct Fordeling values not yet tied to a claim (TSID IS NULL), filtered by TVRID, by STATUS
' 'P' when Planlagt is set, and by the IDs in m_IkkeTaMed. Each value found enables its optType
' button, and one option is checked at the end.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Partial Friend Class frmIsTrygdSoknad
	Inherits OPUS.UI.General.frmBase
	
	
	Private Sub VisTyper(ByVal RegningID As Integer)
		
		Dim First As Integer
		Dim Valgt As Integer
		Dim i As Short
		Dim sSQL As String
		Dim TvrID As Integer
		Dim rs As ADODB.Recordset
		Dim cn As ADODB.Connection
		Dim FKL As String
		Dim sFordeling As String
		Dim sMed As String
		Dim sStatus As String
		Dim sIkkeTaMed As String
		Dim Val As Integer
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Options 2 to 10 are unchecked and disabled so that only types found by the query below
		' become selectable again.
		For i = 2 To 10
			optType(i).Checked = False 'Fordeling
			optType(i).Enabled = False 'Fordeling
		Next 
		chkFrikort(9).Enabled = False
		chkFrikort(10).Enabled = False
		
		optPlanlagtUtfort(0).Checked = True
		chkVedtakTilsagn.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtDiagnose.Text = ""
		txtICD10.Text = ""
		txtBegrunnelse.Text = ""
		chkNyPasient.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtForrigeTannlege.Text = ""
		chkMedfodtLidelse.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtAnmerkninger.Text = ""
		txtBehAlternativer.Text = ""
		For i = 0 To 3
			chkVedlegg(i).CheckState = System.Windows.Forms.CheckState.Unchecked
		Next 
		txtVedlegg.Text = ""
		txtBeskrivelse.Text = ""
		txtTilstandVedUS.Text = ""
		chkDefekt.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtDefekt.Text = ""
		chkEndo.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtEndo.Text = ""
		txtTannforhold.Text = ""
		txtFremtidigBeh.Text = ""
		txtSum2.Text = ""
		txtSum3.Text = ""
		txtSum4.Text = ""
		
		cn = New ADODB.Connection
		cn.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		cn.Open()
		
		
		' A positive RegningID limits rows to that journal row's TVRID, and any other value limits
		' them to rows without one. When sqlGet returns 0, the method restores the cursor and
		' returns with every type still disabled.
		If RegningID > 0 Then
			TvrID = modODBC.sqlGet("SELECT TVRID FROM Journal WHERE ID = " & RegningID, False, cn)
			If TvrID = 0 Then
				cn.Close()
				cn = Nothing
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			FKL = " AND Journal.TVRID = " & TvrID
		Else
			FKL = " AND Journal.TVRID IS NULL"
		End If
		
		sFordeling = " AND Fordeling IN ('2','3','4','5','6','8','9','10')"
		If Planlagt Then
			sStatus = " AND STATUS = 'P'"
		Else
			sStatus = ""
		End If
		
		sIkkeTaMed = CSVFromCol(m_IkkeTaMed)
		' sMed stays empty when nothing is excluded, so no empty NOT IN () clause is added.
		If sIkkeTaMed <> "" Then sMed = " AND ID NOT IN (" & sIkkeTaMed & ")"
		
		sSQL = "SELECT DISTINCT Fordeling, Debitering, Refusjon" & " FROM Journal" & " WHERE RID = " & UpgradeSupport.pubCID & " AND PID = " & UpgradeSupport.GLBPID & " AND Kode > 0 AND Skjult = 0" & " AND Kode NOT IN (32000,32001,22400,22301,22304)" & " AND (NOT Hon IS NULL OR NOT FKHon IS NULL OR NOT FKHon1 IS NULL)" & FKL & sFordeling & sStatus & sMed & " AND TSID IS NULL" & " ORDER BY Fordeling, Refusjon"
		
		rs = New ADODB.Recordset
		rs.Open(sSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		
		'Kjører igjennom regningene
		
		While Not rs.EOF
			' Non-numeric values are skipped. For rows 3, 5 and 9 with m_SoknType 5, First is 3
			' and Valgt is 5, so option 5 is checked. With m_SoknType 4, option 3 is checked.
			If IsNumeric(rs.Fields("Fordeling").Value) Then
				Val = CInt(rs.Fields("Fordeling").Value)
				If m_SoknType = Val Then
					Valgt = Val 'Fordeling
				End If
				If First = 0 Then
					First = Val
				End If
				optType(Val).Enabled = True
				Select Case Val
					Case 9, 10
						' A type can come back on several rows, and the last row decides the
						' frikort box. Only Debitering 'F' enables it.
						If DataKonv.IkkeNull(rs.Fields("Debitering").Value) = "F" Then
							chkFrikort(Val).CheckState = System.Windows.Forms.CheckState.Checked
							chkFrikort(Val).Enabled = True
						Else
							chkFrikort(Val).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
				End Select
			End If
			
			rs.MoveNext()
		End While 
		
		rs = Nothing
		cn.Close()
		cn = Nothing
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		If Valgt > 0 Then
			optType(Valgt).Checked = True 'Fordeling
		Else
			If First > 0 Then
				optType(First).Checked = True 'Fordeling
			Else
				'Ingen regninger
				If bLoaded Then
					Me.Close()
				End If
			End If
		End If
		
		System.Windows.Forms.Application.DoEvents()
		
	End Sub
End Class
