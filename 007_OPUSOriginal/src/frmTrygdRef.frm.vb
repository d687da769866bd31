Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.Kassa
Imports OPUS.BusinessLogic
Imports OPUS.Data.Main
Imports OPUS.Rome.Service
Imports log4net
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmTrygdRef
	Inherits OPUS.UI.General.frmBase
	
	Public Shared Property DefInstance() As frmTrygdRef
		Get
			' A new form is made when none exists or the last one was disposed, so a closed form
			' is never handed out again.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmTrygdRef()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmTrygdRef)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
	End Sub
	
	
	
	Private Sub cmdGet3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet3.Click
		Dim Svar As Integer
		
		Svar = GLBLong
        OpenSearchWindow(eventSender, ActorType.Dentist, False, False, SearchType.Normal)
		If Svar <> GLBLong Then
			HentTL(GLBLong)
		End If
		GLBLong = Svar
	End Sub
	
	Private Sub DiagLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DiagLst.DoubleClick
		' The form stores at most 19 lines (Takst0 to Takst18), so no more diagnoses can be picked
		' than that.
		If VDiagLst.Items.Count < 19 Then
			VDiagLst.Items.Add(New VB6.ListBoxItem(VB6.GetItemString(DiagLst, DiagLst.SelectedIndex), VB6.GetItemData(DiagLst, DiagLst.SelectedIndex)))
		Else
            UserMessage.ShowWarning(Me, "Du kan velge maksimum 19 diagnoselinjer")
		End If
	End Sub
	
	Private Sub frmTrygdRef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Click
		
	End Sub
	
	
	
	
	Private Sub HentTL(ByRef ID As Integer)
		Dim RS As ADODB.Recordset
		
		RS = New ADODB.Recordset
		If ID > 0 Then
			RS.Open("SELECT Title, Navn, Fornavn FROM Pasient WHERE ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			If Not RS.EOF Then
				txtForrigeTannlege.Text = DataKonv.IkkeNull(RS.Fields("Title").Value) & " " & DataKonv.IkkeNull(RS.Fields("Fornavn").Value) & " " & DataKonv.IkkeNull(RS.Fields("Navn").Value)
			Else
                UserMessage.ShowWarning(Me, "Fant ikke tannlege. Kan være slettet")
			End If
			RS.Close()
		End If
		RS = Nothing
	End Sub
	
	Private Sub HentDiagnose()
		Dim SQL As String
		Dim I As Integer
		Dim RS As ADODB.Recordset
        '-Henter inn diagnoser til trygdskjema
        SQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & _
        " AND (Kode = " & 10000 & " OR Kode = " & 11000 & " OR Kode = " & 12000 & _
              "OR Kode = " & 10400 & " OR Kode = " & 12100 & _
              "OR Kode = " & 12600 & " OR Kode = " & 12200 & _
              "OR Kode = " & 12400 & " OR Kode = " & 12300 & _
              "OR Kode = " & 12500 & " OR Kode = " & 10500 & _
              "OR Kode = " & 10300 & " OR Kode = " & 10600 & _
              "OR Kode = " & 29391 & ") ORDER BY Dato ASC"
		
		RS = New ADODB.Recordset
        ' A client-side cursor is needed so the recordset can be detached from the connection on
        ' the next line and still be read.
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        RS.ActiveConnection = Nothing

		If Not RS.EOF Then
			Do While Not RS.EOF
                ' Each line is padded so the code name fills 7 characters and the tooth name 5, so
                ' the journal text starts in the same column on every line.
                lngLength = Len(VB6.Format(RS.Fields("Dato").Value, "Short Date") & "  " & JOURNAL1.GrNavn(RS.Fields("kode"), "", 0) & New String(CType(" ", Char), 7 - Len(JOURNAL1.GrNavn(RS.Fields("kode"), "", 0))) & _
                JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann"))) & New String(" ", 5 - Len(JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann"))))))
				DiagLst.Items.Add(New VB6.ListBoxItem(VB6.Format(RS.Fields("Dato").Value, "Short Date") & "  " & JOURNAL1.GrNavn(RS.Fields("kode").Value, "", 0) & New String(CType(" ", Char), 7 - Len(JOURNAL1.GrNavn(RS.Fields("kode").Value, "", 0))) & JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann").Value)) & New String(" ", 5 - Len(JOURNAL1.GetToothName(DataKonv.IkkeNullTall(RS.Fields("Tann").Value)))) & DataKonv.IkkeNull(RS.Fields("Tekst").Value), (DataKonv.IkkeNullTall(RS.Fields("ID").Value))))
				RS.MoveNext()
			Loop 
		End If
		RS.Close()
		RS = Nothing
	End Sub

	Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
		' The diagnosis dialog returns its choice through GLBString and GLBString2, so both are
		' cleared before and after it to keep an old value from being read as a new choice.
		GLBString = ""
		GLBString2 = ""
		Dim frmDiagnoseA As New frm_VelgDiagnose
		
		frmDiagnoseA.ShowDialog()
		
		' Both the diagnosis text and the ICD10 code must come back, or the fields are left as
		' they were.
		If GLBString <> "" And GLBString2 <> "" Then
			txtDiagnose.Text = GLBString
			txtICD10.Text = GLBString2
		End If
		
		GLBString = ""
		GLBString2 = ""
	End Sub

End Class
