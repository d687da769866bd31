' Starts and stops an external image viewer through command-line switches taken from the link
' table. SendMessage passes the patient number, both names and a caller-supplied window handle,
' then activates the viewer window.
Partial Module DentAView

    Public Function HentAntallBilder(ByVal PID As Integer) As Short

    End Function


    Public Sub Stopp()
        Dim strApplication As String
        Dim retval As String
        strApplication = GlbXRayLink(0).Cmd

        On Error Resume Next
        ' Window style 2 runs the stop command minimized, and any error is ignored.
        retval = Shell(strApplication & " /C", 2)

    End Sub

    Public Function SendMessage(ByVal handle As Integer) As Short
        Dim PID As Integer
        Dim strApplication As String
        Dim strDatabase As String
        strApplication = GlbXRayLink(5).Cmd
        strDatabase = GlbXRayLink(5).DB
        If GLBPID > 0 Then
            PID = objPas.Code1

            Call PasVelgRS(GLBPID)
            ' The record-set code is used whenever an actor exists and its code is non-zero.
            If objPasRS.ActorID <> 0 Then
                '(0 = ikke opprettet, -1 = ikkeeksisterende pasient)
                If objPasRS.Code1 <> 0 Then PID = objPasRS.Code1
            End If

            On Error GoTo ErrorHandler
            ' Example arguments: /D:<database> /P:1234:Kari:Hansen /B:5678.
            Shell(strApplication & " /D:" & strDatabase & " /P:" & PID & ":" & objPas.PasFNavn & ":" & objPas.PasENavn & " /B:" & handle, 2)
        Else
            OPUS.UI.General.UserMessage.ShowWarning(LoadResString(399))
        End If

        On Error Resume Next
        ' Activation also runs after the no-patient warning, so that path returns 1 too.
        AppActivate("Dent-A-View")
        Err().Clear()

        SendMessage = 1
        Exit Function
ErrorHandler:
        OPUS.UI.General.UserMessage.ShowInformation(LoadResString(400))
        SendMessage = 0
        Exit Function

    End Function
End Module
