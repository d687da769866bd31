' Passes the selected patient to an external imaging program. It writes an INI-style section of
' #KEY=value lines to the file named in link entry 9, starts the program if its window is absent,
' and then calls one of two native library functions. Only the number, names, birth date and sex
' carry data; the other keys are written empty.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Module DentalVision


    Const MaxLenName As Short = 32
    Const MaxLenNr As Short = 20

    Dim strIntegrationFile As String
    Dim strDentalVision As String

    Dim strIDNr As String
    Dim strNr As String
    Dim strName As String
    Dim strVorn As String
    Dim strStr As String
    Dim strPlz As String
    Dim strOrt As String
    Dim strGeb As String
    Dim strLand As String
    Dim strTeleHome As String
    Dim strTeleWork As String
    Dim strTelefax As String
    Dim strSocialID As String

    Dim strGroup As String

    Dim strSex As New VB6.FixedLengthString(1)

    Public Declare Function DVActivate Lib "dvapi32.dll" () As Integer
    Public Declare Function DVBgActivate Lib "dvapi32.dll" () As Integer


    ''' <summary>
    ''' Example: 1157 yields a fixed sentence, and any other number, such as 5, yields "Returned
    ''' #5".
    ''' </summary>
    Private Function ErrString(ByVal lngErrorNumber As Integer) As String

        Select Case lngErrorNumber
            Case 1157
                ErrString = "One of the library files needed to run this application cannot be found."
            Case Else
                ErrString = "Returned #" & lngErrorNumber
        End Select

    End Function


    Public Function SendMessage(Optional ByVal Mode As String = "") As Short
        Dim fnIntegration As Short
        Dim hwndWindow As Integer
        Dim strF As String


        strF = ""
        If GLBPID > 0 Then
            ' Only the first letter of Mode counts, ignoring case: "Background" selects "b", while
            ' an empty or other value selects "p".
            If Mode <> "" Then strF = UCase(Left(Mode, 1))
            If strF = "B" Then strF = "b" Else strF = "p"
            strDentalVision = GlbXRayLink(9).Cmd
            strIntegrationFile = GlbXRayLink(9).DB
            strIDNr = CStr(objPas.Code1)
            strNr = ""
            strName = objPas.PasENavn
            strVorn = objPas.PasFNavn
            ' January 1 of year 1 marks an unknown birth date and is sent empty; other dates are
            ' formatted like 05.03.1980.
            If objPas.PasFDato <> DataKonv.MakeDate("0001", "01", "01") Then
                strGeb = VB6.Format(objPas.PasFDato, "dd.mm.yyyy")
            Else
                strGeb = ""
            End If
            strStr = ""
            strPlz = ""
            strOrt = ""
            ' Sex codes are remapped: 1 becomes "0", 2 becomes "1", and anything else becomes "2".
            If objPas.Sex = 1 Then
                strSex.Value = "0"
            ElseIf objPas.Sex = 2 Then
                strSex.Value = "1"
            Else
                strSex.Value = "2"
            End If
            strLand = ""
            strTeleHome = ""
            strTeleWork = ""
            strTelefax = ""
            strSocialID = ""
            strGroup = "[DENTVIS]" & vbCrLf & "#PIDNR=" & strIDNr & vbCrLf & "#PNR=" & strNr & vbCrLf & "#PNAME=" & strName & vbCrLf & "#PVORN=" & strVorn & vbCrLf & "#PGEB=" & strGeb & vbCrLf & "#PSEX=" & strSex.Value & vbCrLf & "#PSTR=" & strStr & vbCrLf & "#PPLZ=" & strPlz & vbCrLf & "#PORT=" & strOrt & vbCrLf & "#PLAND=" & strLand & vbCrLf & "#PTELEHOME=" & strTeleHome & vbCrLf & "#PTELEWORK=" & strTeleWork & vbCrLf & "#PTELEFAX=" & strTelefax & vbCrLf & "#PSOCIALID=" & strSocialID
            ' Converts the text in place from the ANSI code page to the OEM code page before it is
            ' written.
            CharToOemBuff(strGroup, strGroup, Len(strGroup))
            On Error GoTo ErrorHandler
            fnIntegration = FreeFile()
            ' Output mode replaces any earlier file, and other writers are locked out until the
            ' file is closed.
            FileOpen(fnIntegration, strIntegrationFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            PrintLine(fnIntegration, strGroup)
            FileClose(fnIntegration)
            ' The program is started only when no window of this class exists; show style 9 is
            ' passed to WinExec.
            hwndWindow = FindWindow("SVMDIFRAME", Nothing)
            If hwndWindow = 0 Then
                ' A WinExec result of 31 or less (not started) is reported; the function then returns 0.
                If WinExec(strDentalVision, 9) <= 31 Then
                    OPUS.UI.General.UserMessage.ShowError("Failed to start DentalVision")
                    Exit Function
                End If
            End If
            If strF = "b" Then
                DVBgActivate()
            Else
                DVActivate()
            End If
            Return 1
        Else
            Return 0
        End If
ErrorHandler:
        OPUS.UI.General.UserMessage.ShowError("Link Dental Vision" & vbCrLf & "Run-time Error #" & Err().Number & " - " & Err().Description)
        ' The file number is non-zero only after FreeFile has run.
        If fnIntegration <> 0 Then FileClose(fnIntegration)
        Return 0
    End Function
End Module
