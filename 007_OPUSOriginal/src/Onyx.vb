' Starts the external OnyxView or OnyxCeph program for the selected patient. SendMessage reads the
' program folder and the patient-data file path from Onyx.ini. It writes the patient's code, birth
' date, sex, last name and first name to that file, one per line, then starts the program with the
' patient code as its argument. The module-level strings carry these pieces between the steps. The
' result is 1 after a successful start and stays 0 when no patient is selected, the start fails or
' a file error is trapped.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Module Onyx
	
    ''' <summary>
    ''' Holds exactly one character, the sex code written to the integration file.
    ''' </summary>
    Dim strSex As Compatibility.VB6.FixedLengthString = New Compatibility.VB6.FixedLengthString(1)
    Dim strIntegrationFile, strOnyx As String
    Dim strPatID, strBirthDate, strLastName, strFirstName As String
    Dim strMsg As String
	
    Const MAXID As Short = 20
	
    Function SendMessage(Optional ByRef Mode As String = "") As Short
        '********************************************************************
        'Comments:
        'Starts OnyxView or OnyxCeph for the current patient
        '
        'Parameters: Mode
        '
        'Returns:    1 or 0 if no patient selected
        '
        '********************************************************************
        Dim fNo As Short
        Dim strShortMode As String = ""
        Dim strSection As String = ""
        Dim strItem As String = ""
        Dim strDefault As String = ""
        Dim strValue As String = ""

        ' With no selected patient nothing runs and the result keeps its default of 0.
        If GLBPID > 0 Then

            ' Only the first letter counts, in any case: "view" gives OnyxView, while any other
            ' value, including empty, falls through to OnyxCeph.
            If Mode <> "" Then strShortMode = UCase(Left(Mode, 1))

            Select Case strShortMode
                Case "V"
                    strShortMode = "v"
                Case "C"
                    strShortMode = "c"
                Case Else
                    strShortMode = "c"
            End Select

            strSection = "Module"
            Select Case strShortMode
                Case "v"
                    strItem = "OnyxView"
                Case "c"
                    strItem = "OnyxCeph"
            End Select

            strValue = Space(255)
            ' The API fills the 255-space buffer with a null-terminated value, which the next line
            ' cuts at the first null. A bare file name makes Windows look for Onyx.ini in the
            ' Windows directory.
            GetPrivateProfileString(strSection, strItem, strDefault, strValue, Len(strValue) - 1, "Onyx.ini")
            strOnyx = Left(strValue, InStr(strValue, vbNullChar) - 1)

            Select Case strShortMode
                Case "v"
                    ' The folder from the ini is joined directly to the exe name, so it must end
                    ' with a path separator.
                    strOnyx = strOnyx & "OnyxView.exe"
                Case "c"
                    strOnyx = strOnyx & "OnyxCeph.exe"
            End Select

            'Get the integration file
            strSection = "Kommunikation"
            strItem = "PatDat"
            strValue = Space(255)
            GetPrivateProfileString(strSection, strItem, strDefault, strValue, Len(strValue) - 1, "Onyx.ini")
            strIntegrationFile = Left(strValue, InStr(strValue, vbNullChar) - 1)

            'Build the file
            strPatID = objPas.Code1

            strBirthDate = ""
            If Not IsDBNull(objPas.PasFDato) Then
                ' For example, a birth date of 5 March 2001 is written as "05.03.2001".
                strBirthDate = VB6.Format(objPas.PasFDato, "dd.mm.yyyy")
            End If

            If objPas.Sex = Patient.SexEnum.Male Then
                strSex.Value = "M"
            ElseIf objPas.Sex = Patient.SexEnum.Female Then
                strSex.Value = "F"
            Else
                strSex.Value = ""
            End If
            strLastName = objPas.PasENavn
            strFirstName = objPas.PasFNavn
            ' The order is fixed: code, birth date, sex, last name, first name, each ending in
            ' CRLF. PrintLine then adds one more line break.
            strMsg = strPatID & vbCrLf & strBirthDate & vbCrLf & strSex.Value & vbCrLf & strLastName & vbCrLf & strFirstName & vbCrLf

            ' Only the file writing and the program start below are trapped, not the ini reads
            ' above.
            On Error GoTo ErrorTrap
            fNo = FreeFile()
            ' Output mode replaces any earlier contents, so the file always describes the current
            ' patient only.
            FileOpen(fNo, strIntegrationFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            PrintLine(fNo, strMsg)
            FileClose(fNo)

            strOnyx = strOnyx & " " & strPatID
            ' WinExec returns a value below 32 on failure; show mode 9 restores the window. On
            ' failure the result stays 0.
            If WinExec(strOnyx, 9) < 32 Then 'WinExec win9x)
                UserMessage.ShowError("Failed to start Onyx")
                Exit Function
            Else
                SendMessage = 1
            End If
        End If

        Exit Function
ErrorTrap:
        UserMessage.ShowError("Link Onyx" & vbCrLf & "Run-time Error #" & Err.Number & " - " & Err.Description)
        ' fNo is nonzero only once FreeFile has run, so the handle is closed only when the file
        ' may be open.
        If fNo <> 0 Then FileClose(fNo)
    End Function

End Module
