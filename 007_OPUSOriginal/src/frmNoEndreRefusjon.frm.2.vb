Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase

	
	''' <summary>
	''' Fills the labels and fee fields from a matching Trygdetakster row.
	''' </summary>
	Private Function HentNoTrRef_(ByRef sTakstNr As String) As Integer
		
		
		Dim RsTrRef As ADODB.Recordset
		Dim sSQL As String = ""
		Dim retur As Boolean
		Dim iTyp As Integer
		
		If sTakstNr <> "" Then
			
			RsTrRef = New ADODB.Recordset
			RsTrRef.CursorLocation = ADODB.CursorLocationEnum.adUseClient
			
			' Quotes are doubled so they stay inside the SQL string literal.
			sSQL = "SELECT * FROM Trygdetakster WHERE Takstnr LIKE '" & sTakstNr.Replace("'", "''") & "'"
			
			RsTrRef.Open(sSQL, AdoCon)
			
			
			' Only the first matching row is used.
			If Not RsTrRef.EOF Then 'Oppfylte kriteriene
				
				m_lNoRefTakst = RsTrRef.Fields("TakstNr").Value
				lblRefTakstVerdi.Text = RsTrRef.Fields("TakstNr").Value
				lblRefTakstTekst.Text = DataKonv.IkkeNull(RsTrRef.Fields("Behandling").Value)
				ToolTip1.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(RsTrRef.Fields("Behandling").Value))
				m_lNoOffHonL = DataKonv.IkkeNullTall(RsTrRef.Fields("HonLav").Value)
				m_lNoOffHonM = DataKonv.IkkeNullTall(RsTrRef.Fields("Hon").Value)
				m_lNoOffHonH = DataKonv.IkkeNullTall(RsTrRef.Fields("HonHoy").Value)
				m_lNoOffTimeHon = DataKonv.IkkeNullTall(RsTrRef.Fields("HonTime").Value)
				m_lNoOffRef = DataKonv.IkkeNullTall(RsTrRef.Fields("Bel").Value)
				' A zero low fee falls back to the normal fee, as does a zero high fee below,
				' so both bounds are nonzero whenever the normal fee is.
				If m_lNoOffHonL = 0 Then m_lNoOffHonL = m_lNoOffHonM
				If m_lNoOffHonH = 0 Then m_lNoOffHonH = m_lNoOffHonM
				
				retur = True
				VisNoTrRef(retur)
				
				iTyp = CInt(DataKonv.IkkeNullTall(RsTrRef.Fields("RefType").Value))
			Else
				retur = False
				VisNoTrRef(retur)
				
				RsTrRef.Close()
				RsTrRef = Nothing
			End If
			
		Else
			retur = False
			VisNoTrRef(retur)
			
		End If
		' Returns 0 when the code is empty or not found, because iTyp is set only on a match.
		Return iTyp
	End Function

End Class 
