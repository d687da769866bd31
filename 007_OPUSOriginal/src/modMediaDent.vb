' Opens a patient's picture library in Mediadent through OLE Automation. SendOLEMessage builds the
' library folder from a configured base directory, the surname's first letter and the padded
' patient code, then passes that folder, the patient name and the active employee's name to
' Mediadent. It returns 1 on success and 0 when no patient is selected, no base directory is set,
' the user declines folder creation, or automation fails.
Option Strict Off
Option Explicit On
Module modMediaDent
	Public MediadentApp As Object
	'-----------------------------------------
	'Navn : SendOLEMessage
	'Funksjon : Ekspederer fotografier til Mediadent til Mediadent
    '           per funksjonskall.
	'-----------------------------------------
	Public Function SendOLEMessage() As Short
		
		Dim VPasNavn, VPrecNavn, VBehDir As Object
		Dim PasientNr, VMappe1 As String
		Dim PasientId As Integer
		Dim BasisDir As String
		
		BasisDir = GlbXRayLink(23).DB
		
		If GLBPID > 0 And BasisDir <> "" Then
			
			If Dir(BasisDir, FileAttribute.Directory) = "" Then
                If OPUS.UI.General.UserMessage.ShowQuestion("Vil du opprette mappen " & BasisDir & "?") <> System.Windows.Forms.DialogResult.Yes Then
                    Exit Function
                End If
				MkDir(BasisDir)
			End If
			
			VMappe1 = Left(objPas.PasENavn, 1)
			
			' Nordic initials are folded to X, Y or Z, so these surnames get a plain Latin letter
			' folder.
			If UCase(VMappe1) = "Å" Then
				VMappe1 = "Z"
			ElseIf UCase(VMappe1) = "Ø" Then 
				VMappe1 = "Y"
			ElseIf UCase(VMappe1) = "Ö" Then 
				VMappe1 = "Y"
			ElseIf UCase(VMappe1) = "Æ" Then 
				VMappe1 = "X"
			End If
			
			BasisDir = BasisDir & "\" & VMappe1 & ".med"
			
			If Dir(BasisDir, FileAttribute.Directory) = "" Then
				MkDir(BasisDir)
			End If
			
			PasientId = objPas.Code1
			' Pads to eight digits and keeps only the last eight, e.g. code 1234 gives "00001234".
			PasientNr = Right("000000000" & PasientId, 8)
			
			BasisDir = BasisDir & "\" & PasientNr
			
			VPasNavn = objPas.PasENavn & " " & objPas.PasFNavn
			VBehDir = BasisDir
			
			VPrecNavn = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName
			
			' Kept across calls, so the Mediadent object in MediadentApp is created once and
			' reused.
			Static AppOpen As Boolean
			
            On Error GoTo Err_RefreshNORRADOR
            If Not AppOpen Then
                MediadentApp = CreateObject("Mediadent.Application")
                AppOpen = True
            End If
			
			MediadentApp.OleLoadPicLib(VBehDir)
			MediadentApp.OleSetPatientName(VPasNavn)
			MediadentApp.OleSetPracticionnerName(VPrecNavn)
			AppActivate("Mediadent")
			SendOLEMessage = 1
			
			Exit Function
Err_RefreshNORRADOR: 
			Select Case Err.Number
				
				Case -2147023174
                    OPUS.UI.General.UserMessage.ShowError("Feil ved kommunikasjon med Mediadent. Prøv på nytt.")
				' Error 429 means the automation object could not be created.
				Case 429
                    OPUS.UI.General.UserMessage.ShowError("Finner ikke Mediadent")
				Case Else
                    OPUS.UI.General.UserMessage.ShowError("Feil ved kommunikasjon med Mediadent. Prøv på nytt.")
			End Select
			
			' Clearing the flag and object makes the next call create a fresh Mediadent instance.
			AppOpen = False
			MediadentApp = Nothing
			Exit Function
		End If
	End Function
End Module
