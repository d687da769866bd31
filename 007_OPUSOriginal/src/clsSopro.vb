' Passes the current patient's details from objPas to an external imaging program. Start writes
' them to an INI file named SI.ini, then launches the command set in GlbXRayLink(21) with that
' file's path. It first picks the file location, then fills the Patient section, then appends
' Code1 and the -A: switch to the command and runs it with WinExec. It returns 1 when the program
' starts and 0 on failure or when GLBPID is not positive.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Class clsSopro


    Friend Function Start(ByVal handle As Integer, Optional ByVal Mode As String = "") As Short
        Dim lDB As String = "", lCmd As String = ""
        Dim Sec As String = ""
        Dim sbuffer As New VB6.FixedLengthString(512), lSI As String = ""
        Dim strEName As String = "", strFName As String = ""
        Dim strBirthDate As String = "", strNational As String = ""
        Dim strAdress1 As String = "", strAdress2 As String = "", strZipCode As String = ""
        Dim strTown As String = "", strPhone1 As String = "", strPhone2 As String = ""
        Dim strState As String = "", strEmail As String = ""


        On Error GoTo Err_
        ' Nothing is written and nothing starts in this case, and the Short result keeps its
        ' default of 0.
        If GLBPID <= 0 Then
            Exit Function
        End If

        lCmd = GlbXRayLink(21).Cmd
        lDB = GlbXRayLink(21).DB
        ' With no folder configured, the Windows temp path is used. GetTempPath fills the padded
        ' buffer, and cutting at the last backslash drops the padding, so "C:\Temp\" plus spaces
        ' becomes "C:\Temp\SI.ini".
        If lDB = "" Then
            lDB = Space(512)
            If GetTempPath(Len(lDB), lDB) > 0 Then
                lDB = Left(lDB, InStrRev(lDB, "\"))
                lDB = lDB & "SI.ini"
            End If
        Else
            If Right(lDB, 1) <> "\" Then
                lDB = lDB & "\"
            End If
            lDB = lDB & "SI.ini"
        End If

        strEName = objPas.PasENavn
        strFName = objPas.PasFNavn
        ' Birth date and national number stay empty unless a date is set, and the national number
        ' also needs PasPersNr. For example, 5 March 1980 with "12345" gives "800305-12345" when
        ' OpusLang is 1 and "050380-12345" otherwise.
        If objPas.PasFDato > Date.MinValue Then
            strBirthDate = VB6.Format(objPas.PasFDato, "Short Date")
            If objPas.PasPersNr <> "" Then
                Select Case OpusLang
                    Case 1
                        strNational = VB6.Format(objPas.PasFDato, "YYMMDD") & "-" & objPas.PasPersNr
                    Case Else
                        strNational = VB6.Format(objPas.PasFDato, "DDMMYY") & "-" & objPas.PasPersNr
                End Select

            End If
        End If
        strAdress1 = objPas.PasAdr1
        strAdress2 = objPas.PasAdr2
        strState = ""
        strZipCode = objPas.PasPostNr
        strTown = objPas.PasPostSted
        strPhone1 = objPas.PasTlfPrivat
        strPhone2 = objPas.PasTlfArbeid
        strEmail = objPas.Email
        Sec = "Patient"
        ' Every key is written on each call, blank ones included, so values left by an earlier
        ' patient in the same file are overwritten.
        Call WritePrivateProfileString(Sec, "Name", strEName, lDB)
        Call WritePrivateProfileString(Sec, "FirstName", strFName, lDB)
        Call WritePrivateProfileString(Sec, "Address1", strAdress1, lDB)
        Call WritePrivateProfileString(Sec, "Address2", strAdress2, lDB)
        Call WritePrivateProfileString(Sec, "Address3", "", lDB)
        Call WritePrivateProfileString(Sec, "ZipCode", strZipCode, lDB)
        Call WritePrivateProfileString(Sec, "Town", strTown, lDB)
        Call WritePrivateProfileString(Sec, "Phone1", strPhone1, lDB)
        Call WritePrivateProfileString(Sec, "Phone2", strPhone2, lDB)
        Call WritePrivateProfileString(Sec, "BirthDate", strBirthDate, lDB)
        Call WritePrivateProfileString(Sec, "NationalNumber", strNational, lDB)
        Call WritePrivateProfileString(Sec, "State", strState, lDB)
        Call WritePrivateProfileString(Sec, "Country", "", lDB)
        Call WritePrivateProfileString(Sec, "Email", strEmail, lDB)
        lSI = CStr(objPas.Code1)
        ' The INI path is quoted so that a folder name with spaces stays one argument.
        lCmd = lCmd & " " & lSI & " -A:""" & lDB & """"


        ' Show mode 9 restores the window. Any result of 31 or less means the program did not start.
        If WinExec(lCmd, 9) <= 31 Then
            UserMessage.ShowError("Kunne ikke starte Sopro-Imaging, kontroller innstillingene for Digital norrador")
            Start = 0
            Exit Function
        End If
        Start = 1
        Exit Function
' Any run-time error in the steps above lands here and yields 0.
Err_:
        UserMessage.ShowError("Link Sopro-Imaging" & vbCrLf & "Run-time Error #" & Err.Number & " - " & Err.Description)
        Start = 0
    End Function
End Class
