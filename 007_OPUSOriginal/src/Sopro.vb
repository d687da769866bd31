' Holds three launchers that hand the current patient (objPas) to external imaging programs, each
' reading its settings from one GlbXRayLink entry. clsViper.ExecDDEMessage and
' clsVixWin.PokeDDEMessageOld first start the program with WinExec when AppActivate finds no
' window with its title. They then open a DDE conversation, send patient text to it, and free the
' handles they created before returning. clsVixWin.PokeDDEMessage instead passes ID, name and
' image folder as command-line switches. clsDexis.Start writes the patient to a text file and
' passes that file's path after @. Failures end in a False or 0 result, mostly with a UserMessage
' shown.
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Original.modDigitalNorrador.DicomLink
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Global
Partial Public Class clsViper
    ' Viper

    ' DDE Callback function
    Private Sub DdeCallback(ByVal uType As Integer, ByVal uFmt As Integer, _
    ByVal hConv As Integer, _
    ByVal hszString1 As Integer, ByVal hszString2 As Integer, _
    ByVal hData As Integer, ByVal dwData1 As Integer, _
    ByVal dwData2 As Integer)

    End Sub

    ''' <summary>
    ''' Returns True once the DDE exchange has been attempted, even when no conversation could be
    ''' opened. It returns False when DdeInitialize fails or a runtime error reaches PROC_ERR.
    ''' </summary>
    Friend Function ExecDDEMessage(ByVal handle As Integer) As Short

        Dim idInst As Integer
        Dim c As WINApi.CONVCONTEXT
        Dim n As Short, lret As Short, sCmd As String
        Dim sServerName As String, sTopic As String
        Dim hServerName As Integer, hTopic As Integer, hConv As Integer, hItem As Integer
        Dim DDEFmt As Integer
        Dim RequestedMode As String
        Dim sPatientID As String, sPatientLastName As String
        Dim sPatientFirstName As String, sPatientStreet As String
        Dim sPatientZipCode As String, sPatientCity As String
        Dim sPatientState As String, sPatientPhoneHome As String
        Dim sPatientPhoneWork As String, sPatientEmail As String
        Dim sPatientWebsite As String, sPatientSex As String
        Dim sPatientNote As String, sPatientDOB As String
        Dim sPatientTrailingInfo As String
        Dim sFormat As String
        Dim sDentistUserName As String
        Dim sDentistLastName As String, sDentistFirstName As String
        Dim sDentistZipCode As String, sDentistCity As String
        Dim sDentistPhoneWork As String, sDentistEmail As String
        Dim sMessage As String

        Dim strPersonalNo As String


        RequestedMode = ""

        lret = True
        ExecDDEMessage = False

        ' The handle argument becomes the patient ID and the first field of the message. GLBPID
        ' fills the user-name field.
        sPatientID = CStr(handle)
        sCmd = GlbXRayLink(7).Cmd
        sDentistUserName = CStr(GLBPID)
        sServerName = "Opus Dental"
        sPatientLastName = objPas.PasENavn
        sPatientFirstName = objPas.PasFNavn

        sPatientDOB = ""

        ' A birth date equal to OLE date zero counts as unset and leaves the date field empty.
        ' OpusLang 1 puts the year first and other languages the day first, so 5 March 1987 gives
        ' 870305 or 050387.
        If objPas.PasFDato <> DateTime.FromOADate(0) Then
            Select Case (OpusLang)
                Case 1 'NO
                    sPatientDOB = VB6.Format(objPas.PasFDato, "YYMMDD")
                Case Else
                    sPatientDOB = VB6.Format(objPas.PasFDato, "DDMMYY")
            End Select
        End If

        ' The personal number is appended with no separator, so 050387 plus 12345 gives
        ' 05038712345. With no birth date, the field holds PasPersNr alone.
        If objPas.PasPersNr <> "" Then sPatientDOB = sPatientDOB + objPas.PasPersNr

        sDentistLastName = CStr(OpusGlobal.Instance.ActiveEmployee.DisplayedTitleFirstNameLastName)

        ' The message starts with Chr(4), separates fields with | and ends with |1|. Street, zip,
        ' city, state, phones, email, website, sex and note are not set before this point, so
        ' those positions go out empty and the later fields keep their places.
        sMessage = Chr(4) & sPatientID & "|" & sServerName & "|" & sDentistUserName _
        & "|" & sPatientLastName & "|" & sPatientFirstName & "|" _
        & sPatientStreet & "|" & sPatientZipCode & "|" _
        & sPatientCity & "|" & sPatientState & "|" & sPatientPhoneHome & "|" _
        & sPatientPhoneWork & "|" & sPatientEmail & "|" _
        & sPatientWebsite & "|" & sPatientSex & "|" & sPatientNote & "|" _
        & sPatientDOB & "|1|"


        ' AppActivate raises an error when no window with that title exists. Resume Next lets the
        ' Err check below detect this and start the program with -nostartup.
        On Error Resume Next
        AppActivate("Vipersoft")  'Give focus to Viper if running.
        If Err.Number <> 0 Then 'Viper is not running, start viper
            sCmd = sCmd & " -nostartup"
            WINApi.WinExec(sCmd, 9)
            Err.Clear()
        End If


        ' From here on, any runtime error jumps to PROC_ERR, which shows the number and
        ' description and returns False.
        On Error GoTo PROC_ERR

        MsgBox("TODO: Viper.ExecDDEMessage")

        ' If DDE cannot be initialised, the function exits with the False set earlier and shows no
        ' message.
        lret = WINApi.DdeInitialize(idInst, New WINApi.DdeCallbackDelegate(AddressOf Me.DdeCallback), 100663312, 0)
        If lret <> 0 Then Exit Function

        DDEFmt = WINApi.RegisterClipboardFormat("CF_TEXT")
        hServerName = WINApi.DdeCreateStringHandle(idInst, "Vipersoft", 1004)
        hTopic = WINApi.DdeCreateStringHandle(idInst, "Advanced IntraOral", 1004)

        c.iCodePage = 1004
        ' DdeConnect reads cb as the size of the context structure, so it is set from Len of the
        ' structure itself.
        c.cb = Len(c)

        ' When no server answers, hConv stays 0. The message is then skipped, but cleanup runs and
        ' the result is still True.
        hConv = WINApi.DdeConnect(idInst, hServerName, hTopic, c)
        If hConv <> 0 Then
            n = 16464
            lret = WINApi.DdeClientTransaction(sMessage, Len(sMessage), hConv, hTopic, DDEFmt, n, 2000, 0)
        End If

        ' Each handle is released only if it was created. The instance is uninitialised last,
        ' after the conversation and string handles that belong to it.
        If idInst <> 0 Then
            If hConv <> 0 Then lret = WINApi.DdeDisconnect(hConv)
            If hServerName <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, hServerName)
            If hTopic <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, hTopic)
            lret = WINApi.DdeUninitialize(idInst)
        End If

        ExecDDEMessage = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        UserMessage.ShowError("DDE Error" & vbCrLf & Err.Number & " - " & Err.Description)
        ExecDDEMessage = False
        Resume PROC_EXIT
    End Function
