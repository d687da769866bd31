' Launches the external program whose command is stored in GlbXRayLink(11).Cmd, passing the
' current patient's name, birth date with personal number, and Code1 as one quoted argument. It
' returns 1 once Shell has been called and 0 if no patient is selected, data is missing or an
' error occurs.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module XRayVision
	
	' As StartXVa3 uses them: the OpusLang indexes of Norway (1) and of every other country (5, "uk", the
	' English program), as UpgradeSupport.OpusLang gives them.
	Private Const NORSK As Short = 1
	Private Const ENGELSK As Short = 5
	
	Public Function StartXVa3(Optional ByVal Mode As String = "") As Short
		
		On Error GoTo ER
		
		Dim CmdString As String
		Dim EtterNavn As String
		Dim FornNavn As String
		Dim PID As String
		Dim PNR As String
		Dim EnDato As String
		Dim Bv As String
		
		CmdString = ""
		EtterNavn = ""
		FornNavn = ""
		PID = ""
		PNR = ""
		EnDato = ""
		Bv = ""
		
		' With no patient selected, it returns 0 without launching anything.
		If GLBPID <= 0 Then Exit Function
		' A Mode starting with "b" or "B" gives the /b switch; any other Mode, including empty,
		' gives /p.
		If Mode <> "" Then Bv = UCase(Left(Mode, 1))
		If Bv = "B" Then
			Bv = "b"
		Else
			Bv = "p"
		End If
		
		
		CmdString = GlbXRayLink(11).Cmd
		
		EtterNavn = objPas.PasENavn
		FornNavn = objPas.PasFNavn
		
		PID = objPas.Code1
		
		Select Case OpusLang
			Case ENGELSK
				' English requires both fields and otherwise shows a warning. Norwegian sends an
				' empty date part instead, and other languages always do.
				If objPas.PasFDato = CDate("00:00:00") Or objPas.PasPersNr = "" Then GoTo DATA_ER_MANGLER
				' For example, a birth date of 15 March 1980 with PasPersNr "12345" gives
				' "800315-12345"; the Norwegian branch gives "150380-12345".
				EnDato = VB6.Format(objPas.PasFDato, "yymmdd") & "-" & objPas.PasPersNr
			Case NORSK
				If objPas.PasFDato <> CDate("00:00:00") And objPas.PasPersNr <> "" Then
					EnDato = VB6.Format(objPas.PasFDato, "ddmmyy") & "-" & objPas.PasPersNr
				Else
					EnDato = ""
				End If
		End Select
		
		' Double quotes are stripped from the names so they cannot close the quoted argument
		' early, giving for example /p"Hansen, Ola::150380-12345::42".
		CmdString = CmdString & " /" & Bv & Chr(34) & Replace(EtterNavn, Chr(34), "") & ", " & Replace(FornNavn, Chr(34), "") & "::" & EnDato & "::" & PID & Chr(34)
		
		Call Shell(CmdString, AppWinStyle.NormalFocus)
		
		StartXVa3 = 1
		
		Exit Function
		
DATA_ER_MANGLER: 
		
		Call UserMessage.ShowWarning("Både fødselsdato og personnummer må være registrert på pasienten!")
		Exit Function
		
ER: 
		
		Call UserMessage.ShowError("Feil ved overføring av data til XRayVision")
		CmdString = ""
		
	End Function
End Module
