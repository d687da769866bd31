' Hands the selected patient to an external imaging program. It takes the program's command line
' and a hand-off file path from link entry 12, starts the program, and then writes one
' semicolon-separated line of patient data to that file. The function returns 1 on success and 0
' on any other outcome.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Module DBSWin

    Const MaxLenName As Short = 30
    Const MaxLenNr As Short = 20

    Dim strIntegrationFile As String
    Dim strDBSWin As String

    Dim strID As String
    Dim strName As String
    Dim strFirstName As String
    Dim strBirthDate As String

    Dim strMsg As String



    Public Function SendMessage() As Short
        Dim fnIntegration As Short
        On Error GoTo ErrorHandler
        ' With no selected patient the function exits with its default value 0 and shows no
        ' message.
        If GLBPID <= 0 Then
            Exit Function
        End If
        strDBSWin = GlbXRayLink(12).Cmd
        strIntegrationFile = GlbXRayLink(12).DB
        strID = objPas.Code1
        ' The personal number replaces the internal code only under language setting 4, and only
        ' when the link is configured to send it.
        If OpusLang = 4 AndAlso GlbXRayLink(12).ID = "PersNr" Then
            strID = PersonalNumber(OpusLang, True, True)
        End If
        strName = objPas.PasENavn
        strFirstName = objPas.PasFNavn
        If Not IsDBNull(objPas.PasFDato) Then
            strBirthDate = VB6.Format(objPas.PasFDato, "dd.mm.yyyy")
        Else
            OPUS.UI.General.UserMessage.ShowWarning("Link Dürr DBSWin:" & vbCrLf & LoadResString(446))
            Return 0
        End If
        ' Example: "Hansen;Kari;05.03.1980;1234;", including the trailing separator.
        strMsg = strName & ";" & strFirstName & ";" & strBirthDate & ";" & strID & ";"
        ' Shell returns the new process ID, so 0 means the program did not start; the file is
        ' written only after a successful start.
        If Shell(strDBSWin, 1) = 0 Then
            OPUS.UI.General.UserMessage.ShowError("Kunne ikke starte DBSWin, kontroller innstillingene for Digital norrador")
            Return 0
        Else
            fnIntegration = FreeFile()
            FileOpen(fnIntegration, strIntegrationFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            PrintLine(fnIntegration, strMsg)
            FileClose(fnIntegration)
            Return 1
        End If
ErrorHandler:
        OPUS.UI.General.UserMessage.ShowError("Link DBSWin" & vbCrLf & "Run-time Error #" & Err().Number & " - " & Err().Description)
        If fnIntegration <> 0 Then FileClose(fnIntegration)
        Return 0
    End Function
End Module
