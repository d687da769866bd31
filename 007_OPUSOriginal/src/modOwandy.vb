Imports OPUS.UI.General

Partial Module modOwandy

    Private Const szClass As String = "MjLinkWndClass"
    Private Declare Ansi Function SendMessageByString Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal nMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer

    Friend hWndQV As IntPtr

    Private Function ExecCmd(ByVal lpszCmdLine As String) As Integer
        Dim lRet As Integer
        Dim nCount As Integer = 0

        Do
            If IsWindow(hWndQV) = 0 Then
                hWndQV = FindWindow(Nothing, szClass)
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

End Module
