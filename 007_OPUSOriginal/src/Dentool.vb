' Finds the DenTool program and its data folder, starts or activates it, and copies the text it
' leaves behind into the patient journal. StartDenTool clears Opus.txt, writes the module number
' to Shortcut.txt and then starts DenTool or brings its window forward. CheckDenToolPrintout later
' reads Opus.txt from the same folder and cleans each line. It then offers to store the lines and
' deletes the file.
Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Dentool
    Public Function DenToolPath() As String
        ' With Resume Next, a failing setting or registry read leaves DenToolBane empty, so
        ' callers get an empty string instead of an error.
        On Error Resume Next
        Dim DenToolBane As String

        ' Henter DenTools Path fra opusinternsetting
        DenToolBane = CStr(OPUS.Global.OpusGlobal.Instance().Setting.GetSetting(11000, 19))
        ' Hvis ikke DenTool-banen er definert bruker vi denne:
        If DenToolBane = "" Then
            Dim MyRegistry As RegistryKey
            ' Fallback: the default value of the App Paths key for DenTool.exe holds the full
            ' executable path.
            MyRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\DenTool.exe", False)
            If Not (MyRegistry Is Nothing) Then
                DenToolBane = CStr(MyRegistry.GetValue("", ""))
            End If
        End If
        ' A path whose file is missing gives an empty result. Otherwise the last four characters
        ' are swapped for " Data", so C:\DT\DenTool.exe becomes C:\DT\DenTool Data.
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
    ''' Uses the same lookup order as DenToolPath but returns the executable itself, without a Dir
    ''' check; StartDenTool passes it to Shell.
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
    ''' Rebuilds the string one character at a time, replacing five specific characters with ø, æ,
    ''' ö, ä and å, then trims the ends.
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


    Public Sub CheckDenToolPrintout()
        On Error GoTo ErrorHandler
        Dim FileName As String
        Dim intFF As Short
        Dim strLine() As String
        Dim Answer As System.Windows.Forms.DialogResult
        Dim antLinjer As Integer
        Dim Temp As Integer
        Dim strTekst As String

        FileName = DenToolPath() & "\Opus.txt"
        If Dir(FileName) = "" Then Exit Sub

        ReDim strLine(0)
        intFF = FreeFile()
        FileOpen(intFF, FileName, OpenMode.Input)
        Do Until EOF(intFF)
            ' The array grows by one per line, so antLinjer ends as the line count and UBound as
            ' antLinjer - 1; an empty file skips the question.
            ReDim Preserve strLine(antLinjer)
            strLine(antLinjer) = LineInput(intFF)
            antLinjer = antLinjer + 1
        Loop
        FileClose(intFF)

        If antLinjer > 0 Then
            Answer = OPUS.UI.General.UserMessage.ShowQuestion(LoadResString(8004))
            If Answer = System.Windows.Forms.DialogResult.Yes Then
                For Temp = 0 To UBound(strLine)
                    strTekst = FixDenToolString(strLine(Temp))
                    ' Each cleaned line becomes its own Journal row with today's date, the current
                    ' time, code 22600 and status 'U'. Single quotes are doubled so they stay
                    ' inside the SQL literal.
                    sqlExecute("INSERT INTO Journal (PID,Tekst,BID,RID,User_ID,Dato,Kode,Status,Fakturert) VALUES (" _
                             & GLBPID & ",'" & Replace(strTekst, "'", "''") & "'," & pubWID & "," & pubCID & "," & OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString & "," _
                             & sqlDato(Today, False, VB6.Format(Now, "HH:MM")) & ",22600,'U',1)", 0, True)
                Next
            End If
        End If

        ' The file is deleted whatever the user answered, so the same output is not offered again.
        Kill(FileName)

        Exit Sub

ErrorHandler:
        VisErr("Dentool.CheckDentoolPrintout")

    End Sub

    Public Function StartDenTool(Optional ByVal Module_Renamed As Integer = 0) As Boolean
        Dim MyFolder As String
        Dim intFF As Short

        On Error GoTo ErrorHandler

        ' Deleting the old Opus.txt means CheckDenToolPrintout sees only output written after this
        ' launch.
        MyFolder = DenToolPath() & "\Opus.txt"
        If Dir(MyFolder) <> "" Then
            Kill(MyFolder)
        End If

        MyFolder = DenToolPath() & "\Shortcut.txt"
        If Dir(MyFolder) <> "" Then
            Kill(MyFolder)
        End If
        intFF = FreeFile()
        FileOpen(intFF, MyFolder, OpenMode.Output)
        ' The module number is written as four digits, so 7 becomes 0007.
        PrintLine(intFF, VB6.Format(Module_Renamed, "0000"))
        FileClose(intFF)

        ' An existing window titled DenTool is brought forward instead of starting a second copy.
        If WINApi.FindWindow(vbNullString, "DenTool") > 0 Then
            AppActivate("DenTool")
            StartDenTool = True
            Exit Function
        End If

        br = Shell(DenToolExe(), AppWinStyle.NormalFocus)
        StartDenTool = True

        Exit Function

' After showing the error the function returns its default False.
ErrorHandler:
        VisErr("Dentool.StartDentool")

    End Function
End Module
