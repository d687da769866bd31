' Wraps one shared clsCTakt object behind module-level functions, and starts the Ctakt program.
' Each wrapper creates the object on first use, guarded by isStarted, and then forwards its
' arguments, so all callers use the same instance. CTaktInstalled and CtaktExe find the program
' from the internal setting or from the Link.exe App Paths registry key. StartCtakt writes an XML
' link file to the temp folder and starts that program with the file as an argument.
Imports Microsoft.Win32
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modCtakt

    ''' <summary>
    ''' Created lazily by whichever wrapper runs first; isStarted, not a Nothing check, decides
    ''' whether to create it.
    ''' </summary>
    Public oCTakt As clsCTakt
    Private isStarted As Boolean
    ''' <summary>
    ''' Receives the process ID returned by Shell in StartCtakt.
    ''' </summary>
    Private bq As Integer

    ''' <summary>
    ''' On success the ByRef error code and message are reset to 0 and empty; on failure they keep
    ''' whatever OKToSend set.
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
    ''' Returns False unless the shared object reports that the plan exists.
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
    ''' A non-empty internal setting counts as installed without checking the file. Otherwise the
    ''' Link.exe App Paths key must exist and have a non-empty Path value. The key is closed either
    ''' way.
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
            If LinkKey IsNot Nothing Then LinkKey.Close()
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


    Public Function CtaktExe() As String
        ' Resume Next turns any failing lookup into an empty result rather than an error.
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
                MyRegistry.Close()
            End If

            ' Only a path taken from the registry is checked with Dir; a path from the setting is
            ' returned even if the file is missing.
            If Dir(CtaktBane) = "" Then
                CtaktBane = ""
            End If
        End If
        CtaktExe = CtaktBane

    End Function


    Public Function CtaktPopup() As Integer

        OPUS.UI.General.UserMessage.ShowInformation("TODO: Ctakt.CtaktPopup")

    End Function


    ''' <summary>
    ''' The link file is named after handle, so 42 gives 42.xml in the temp folder. Mode 2 is the
    ''' only value that adds patient data to the envelope. Any other mode writes an empty envelope.
    ''' </summary>
    Public Function StartCtakt(ByVal handle As Integer, Optional ByRef Mode As Integer = 0) As Boolean
        On Error GoTo ErrorHandler
        Dim intFFSource As Short
        Dim tmpLinkFileName As String
        Dim szBuf As String

        ' Finner temp-mappe for å legge link.xmlfil
        szBuf = Space(512)
        ' GetTempPath fills the space-padded buffer; cutting after the last backslash drops the
        ' padding and terminator.
        If WINApi.GetTempPath(Len(szBuf), szBuf) > 0 Then
            szBuf = Left(szBuf, InStrRev(szBuf, "\"))
            tmpLinkFileName = szBuf & CStr(handle) & ".xml"
        Else
            OPUS.UI.General.UserMessage.ShowError("Kunne ikke opprette linkfil")
            Exit Function
        End If


        intFFSource = FreeFile()
        ' LockWrite stops other processes from writing the file while it is being built.
        FileOpen(intFFSource, tmpLinkFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)


        'Oppretter ctakt filene:

        PrintLine(intFFSource, "<?xml version=""1.0"" encoding=""UTF-8""?>")
        PrintLine(intFFSource, "<Envelope LIFFVersion=""2.0"">")

        Select Case Mode
            Case 2
                PrintLine(intFFSource, "<Newcase>")
                ' Escape replaces XML special characters in the names so they do not break the
                ' markup.
                PrintLine(intFFSource, "<PatientFirstName>" & System.Security.SecurityElement.Escape(objPas.PasFNavn) & "</PatientFirstName>")
                PrintLine(intFFSource, "<PatientLastName>" & System.Security.SecurityElement.Escape(objPas.PasENavn) & "</PatientLastName>")
                If objPas.PasPersNr <> "" Then
                    Select Case OpusLang
                        ' For OpusLang 1 to 4 the ID comes from PASIENT.CreatePersonalNumber.
                        ' Otherwise it is DDMMYY, a dash and the personal number, so 5 March 1980
                        ' with 12345 gives 050380-12345.
                        Case 1 To 4
                            PrintLine(intFFSource, "<PatientId>" & PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True) & "</PatientId>")
                        Case Else
                            PrintLine(intFFSource, "<PatientId>" & VB6.Format(objPas.PasFDato, "DDMMYY") & "-" & objPas.PasPersNr & "</PatientId>")
                    End Select
                Else
                    ' Without a personal number only the birth date is sent. It is sent only when
                    ' it is later than 30 Dec 1899; earlier dates produce no PatientId element.
                    If objPas.PasFDato > #12/30/1899# Then
                        PrintLine(intFFSource, "<PatientId>" & VB6.Format(objPas.PasFDato, "DDMMYY") & "</PatientId>")
                    End If
                End If
                PrintLine(intFFSource, "</Newcase>")
            Case Else
        End Select

        PrintLine(intFFSource, "</Envelope>")
        FileClose(intFFSource)
        ' Zeroing the file number keeps the error handler from closing an already closed file.
        intFFSource = 0

        'opens the LIFF file in Ctakt:
        bq = Shell("""" & CtaktExe() & """ path=""" & tmpLinkFileName & """ version=2 removefiles=1", AppWinStyle.NormalFocus)
        StartCtakt = True
        Exit Function

ErrorHandler:
        ' Closes the file only if it was still open when the error happened, then reports the
        ' error; the function returns its default False.
        If intFFSource <> 0 Then FileClose(intFFSource)
        VisErr("Ctakt.StartCtakt")
    End Function
End Module
