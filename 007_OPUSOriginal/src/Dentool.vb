Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Dentool
    ''' <summary>
    ''' Returns the DenTool data folder: the exe path with its last four characters replaced by "
    ''' Data". For example, C:\DenTool\DenTool.exe becomes C:\DenTool\DenTool Data. It returns "" if
    ''' no path is found or the file does not exist.
    ''' </summary>
    Public Function DenToolPath() As String
        On Error Resume Next
        Dim DenToolBane As String

        ' Henter DenTools Path fra opusinternsetting
        DenToolBane = CStr(OPUS.Global.OpusGlobal.Instance().Setting.GetSetting(11000, 19))
        ' Hvis ikke DenTool-banen er definert bruker vi denne:
        If DenToolBane = "" Then
            Dim MyRegistry As RegistryKey
            MyRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\DenTool.exe", False)
            If Not (MyRegistry Is Nothing) Then
                DenToolBane = CStr(MyRegistry.GetValue("", ""))
            End If
        End If
        If DenToolBane <> "" Then
            If Dir(DenToolBane) = "" Then
                DenToolBane = ""
            Else
                ' Bytter ut .exe med spesialordet " Data"
                DenToolBane = Left(DenToolBane, Len(DenToolBane) - 4) & " Data"
            End If
        End If
        DenToolPath = DenToolBane
    End Function

    ''' <summary>
    ''' Unlike DenToolPath, this does not check that the file exists. If the registry key is
    ''' missing, the failing call is skipped and "" is returned.
    ''' </summary>
    Public Function DenToolExe() As String
        On Error Resume Next
        Dim DenToolBane As String

        ' Henter DenTools Path fra opusinternsetting
        DenToolBane = CStr(OPUS.Global.OpusGlobal.Instance().Setting.GetSetting(11000, 19))
        ' Hvis ikke DenTool-banen er definert bruker vi denne:
        If DenToolBane = "" Then
            Dim MyRegistry As RegistryKey
            MyRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\DenTool.exe", False)
            DenToolBane = CStr(MyRegistry.GetValue("", ""))
        End If
        DenToolExe = DenToolBane
    End Function


    Private br As Integer




    ''' <summary>
    ''' Maps single export characters back to the Nordic letters listed below, then trims
    ''' surrounding spaces.
    ''' </summary>
    Private Function FixDenToolString(ByVal strInput As String) As String
        Dim strChar As String
        Dim strOld As String
        Dim Temp As Short
        strChar = ""
        strOld = ""

        For Temp = 1 To Len(strInput)
            strChar = Mid(strInput, Temp, 1)
            Select Case strChar
                Case "¯"
                    strOld = strOld & "ø"
                Case "Ê"
                    strOld = strOld & "æ"
                Case "ˆ"
                    strOld = strOld & "ö"
                Case "‰"
                    strOld = strOld & "ä"
                Case "Â"
                    strOld = strOld & "å"
                Case Else
                    strOld = strOld & strChar
            End Select
        Next Temp
        FixDenToolString = Trim(strOld)
    End Function

End Module
