Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Every public wrapper below creates the single shared clsCTakt on first use, so any of them may
''' be called first.
''' </summary>
Partial Module modCtakt

    Public oCTakt As clsCTakt
    Private isStarted As Boolean
    Private bq As Integer

    ''' <summary>
    ''' Error code and message are cleared only on success. On failure they keep whatever
    ''' clsCTakt.OKToSend put there.
    ''' </summary>
    Public Function OKToSendToCtakt(ByRef FHPid As Integer, ByRef ErrCode As Short, ByRef ErrMsg As String) As Boolean
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        If oCTakt.OKToSend(FHPid, ErrCode, ErrMsg) = True Then
            ErrCode = 0
            ErrMsg = ""
            OKToSendToCtakt = True
        Else
            OKToSendToCtakt = False
        End If
    End Function

    ''' <summary>
    ''' The result stays False unless clsCTakt confirms the plan exists.
    ''' </summary>
    Public Function FHPExists(ByRef FHPid As Integer) As Boolean
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        If oCTakt.FHPExists(FHPid) = True Then
            FHPExists = True
        End If
    End Function


    Public Sub OpenCTakt()
        ' starter strukturplanen
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.OpenCTakt()
    End Sub


    Public Sub OpenCTaktWithNewFHP(ByRef lngPid As Integer, ByRef pubWID As Integer, ByRef pubCID As Integer, ByRef FHPid As Integer)
        ' Open Ctakt with new case and new formHandlingsplan or new Form in exsitsing formHandlingsplan
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, FHPid)

    End Sub

    Public Sub OpenCTaktWithFHPCase(ByRef FHPid As Integer)
        ' Open Ctakt with case from formHandlingsplan
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.OpenCTaktWithFHPCase(FHPid)
    End Sub

    Public Sub OpenCTaktWithExistCase(ByRef CTaktId As Integer)
        ' Open Ctakt with existing case
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.OpenCTaktWithExistCase(CTaktId)
    End Sub

    Public Sub OpenCTaktWithNewCase(ByRef lngPid As Integer, ByRef pubWID As Integer, ByRef pubCID As Integer)
        ' Open Ctakt with New case
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.OpenCTaktWithNewCase(lngPid, pubWID, pubCID)
    End Sub

    Public Sub OpenCTaktWithPatient(ByRef lngPid As Integer)
        ' Open Ctakt with Patient
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.OpenCTaktWithPatient(lngPid)
    End Sub


    ''' <summary>
    ''' This tests the key's Path value, while CtaktExe launches the key's default value. Neither
    ''' the configured path nor the registry path is checked on disk here.
    ''' </summary>
    Public Function CTaktInstalled() As Boolean
        ' Sjekker om Ctakt er installert på denne maskinen
        If CStr(OPUS.Global.OpusGlobal.Instance().Setting.GetSetting(11000, 20)) <> "" Then
            ' Det er angitt en bane
            CTaktInstalled = True
        Else
            ' Sjekker i WINDOWS\REGISTER
            CTaktInstalled = False

            Dim LinkKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Link.exe", False)
            If LinkKey IsNot Nothing AndAlso CStr(LinkKey.GetValue("Path", "")) <> "" Then
                CTaktInstalled = True
            Else
                CTaktInstalled = False
            End If
        End If
    End Function

    Public Function GetCTaktUser(ByRef PID As Integer) As String
        ' Sjekk brukernavn i Ctakt
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        GetCTaktUser = oCTakt.GetCTaktUser(PID)
    End Function

    Public Sub AddNewCTaktUser(ByRef PID As Integer, ByRef Username As String)
        ' Legger til bruker i Ctakt
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.AddNewCTaktUser(PID, Username)
    End Sub

    Public Sub UpdateCTaktUser(ByRef PID As Integer, ByRef Username As String)
        ' Endrer brukernavn i Ctakt
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.UpdateCTaktUser(PID, Username)
    End Sub

    Public Sub DeleteCTaktUser(ByRef PID As Integer)
        ' Sletter bruker i Ctakt
        If isStarted = False Then
            oCTakt = New clsCTakt
            isStarted = True
        End If
        oCTakt.DeleteCTaktUser(PID)
    End Sub


    ''' <summary>
    ''' A path from setting 11000/20 is returned as given. A registry path is returned only if Dir
    ''' finds the file. Any error leaves the result as far as it got, often "".
    ''' </summary>
    Public Function CtaktExe() As String
        On Error Resume Next

        Dim CtaktBane As String
        Dim MyRegistry As RegistryKey

        ' Henter Ctakts Path fra opusinternsetting
        CtaktBane = CStr(OPUS.Global.OpusGlobal.Instance().Setting.GetSetting(11000, 20))
        If CtaktBane = "" Then
            ' Hvis ikke Ctaktbanen er definert henter vi den fra registeret
            MyRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Link.exe", False)
            If Not (MyRegistry Is Nothing) Then
                CtaktBane = CStr(MyRegistry.GetValue("", ""))
            End If

            If Dir(CtaktBane) = "" Then
                CtaktBane = ""
            End If
        End If
        CtaktExe = CtaktBane

    End Function


    Public Function CtaktPopup() As Integer

        OPUS.UI.General.UserMessage.ShowInformation("TODO: Ctakt.CtaktPopup")

    End Function

End Module
