Imports OPUS.UI.General

Partial Module modOwandy

    ''' <summary>
    ''' Window class searched for to find the running viewer's link window.
    ''' </summary>
    Private Const szClass As String = "MjLinkWndClass"
    ''' <summary>
    ''' The Ansi declaration marshals lParam as a pointer to an ANSI string.
    ''' </summary>
    Private Declare Ansi Function SendMessageByString Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal nMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer

    ''' <summary>
    ''' The handle is cached between calls and checked with IsWindow before reuse.
    ''' </summary>
    Friend hWndQV As IntPtr

    Private Function ExecCmd(ByVal lpszCmdLine As String) As Integer
        Dim lRet As Integer
        Dim nCount As Integer = 0

        ' Makes at most six attempts with a one-second sleep after each miss, e.g. nCount reaches
        ' 6 after the sixth failure and the loop ends, returning 0. Message 12 is WM_SETTEXT,
        ' which carries the command text to the viewer.
        Do
            If IsWindow(hWndQV) = 0 Then
                hWndQV = FindWindow(szClass, Nothing)
            End If

            If IsWindow(hWndQV) <> 0 Then
                lRet = SendMessageByString(hWndQV, 12, 0, lpszCmdLine)
                Exit Do
            Else
                Sleep(1000)
                nCount = nCount + 1
            End If
        Loop While nCount <= 5

        ExecCmd = lRet

    End Function


    Function StartQV(ByVal Mode As String) As Long
        Dim iMode As Long
        Dim ModeS As String = Nothing
        Dim KeyStr As String
        Dim DBPath As String
        Dim DBDisk As String

        Dim QVCmd As String
        Dim HistCmd As String
        Dim ResCmd As String

        Dim sPasLName As String
        Dim sPasFName As String
        Dim sPasNr As String

        Dim lRet As Double
        Dim lMsgRet As Long

        ' With no patient selected (GLBPID not above 0), nothing runs and the function returns 0.
        If GLBPID > 0 Then

            If Mode <> "" Then
                ModeS = UCase(Left(Mode, 1))
            End If

            ' A Mode starting with b or B starts the viewer without focus and skips the foreground
            ' call at the end.
            If ModeS = "B" Then
                iMode = vbNormalNoFocus
            Else
                iMode = vbNormalFocus
            End If

            QVCmd = GlbXRayLink(20).Cmd
            DBPath = GlbXRayLink(20).DB
            DBDisk = Left(DBPath, 1)

            sPasLName = Left(objPas.PasENavn, 20)
            sPasFName = Left(objPas.PasFNavn, 20)
            sPasNr = CType(objPas.Code1, String)
            ' The patient number may have at most five characters; the names are cut to 20.
            If (Len(sPasNr) > 5) Then
                UserMessage.ShowError("Pasientnummer kan ikke ha mer enn 5 siffer!")
                StartQV = 0
                Exit Function
            End If

            KeyStr = "/P:" & sPasNr & "," & sPasLName & "," & sPasFName

            HistCmd = "/SET_PATIENT_PATH_TO: " & DBPath
            ResCmd = KeyStr

            lMsgRet = 0&


            ' The viewer is started with its drive letter and /LINK 0. ExecCmd's retries give it
            ' time to create its window, then the path command is sent before the patient key.
            lRet = Shell(QVCmd & " " & DBDisk & " /LINK " & Trim(Str(lMsgRet)), iMode)

            Call ExecCmd(HistCmd)
            Call ExecCmd(ResCmd)

            If ModeS <> "B" And IsWindow(hWndQV) <> 0 Then Call SetForegroundWindow(hWndQV)

            StartQV = 1
            Exit Function
        End If

    End Function
End Module
