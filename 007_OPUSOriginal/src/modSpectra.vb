Option Strict Off
Option Explicit On

Partial Module modSpectra

    'The return (result) from the Spectra startslide window procedure
    Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As Integer, ByVal HWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    'Function for subclassing
    Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal HWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    'Converts character from OEM character set to ANSI character set.
    Declare Function OemToChar Lib "user32" Alias "OemToCharA" (ByVal lpszSrc As String, ByVal lpszDst As String) As Integer

    'Constants for subclassing
    Public lpPrevWndProc As Integer
    Public Const WM_LBUTTONDOWN As Short = &H201S      'Scope window messages
    Public Const WM_USER As Short = &H400S 'Scope window messages
    Public Const GWL_WNDPROC As Short = (-4)    'Scope Window Class

    'Client information constants
    Public Const CI_NONE As Short = 0
    Public Const CI_RESULT_OK As Short = 1
    Public Const CI_PARSE_OK As Short = 2
    Public Const CI_PARSE_ERROR As Short = 3
    Public Const CI_DISCONNECTED As Short = 4
    Public Const CI_RESULT_PARSE_ERROR As Short = 6
    Public Const CI_SERVER_TIME_OUT As Short = 7
    Public Const CI_UNKNOWN_SESSION As Short = 8

    ''' <summary>
    ''' Equals WM_USER + 100 (1024 + 100), the message the client window sends when it has something
    ''' for us.
    ''' </summary>
    Public Const CM_SCOCLIMSG As Integer = 1124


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
