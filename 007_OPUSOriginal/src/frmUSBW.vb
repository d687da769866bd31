' A dialog that recomputes a patient's stored examination and X-ray dates from the journal for
' whichever boxes are ticked when OK is pressed. The examination date comes from the newest
' matching journal entry. Each X-ray date comes from the newest entry whose text names the
' modality. The lookups skip the journal row in lngJRID, which the caller sets before showing the
' form. The Closed handler resets that row to zero.
Option Strict Off
Option Explicit On
Imports Infragistics.Win
Imports System.Data.SqlClient
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General

Friend Class frmUSBW
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Journal row ID that the journal lookups leave out. Zero means no row is excluded.
	''' </summary>
	Public lngJRID As Integer

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
    ''' <summary>
    ''' Each ticked box is handled on its own. The recall check runs only after the examination date
    ''' has been recomputed.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If chkUS.CheckState = CheckState.Checked Then
            CorrectUS()
            CheckRev()
        End If

        If chkBW.CheckState = CheckState.Checked Then
            CorrectXray("BW")
        End If

        If chkOPG.CheckState = CheckState.Checked Then
            CorrectXray("OPG")
        End If
        If chkCEPH.CheckState = CheckState.Checked Then
            CorrectXray("CEPH")
        End If
        If chkXRay.CheckState = CheckState.Checked Then
            CorrectXray("XRAY")
        End If

        Me.Close()
	End Sub
	
	Private Sub Translate()
		' A failing resource lookup skips only that caption, so the other captions still load.
		On Error Resume Next
		Me.Text = LoadResString(9001)
		chkUS.Text = LoadResString(9002)
		chkBW.Text = LoadResString(9003)
		chkOPG.Text = LoadResString(9005)
		chkCEPH.Text = LoadResString(9006)
		cmdOK.Text = LoadResString(3)
		cmdCancel.Text = LoadResString(2)

        chkXRay.Text = LoadResString("USBW_XRay")
	End Sub
	
    Private Sub frmUSBW_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Translate()
	End Sub
	
	Private Sub CorrectUS()
		Dim SQL As String
        Dim strJournalForExam As String
		Dim US_NULL As Boolean
		Dim US_DATO As Date
		
        ' The date taken is BehDato when present and Dato otherwise, but rows are ordered by Dato.
        ' This means the newest row by Dato decides the result.
        SQL = "SELECT TOP 1 COALESCE(BehDato, Dato) FROM journal WHERE KODE = " & 24000 & " And CodeX = 1 AND PID = " & glbPID
        If lngJRID <> 0 Then SQL = SQL & " AND ID <> " & lngJRID
        SQL = SQL & " ORDER BY Dato DESC"
        strJournalForExam = sqlGet(SQL, True, Nothing)

        ' When no row is found, the null flag is passed and US_DATO stays at the default Date.
        If strJournalForExam = "" Then
            US_NULL = True
        Else
            US_NULL = False
            ' With Option Strict Off, the returned string is converted to a Date implicitly.
            US_DATO = strJournalForExam
        End If

        OpusGlobal.Instance.DoUpdatePatientExaminationDate(glbPID, US_DATO, US_NULL)
	End Sub
	
	Private Sub CorrectXray(ByVal Modality As String)
		Dim RS As New ADODB.Recordset
		Dim rt As Short
		Dim J_Dato As Date
		Dim J_Tekst As String = ""
		Dim X_NULL As Boolean
		Dim SQL As String = ""
		
		' Both codes are fetched for every modality. The modality is told apart only by the entry
		' text.
		SQL = "SELECT Dato, Tekst FROM journal WHERE KODE IN (" & 25500 & ", " & 29330 & ") AND PID = " & glbPID 'Bitewings + OPG
		If lngJRID <> 0 Then SQL = SQL & " AND ID <> " & lngJRID
		SQL = SQL & " ORDER BY Dato DESC"
		X_NULL = True
		RS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		Do Until RS.EOF
            J_Dato = DataKonv.IkkeNullDato(RS.Fields("Dato").Value)
            J_Tekst = DataKonv.IkkeNull(RS.Fields("Tekst").Value)
			' This is a case-insensitive substring match. For example, with Modality "BW" and the
			' text "Bitewing left", "BW" is not found, but "BITEWING" is found at position 1, so
			' rt is 1.
			rt = InStr(1, UCase(J_Tekst), Modality, CompareMethod.Text)
			If (Modality = "BW") And (rt = 0) Then
				rt = InStr(1, UCase(J_Tekst), "BITEWING", CompareMethod.Text)
				If rt = 0 Then rt = InStr(1, UCase(J_Tekst), "BITWING", CompareMethod.Text)
			End If
			If (Modality = "XRAY") And (rt = 0) Then
				rt = InStr(1, UCase(J_Tekst), "X-RAY", CompareMethod.Text)
				If rt = 0 Then rt = InStr(1, UCase(J_Tekst), "X RAY", CompareMethod.Text)
			End If
			
            ' The first row, newest by Dato, that both matches and has a date later than the
            ' default Date wins. If no row qualifies, X_NULL stays True.
            If J_Dato > Nothing And rt > 0 Then
				X_NULL = False
				Exit Do
			End If
			RS.MoveNext()
		Loop 
		RS.Close()
		Select Case Modality
			Case "BW"
				OpusGlobal.Instance.DoUpdatePatientBWDate(glbPID, J_Dato, X_NULL)
			Case "OPG"
				OpusGlobal.Instance.DoUpdatePatientOPGDate(glbPID, J_Dato, X_NULL)
			Case "XRAY"
				OpusGlobal.Instance.DoUpdatePatientXRayDate(glbPID, J_Dato, X_NULL)
			Case "CEPH"
		End Select
		
	End Sub
	
	Private Sub CheckRev()
		'Sjekk hvorvidt jo faktisk rev
		On Error Resume Next
        Dim RS As New ADODB.Recordset

        RS.Open("SELECT NextRecall,RecallInterval FROM Recall WHERE Patient_ID = " & glbPID & " And Employee_ID = " & OpusGlobal.Instance.ActiveEmployee.ActorID, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		' The information message appears only if a recall row exists for this patient and the
		' active employee.
		If Not RS.EOF Then UserMessage.ShowInformation(Me, LoadResString(9004))
		RS.Close()
		RS = Nothing
	End Sub
	
    Private Sub frmUSBW_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		lngJRID = 0
	End Sub
End Class