End Class

Partial Public Class clsVixWin
    ' VixWin


    ' DDE Callback function
    Private Sub DdeCallback(ByVal uType As Integer, ByVal uFmt As Integer, _
    ByVal hConv As Integer, _
    ByVal hszString1 As Integer, ByVal hszString2 As Integer, _
    ByVal hData As Integer, ByVal dwData1 As Integer, _
    ByVal dwData2 As Integer)

    End Sub


    ''' <summary>
    ''' Launches the program with switches only: -I for the patient ID, -N for the quoted first^last
    ''' name, and -P for the folder\ID when a folder is configured. Returns True on launch; a failed
    ''' launch gives False and a failed check the default 0.
    ''' </summary>
    Friend Function PokeDDEMessage() As Short

        Dim strMessage As String
        Dim strCommandLine As String
        Dim strPatientSSN As String
        Dim strLastFirstName As String
        Dim strLastname As String
        Dim strFirstname As String
        Dim strImageFormat As New VB6.FixedLengthString(1)
        Dim intReturnCode As Integer
        Dim intPatSSN As Integer
        Dim strImageDirectory As String

        strCommandLine = GlbXRayLink(6).Cmd
        strImageDirectory = GlbXRayLink(6).DB
        strImageFormat.Value = GlbXRayLink(6).ImgFormat


        ' Each name is cut to 30 characters and joined first name first with ^, as in First^Last.
        strLastname = Microsoft.VisualBasic.Left(objPas.PasENavn, 30)
        strFirstname = Microsoft.VisualBasic.Left(objPas.PasFNavn, 30)
        strLastFirstName = strFirstname & "^" & strLastname
        If GlbXRayLink(6).ID = "PersNr" Then
            ' With PersNr the ID comes from PersonalNumber. It must be at least 13 characters by
            ' default, 12 for OpusLang 0 (whose spaces first become hyphens) and 11 for OpusLang
            ' 4.
            strPatientSSN = PersonalNumber(OpusLang, True, True)
            ' Valid ssn for the given country
            Dim minLength As Integer = 13
            If OpusLang = 0 Then ' Sweden
                strPatientSSN = strPatientSSN.Replace(" ", "-")
                minLength = 12
            ElseIf OpusLang = 4 Then
                minLength = 11
            End If
            If Microsoft.VisualBasic.Len(strPatientSSN) < minLength Then
                UserMessage.ShowError("The patient does not have a complete SSN. VixWin was not called.")
                Exit Function
            End If


        Else 'Bruk pasientnummer
            intPatSSN = objPas.Code1
            ' The patient code is zero-padded to at least six digits, so 42 gives 000042.
            strPatientSSN = intPatSSN.ToString("000000").Trim()
        End If
        If Microsoft.VisualBasic.Len(strPatientSSN) > 64 Then
            UserMessage.ShowError("The max length of the patient ID has been exceeded. VixWin was not called.")
            Exit Function
        End If
        strCommandLine = strCommandLine & " -I " & strPatientSSN
        strCommandLine = strCommandLine & " -N " & Chr(34) & strLastFirstName.Replace(Chr(34), "") & Chr(34)
        ' The image folder gets one subfolder per patient, named by the same ID, for example
        ' Images\000042.
        If strImageDirectory.Trim().Length > 0 Then strCommandLine = strCommandLine & " -P " & Chr(34) & strImageDirectory.Trim() & "\" & strPatientSSN & Chr(34)

        ' The whole command line, including path and switches, must stay within 256 characters, or
        ' nothing is launched.
        If Microsoft.VisualBasic.Len(strCommandLine) > 256 Then
            UserMessage.ShowError("The command line exceeded 256 characters. VixWin was not called.")
            Exit Function
        End If
        On Error GoTo PROC_ERR
        intReturnCode = WINApi.WinExec(strCommandLine, 9)
        If intReturnCode <= 31 Then
            UserMessage.ShowError("Error when transferring data to VixWin.")
            PokeDDEMessage = False
            Exit Function
        End If
        '***********************************
        ' return to Opus
        '***********************************
        PokeDDEMessage = True
PROC_EXIT:
        Exit Function
PROC_ERR:
        UserMessage.ShowError("Error when transferring data to VixWin.")
        PokeDDEMessage = False
        Resume PROC_EXIT
    End Function

    ''' <summary>
    ''' Starts the program when its window is not found, then pokes two fixed-width strings over DDE
    ''' on topic BASIC: a patient record to item PATIENTS and an image-path header to item
    ''' CONFIGURE.
    ''' </summary>
    Friend Function PokeDDEMessageOld() As Short
        Dim intPatID As Integer
        Dim lret As Integer
        Dim sPatientID As String, sPatientLastName As String, sPatientFirstName As String, stxt As String
        Dim bin As New VB6.FixedLengthString(1)
        Dim idInst As Integer
        Dim c As WINApi.CONVCONTEXT
        Dim sText As String, sCmd As String
        Dim sServerName As String, sTopic As String
        Dim sPatientMiddleName As String
        Dim hServerName As Integer, hTopic As Integer, hConv As Integer, hItem As Integer
        Dim DDEFmt As Integer
        Dim sDB As String
        Dim sPatHead As String

        sPatientMiddleName = ""
        '***********************************
        ' Retreive Patient Lastname, firstname and PID
        '***********************************
        sCmd = GlbXRayLink(6).Cmd
        sDB = GlbXRayLink(6).DB
        bin.Value = GlbXRayLink(6).ImgFormat

        sPatientLastName = Microsoft.VisualBasic.Left(objPas.PasENavn, 30)
        sPatientFirstName = Microsoft.VisualBasic.Left(objPas.PasFNavn, 30)
        ' Only a positive GLBPID selects a letter folder and reads the patient code. Otherwise
        ' intPatID stays 0 and the ID becomes 00000000.
        If GLBPID > 0 Then
            ' The folder letter is the first letter of PasGNavn, or of the last name when PasGNavn
            ' is empty.
            If objPas.PasGNavn <> "" Then
                sPatientMiddleName = Microsoft.VisualBasic.Left(objPas.PasGNavn, 1)
            Else
                sPatientMiddleName = Microsoft.VisualBasic.Left(objPas.PasENavn, 1)
            End If
            ' Å maps to Z, Ø and Ö to Y, and Æ to X; any other letter is used as is. The result is
            ' a folder such as base\H.vxw, created when missing.
            If UCase(sPatientMiddleName) = "Å" Then
                sPatientMiddleName = "Z"
            ElseIf UCase(sPatientMiddleName) = "Ø" Then
                sPatientMiddleName = "Y"
            ElseIf UCase(sPatientMiddleName) = "Ö" Then
                sPatientMiddleName = "Y"
            ElseIf UCase(sPatientMiddleName) = "Æ" Then
                sPatientMiddleName = "X"
            End If
            sDB = sDB & "\" & sPatientMiddleName & ".vxw"
            If Dir(sDB, FileAttribute.Directory) = "" Then
                MkDir(sDB)
            End If
            intPatID = objPas.Code1
        End If

        ' Zero-pads the code and keeps its last 8 digits, so 42 gives 00000042. Longer codes lose
        ' their leading digits.
        sPatientID = Microsoft.VisualBasic.Right("000000000" & CStr(intPatID), 8)
        sDB = sDB & "\" & sPatientID

        ' Layout: last name padded to 30, a space, first name padded to 30, a space, the last 6 ID
        ' digits and a space. The 30-character cuts above keep the pad counts from going negative.
        stxt = sPatientLastName & New String(CChar(" "), 30 - Microsoft.VisualBasic.Len(sPatientLastName)) & " " & sPatientFirstName & New String(CChar(" "), 30 - Microsoft.VisualBasic.Len(sPatientFirstName)) & " " & Microsoft.VisualBasic.Right(sPatientID, 6) & " "
        ' The header is the patient folder padded to 255 characters, a space and the one-character
        ' image format. A folder path over 255 characters makes the pad count negative, which
        ' raises an error handled at PROC_ERR.
        sPatHead = sDB & New String(CChar(" "), 255 - Microsoft.VisualBasic.Len(sDB)) & " " & bin.Value
        On Error Resume Next
        ' Launch VixWin if not running
        AppActivate("VixWin")
        If Err.Number <> 0 Then
            lret = WINApi.WinExec(sCmd, 9)
            Err.Clear()
        End If


        '*************************************
        ' Send Basic data from Patient Card
        '*************************************
        On Error GoTo PROC_ERR

        lret = WINApi.DdeInitialize(idInst, New WINApi.DdeCallbackDelegate(AddressOf Me.DdeCallback), 100663312, 0)
        If lret <> 0 Then Exit Function

        sText = "CF_VXDATA"
        DDEFmt = WINApi.RegisterClipboardFormat(sText)
        hServerName = WINApi.DdeCreateStringHandle(idInst, "VIXWIN", 1004)
        hTopic = WINApi.DdeCreateStringHandle(idInst, "BASIC", 1004)
        hItem = WINApi.DdeCreateStringHandle(idInst, "PATIENTS", 1004)
        Dim handle As Integer = WINApi.DdeCreateStringHandle(idInst, "CONFIGURE", 1004)
        Dim handle2 As Integer = WINApi.DdeCreateStringHandle(idInst, "LINK", 1004)

        If OpusLang = 4 Then
            If GlbXRayLink(6).ID = "PersNr" Then
                PersonalNumber(OpusLang, True, True)
            End If
        End If

        c.iCodePage = 1004
        c.cb = Len(c)

        hConv = WINApi.DdeConnect(idInst, hServerName, hTopic, c)

        If hConv <> 0 Then
            ' send basic data
            lret = WINApi.DdeClientTransaction(stxt, Len(stxt), hConv, hItem, DDEFmt, 16528, 2000, 0)
            lret = WINApi.DdeClientTransaction(sPatHead, Len(sPatHead), hConv, handle, DDEFmt, 16528, 2000, 0)
        End If

        If idInst <> 0 Then
            If hConv <> 0 Then lret = WINApi.DdeDisconnect(hConv)
            If hServerName <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, hServerName)
            If hTopic <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, hTopic)
            If hItem <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, hItem)
            If handle <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, handle)
            If handle2 <> 0 Then lret = WINApi.DdeFreeStringHandle(idInst, handle2)
            lret = WINApi.DdeUninitialize(idInst)
        End If

        PokeDDEMessageOld = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        UserMessage.ShowError("Feil ved overføring av data til VixWin")
        PokeDDEMessageOld = False
        Resume PROC_EXIT

    End Function
