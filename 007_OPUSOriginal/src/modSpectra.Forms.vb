Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modSpectra.vb; they wait for the forms/reports frmSpectra (issues 14, 15).
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: ScoWindowProc: BC30451 'frmSpectra' is not declared.

Partial Module modSpectra
    ''' <summary>
    ''' Every message, this one included, is passed on to the procedure held in lpPrevWndProc. That
    ''' value must be set before any message arrives.
    ''' </summary>
    Public Function ScoWindowProc(ByVal hw As Integer, ByVal uMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

        Select Case uMsg
            Case CM_SCOCLIMSG
                ' The message only enables MsgTimer, so result polling runs later from the timer
                ' and not inside the window procedure.
                frmSpectra.DefInstance.MsgTimer.Enabled = True
            Case Else
                ' Simply process the Windows message
        End Select
        'Call our new window procedure
        ScoWindowProc = CallWindowProc(lpPrevWndProc, hw, uMsg, wParam, lParam)

    End Function
End Module
