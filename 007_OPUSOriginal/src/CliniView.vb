' Hands the current patient to an external X-ray imaging program by writing the patient's data
' into that program's INI file and then starting the program. The executable path in
' GlbXRayLink(13).Cmd selects the INI file name. GlbXRayLink(13).DB, when it names a folder that
' exists, sets where that file lives and the working directory used for the launch. All values go
' into a single INI section through repeated WritePrivateProfileString calls, and the program is
' then started with WinExec.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module CliniView
    ''' <summary>
    ''' Returns 0 with no patient, on error or when the program cannot be started, and 1 after the launch.
    ''' </summary>
    Public Function Start() As Short
        ' CliniView.ini är den filen Opus använder
        ' Scanora.ini används av NORRADOR och kontrolleras för att konfirmera samstämmighet
        ' Som standard används CliniView
        On Error GoTo ErrHandler
        Dim strPath As String
        Dim strIniFile As String

        ' With no patient, Start returns 0 before any file is written or program started.
        If GLBPID <= 0 Then Exit Function
        strPath = GlbXRayLink(13).Cmd 'Enligt instruktion
        ' The comparison is case-insensitive, so any path containing "scanora.exe" selects
        ' scanora.ini.
        If strPath.ToUpper.Contains("SCANORA.EXE") Then
            strIniFile = "scanora.ini"
        Else
            strIniFile = "CliniView.ini"
        End If

        Dim sIniReg As String = "PracticeManagementInterface"
        Dim sPath As String

        ' With a valid DB folder, the INI file and working directory are that folder; otherwise
        ' the INI name stays bare and sPath is the executable's folder, for example
        ' "C:\Prog\CliniView.exe" gives "C:\Prog".
        If System.IO.Directory.Exists(GlbXRayLink(13).DB) Then
            sPath = GlbXRayLink(13).DB
            strIniFile = System.IO.Path.Combine(sPath, strIniFile)
        Else
            sPath = Microsoft.VisualBasic.Left(strPath, InStrRev(strPath, "\") - 1) ' Always Scanora/Cliniview Home
        End If

        'Patientuppgifter
        Dim KeyValue As String
        Dim sENavn, sMNavn, sFNavn As String
        Dim sFDato, VVSNummer As String
        ' The Century setting is compared as the string "True", so any other text, including
        ' empty, selects the call with False.
        If GlbXRayLink(13).ID = "PersNr" Then
            If GlbXRayLink(13).Century = "True" Then
                KeyValue = PersonalNumber(OpusLang, True, True) 'Använd personnummer med 4 siffror till digital röntgen (året)
            Else
                KeyValue = PersonalNumber(OpusLang, False, True)
            End If
        Else 'Patient-ID
            KeyValue = objPas.Code1
        End If

        sENavn = objPas.PasENavn
        sMNavn = ""
        sFNavn = objPas.PasFNavn
        ' For example, a birth date of 7 March 1985 gives "850307" when OpusLang is 1 and "070385"
        ' otherwise, with "-" and PasPersNr added when that field is not null.
        If Not IsDBNull(objPas.PasFDato) Then
            sFDato = VB6.Format(objPas.PasFDato, "Short Date")
            Select Case OpusLang
                Case 1 : VVSNummer = VB6.Format(objPas.PasFDato, "YYMMDD")
                Case Else : VVSNummer = VB6.Format(objPas.PasFDato, "DDMMYY")
            End Select
            If Not IsDBNull(objPas.PasPersNr) Then VVSNummer = VVSNummer & "-" & objPas.PasPersNr
        Else
            sFDato = ""
            VVSNummer = ""
        End If

        ' Spara information om remittenten i CliniView-formatet
        Dim Remittent1, Remittent2, Adr1, Adr2, Adr3, Postnr, Tlf1, Tlf2, tlfFax, Email1, Email2 As String
        Remittent1 = ""
        Remittent2 = ""
        'Gatan mm
        If Not IsDBNull(objPas.PasAdr1) Then
            Adr1 = objPas.PasAdr1
        Else
            Adr1 = ""
        End If
        If Not IsDBNull(objPas.PasAdr2) Then
            Adr2 = objPas.PasAdr2
        Else
            Adr2 = ""
        End If
        'Adr3 not mapped in Opus
        Adr3 = ""
        'Ort & postnummer
        If Not IsDBNull(objPas.PasPostNr) Then
            Postnr = objPas.PasPostNr
            Adr3 = objPas.PasPostSted
        Else
            Postnr = ""
            Adr3 = ""
        End If
        'Hem- & arbetstelefon
        If Not IsDBNull(objPas.PasTlfPrivat) Then
            Tlf1 = objPas.PasTlfPrivat
        Else
            Tlf1 = ""
        End If
        If Not IsDBNull(objPas.PasTlfArbeid) Then
            Tlf2 = objPas.PasTlfArbeid
        Else
            Tlf2 = ""
        End If
        'Fax
        If Not IsDBNull(objPas.PhoneFax) Then
            tlfFax = objPas.PhoneFax
        Else
            tlfFax = ""
        End If
        'Email
        If Not IsDBNull(objPas.Email) Then
            Email1 = objPas.Email
        Else
            Email1 = ""
        End If
        Email2 = ""

        ' Every key is written on every call, even when its value is empty, so values left from an
        ' earlier patient are overwritten.
        Dim sSection As String = "PracticeManagementInterface"
        Dim sKey As String = "USE_PRACTICE_MANAGEMENT"
        Dim sValue As String = "1"
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)

        sKey = "PATID" : sValue = KeyValue
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PATLNAME" : sValue = sENavn
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PATMNAME" : sValue = sMNavn
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PATFNAME" : sValue = sFNavn
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PATSOCSEC" : sValue = VVSNummer
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PATBD" : sValue = sFDato
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PROVIDER1" : sValue = Remittent1
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "PROVIDER2" : sValue = Remittent2
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "ADDRESS1" : sValue = Adr1
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "ADDRESS2" : sValue = Adr2
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "CITY" : sValue = Adr3
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "STATE" : sValue = ""
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "ZIP" : sValue = Postnr
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "HOMEPHONE" : sValue = Tlf1
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "WORKPHONE" : sValue = Tlf2
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "FAX" : sValue = tlfFax
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "EMAIL1" : sValue = Email1
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)
        sKey = "EMAIL2" : sValue = Email2
        WritePrivateProfileString(sSection, sKey, sValue, strIniFile)

        ' The program starts with its own folder as the working directory, and the application
        ' path is restored afterwards.
        ' A WinExec result of 31 or less (not started) is reported and returns 0.
        SetCurrentDirectory(sPath)
        ' The working directory must be sPath during the WinExec call and is restored right after
        ' it, before the result is checked.
        Dim lRet As Integer = WinExec(strPath, AppWinStyle.NormalFocus)
        SetCurrentDirectory(VB6.GetPath)
        If lRet <= 31 Then
            OPUS.UI.General.UserMessage.ShowError("Kunne ikke starte CliniView, kontroller innstillingene for Digital norrador")
            Return 0
        End If
        Return 1
' Reached only through On Error; the normal path returns before this label.
ErrHandler:
        OPUS.UI.General.UserMessage.ShowError("Link CliniView" & vbCr & vbLf & "Run-time Error #" & CStr(Err.Number) & " - " & Err.Description)
        Return 0
    End Function

End Module