End Class

Partial Public Class clsDexis

    ''' <summary>
    ''' Writes the current patient to a text file and launches the program with @ and that file's
    ''' path. Returns 1 on launch and 0 otherwise. When GLBPID is not positive it returns 0 without
    ''' a message.
    ''' </summary>
    Friend Function Start(ByVal handle As Integer, Optional Mode As String = "") As Short
        ' Dexis

        Dim strTempFile As String
        Dim strExePath As String
        Dim strPID As String
        Dim strInfo As New VB6.FixedLengthString(512)
        Dim strLastname As String
        Dim strFirstname As String
        Dim strDOB As String
        Dim strGender As String
        Dim strAddress As String
        Dim strAdr1 As String
        Dim strAdr2 As String
        Dim intZipCode As Integer
        Dim strCity As String
        Dim strTelPreFix As String
        Dim strTelPrivate As String
        Dim strTelWork As String
        Dim strEmail As String
        Dim stmDexis As IO.StreamWriter

        On Error GoTo PROC_ERR
        If GLBPID <= 0 Then
            Exit Function
        End If

        strExePath = GlbXRayLink(22).Cmd
        strTempFile = GlbXRayLink(22).DB
        ' With no configured file, the name is built in the temp folder. GetTempPath fills the
        ' padded buffer, everything after the last backslash is dropped, and a fixed file name is
        ' appended. If GetTempPath fails, the name stays blank padding and the write below fails
        ' into PROC_ERR.
        If strTempFile = "" Then
            strTempFile = Space(512)
            If WINApi.GetTempPath(Len(strTempFile), strTempFile) > 0 Then
                strTempFile = Microsoft.VisualBasic.Left(strTempFile, InStrRev(strTempFile, "\"))
                strTempFile = strTempFile & "Dexis.txt"
            End If
        End If

        strPID = objPas.Code1
        ' The patient code is refused when its text is longer than 8 characters.
        If Microsoft.VisualBasic.Len(strPID) > 8 Then
            UserMessage.ShowError("Pasientnummer kan ikke ha mer enn 8 siffer!")
            Exit Function
        End If
        strLastname = objPas.PasENavn
        strFirstname = objPas.PasFNavn
        If objPas.PasFDato > #12:00:00 AM# Then strDOB = VB6.Format(objPas.PasFDato, "Short Date")

        ' OpusLang 1 with PersNr gives YYMMDD-PersNr, and all other combinations except OpusLang 4
        ' with PersNr give DDMMYY-PersNr, for example 050387-12345. OpusLang 4 with PersNr gives
        ' the computed personal number.
        If (OpusLang = 1 Or OpusLang = 4) And GlbXRayLink(22).ID = "PersNr" Then
            Select Case (OpusLang)
                Case 1
                    strDOB = VB6.Format(objPas.PasFDato, "YYMMDD") & "-" & objPas.PasPersNr
                Case 4
                    strDOB = PersonalNumber(OpusLang, False, True)
            End Select
        Else
            strDOB = VB6.Format(objPas.PasFDato, "DDMMYY") & "-" & objPas.PasPersNr
        End If

        ' Code 1 maps to M and 2 to F; anything else leaves SX empty.
        Select Case objPas.Sex
            Case 1
                strGender = "M"
            Case 2
                strGender = "F"
            Case Else
                strGender = ""
        End Select

        strAdr1 = objPas.PasAdr1
        strAdr2 = objPas.PasAdr2
        intZipCode = objPas.PasPostNr
        strCity = objPas.PasPostSted
        strTelPrivate = objPas.PasTlfPrivat
        strTelWork = objPas.PasTlfArbeid
        strEmail = objPas.Email

        ' Passing False overwrites any earlier file. The writer is flushed and closed before
        ' launch, so the whole file is on disk when the program starts.
        stmDexis = New IO.StreamWriter(strTempFile, False)
        ' The first line is a caption such as First Last 050387-12345 (42), followed by key=value
        ' lines.
        stmDexis.WriteLine(strFirstname & " " & strLastname & " " & strDOB & " (" & strPID & ")")
        stmDexis.WriteLine("PN=" & strPID)
        stmDexis.WriteLine("LN=" & strLastname)
        stmDexis.WriteLine("FN=" & strFirstname)
        stmDexis.WriteLine("BD=" & strDOB)
        stmDexis.WriteLine("SX=" & strGender)
        stmDexis.Flush()
        stmDexis.Close()
        strExePath = strExePath & " @" & strTempFile
        ' Any result of 31 or less means Dexis did not start.
        If WINApi.WinExec(strExePath, 9) <= 31 Then
            UserMessage.ShowError("Kunne ikke starte Dexis, kontroller innstillingene for Digital norrador")
            Start = False
            Exit Function
        End If

        Start = 1
        Exit Function

PROC_ERR:
        UserMessage.ShowError("Link Sopro-Imaging" & vbCrLf & "Run-time Error #" & Err.Number & " - " & Err.Description)
        Start = 0
    End Function

End Class
