' Drives an external dental imaging application through the PmBridgeAPI calls of a native library
' that is loaded on demand. SendMessage is the main entry point. It loads the library, then starts
' or finds the application window. It syncs the current patient (objPas) through
' DeterminePatientExistence and SelectPatientWithLogin, and applies a window or capture action
' chosen by its Mode string. Except in the "X" exit mode, it frees the library and restores the
' process's current directory before returning. OpenImage repeats the load, start and patient sync
' sequence to open one image by id, while GetImageInfo fills the public Dx_arr arrays that the
' formatting functions at the end turn into display text.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module Dimaxis
    ''' <summary>
    ''' Handle of the imaging application's top-level window. DxWindowCallBack writes it during
    ''' EnumWindows, and SendMessage resets it to 0 whenever it has to start the application. A
    ''' nonzero value lets later calls skip the window search.
    ''' </summary>
    Dim hWndDx As Int32
    ''' <summary>
    ''' Image count of the patient most recently selected by SendMessage, published only when that
    ''' call reaches its success path.
    ''' </summary>
    Public DxImgCnt As Short
    ''' <summary>
    ''' Per-image info rows filled by GetImageInfo: the first index is the image (0 to count-1) and
    ''' the second holds info fields 1 to 20, leaving index 0 of that dimension at zero.
    ''' </summary>
    Public Dx_arrImageData(,) As Int32
    ''' <summary>
    ''' Same layout for each image's tooth map, holding fields 1 to 32.
    ''' </summary>
    Public Dx_arrImageTeeth(,) As Int32
    ''' <summary>
    ''' Field 4 of each image's info. GetImageInfo sorts it ascending after filling, so its
    ''' positions follow sorted order rather than image order.
    ''' </summary>
    Public Dx_arrImageDate() As Int32
    ''' <summary>
    ''' Field 1 of each image's info, the code DxImgTypeToStr turns into a label, also sorted
    ''' ascending after filling.
    ''' </summary>
    Public Dx_arrImageType() As Int32
    ''' <summary>
    ''' For indices 1 to 32, how many images mark that tooth in their tooth map.
    ''' </summary>
    Public Dx_arrImageTooth() As Int32
    ''' <summary>
    ''' Per-patient temporary folder built by DxSetTempDir.
    ''' </summary>
    Public Dx_sTmpDir As String


    ''' <summary>
    ''' Returns 1 on success and 0 when either error handler runs or GLBPID is not positive. The
    ''' Static rectangle values survive between calls and hold the window rectangle captured when
    ''' the window was last searched for; the "B", "S", "E" and default actions move the window back
    ''' to it.
    ''' </summary>
    Function SendMessage(ByVal opusWindowHandle As Integer, Optional ByVal Mode As String = "") As Short
        Static DxLeft As Int32
        Static DxTop As Int32
        Static DxWinWidth As Int32
        Static DxWinHeight As Int32
        Dim lHwnd As Int32
        Dim strStep As Short
        Dim nDxPid As Integer
        Dim nImageCount As Short
        Dim sPatID As String
        Dim strCmd As String
        Dim strErr As String
        Dim sPatEName As String
        Dim sPatFName As String
        Dim sPatFDate As String
        Dim sOpdName As String
        Dim nDxModeMoveWindow As Short
        Dim strKundeNr As String
        Dim bPatExist As Boolean
        Dim bJournFound As Boolean
        Dim bPreview As Boolean
        Dim lngErr As Short
        Dim DxleftPos As Int32
        Dim DxTopPos As Int32
        Dim DxWidth As Int32
        Dim DxHeight As Int32
        Dim CurDir As String
        bPatExist = False
        ' Mode "X" only calls DxExit and returns 1, without loading the library or changing the
        ' current directory.
        If Mode = "X" Then
            lngErr = PmBridgeAPI.DxExit()
            SendMessage = 1
            If lHwnd Then
                lngErr = WINApi.FreeLibrary(lHwnd)
            End If
        Else
            ' Loading is best effort: under Resume Next, a missing path or a failed
            ' SetCurrentDirectory or LoadLibrary does not stop the call.
            On Error Resume Next
            ' When link 10 names the library, the current directory is first switched to that
            ' library's folder and the library is then loaded by bare file name, so it and its
            ' neighbours are found there.
            strCmd = modDigitalNorrador.GlbXRayLink(10).Cmd
            If strCmd <> "" Then
                CurDir = System.IO.Path.GetDirectoryName(strCmd)
                lngErr = WINApi.SetCurrentDirectory(CurDir)
                If lngErr Then
                    CurDir = IO.Path.GetFileName(strCmd)
                    lHwnd = WINApi.LoadLibrary(CurDir)
                End If
            Else
                ' Without a configured path, the install folder comes from the App Paths registry
                ' entry's Path value, and PmBridge.dll is loaded from its Program subfolder. A
                ' missing key shows an error but continues with an empty path, which skips
                ' loading.
                Dim RegKey As Microsoft.Win32.RegistryKey
                Dim keyPath As String
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Dimaxis.exe", False)
                If Not (RegKey Is Nothing) Then
                    keyPath = CStr(RegKey.GetValue("Path", ""))
                Else
                    UI.General.UserMessage.ShowError("Failed to find Romexis/Dimaxis.")
                    keyPath = ""
                End If
                If keyPath <> "" Then
                    strCmd = keyPath & "\Program"
                    lngErr = WINApi.SetCurrentDirectory(strCmd)
                    If lngErr Then
                        CurDir = "PmBridge.dll"
                        lHwnd = WINApi.LoadLibrary(CurDir)
                    End If
                End If
            End If
            ' Until the handler is switched before the status query, a raised runtime error jumps
            ' to LinkDxErrHandler.
            On Error GoTo LinkDxErrHandler
            ' Everything up to the success result needs a positive GLBPID. Otherwise nothing is
            ' sent, and the function returns 0 after the cleanup below.
            If GLBPID > 0 Then
                If Mode <> "" Then
                    Select Case Microsoft.VisualBasic.Left$(Mode, 1)
                        Case "E", "R", "S", "T", "I"
                            strKundeNr = UCase$(Microsoft.VisualBasic.Left$(Mode, 2))
                        Case Else
                            Select Case Mode
                                Case "BackgroundPreview"
                                    strKundeNr = "BP"
                                Case Else
                                    strKundeNr = "B"
                            End Select
                    End Select
                End If
                ' A failing status query is ignored. Any nonzero status starts the application,
                ' sets its placement to 1 and waits one second, clearing hWndDx so the window is
                ' searched for again.
                On Error Resume Next
                lngErr = PmBridgeAPI.DxGetDBStatus()
                ' From here a runtime error goes to LinkDxNoStartErrHandler, which names the
                ' bridge call in progress by strStep.
                On Error GoTo LinkDxNoStartErrHandler
                If lngErr <> 0 Then
                    hWndDx = 0
                    strStep = 0
                    PmBridgeAPI.DxStart() ' Bring Dimaxis to the foreground/start Dimaxis
                    strStep = 3
                    lngErr = PmBridgeAPI.DxSetWindowPlacement(1)
                    Pause(1) ' Allow Dimaxis to start
                End If
                ' The search and the capture of the Static rectangle happen only when no handle is
                ' cached. While the application keeps answering the status query with 0, later
                ' calls reuse the earlier handle and rectangle.
                If hWndDx = 0 Then     ' If Dimaxis start failed, find window of already running application and store
                    WINApi.EnumWindows(AddressOf DxWindowCallBack, nDxPid)
                    If hWndDx > 0 Then
                        GetDxPos(hWndDx, DxLeft, DxTop, DxWinWidth, DxWinHeight)
                    End If
                End If
                ' DeterminePatientExistence fills nImageCount through DxSelectPatient. It also
                ' sets sPatID to the ID form that matched, or to the form to insert with when none
                ' did.
                nImageCount = 0
                On Error GoTo LinkDxNoStartErrHandler
                strStep = 2
                bPatExist = DeterminePatientExistence(sPatID, nImageCount)
                sPatEName = objPas.PasENavn
                sPatFName = objPas.PasFNavn
                sPatFDate = VB6.Format(objPas.PasFDato, "Short Date")
                sOpdName = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName
                ' Both return codes land in lngErr unchecked. Only a raised error reaches a
                ' handler, and for the update even that is suppressed by Resume Next.
                If bPatExist Then
                    On Error Resume Next
                    strStep = 5
                    lngErr = PmBridgeAPI.DxUpdatePatient(sPatID, sPatEName, sPatFName, sPatFDate, sOpdName)
                Else
                    strStep = 1
                    lngErr = PmBridgeAPI.DxInsertPatient(sPatID, sPatEName, sPatFName, sPatFDate, sOpdName)
                End If
                ' Let's do this and just ignore failure
                On Error Resume Next
                ' The temp folder is keyed by Code1 padded to eight digits (1234 gives
                ' "00001234"), whichever ID form was sent to the bridge.
                sPatID = VB6.Format(objPas.Code1, "00000000")
                DxSetTempDir(sPatID)

                ' bJournFound records whether a form named "Journal" is open. Forms that would
                ' need a cross-thread Invoke are not inspected.
                For Each frm As Form In Application.OpenForms
                    If frm.InvokeRequired = False Then
                        If frm.Name = "Journal" Then
                            bJournFound = True
                        End If
                    End If
                Next

                ' The code's first letter picks the window behaviour and the value later given to
                ' DxSetWindowPlacement. This Select runs under Resume Next, so an error raised in
                ' a branch is skipped rather than reported.
                Select Case Microsoft.VisualBasic.Left(strKundeNr, 1)
                    Case "B"
                        ' A background preview keeps the application and its image retrieval
                        ' window on top only when the Journal form is open and the patient has
                        ' images. Any other "B" case restores the captured rectangle only if the
                        ' window has moved or resized since, then returns focus to
                        ' opusWindowHandle.
                        If strKundeNr = "BP" Then
                            bPreview = True
                        End If
                        If bPreview And bJournFound And nImageCount > 0 Then
                            nDxModeMoveWindow = 4
                            strStep = 8
                            lngErr = PmBridgeAPI.DxAlwaysOnTop(1) ' DX2K4 always on top mode
                            strStep = 9
                            lngErr = PmBridgeAPI.DxSetImageRetrievalWindowSize(0) ' Image retrieval window on top
                        Else
                            nDxModeMoveWindow = 4
                            If hWndDx > 0 Then
                                GetDxPos(hWndDx, DxleftPos, DxTopPos, DxWidth, DxHeight)
                                If DxleftPos <> DxLeft Or DxTopPos <> DxTop Or DxWidth <> DxWinWidth Or DxHeight <> DxWinHeight Then
                                    strStep = 8
                                    lngErr = PmBridgeAPI.DxAlwaysOnTop(0) ' DX2K4 always on top mode
                                    strStep = 7
                                    lngErr = PmBridgeAPI.DxMoveWindow(DxLeft, DxTop, DxWinWidth, DxWinHeight) ' Move Dx to the top left position
                                    Call WINApi.SetForegroundWindow(opusWindowHandle)
                                End If
                            End If
                        End If
                    ' "R" puts the retrieval window on top and makes the application always on
                    ' top.
                    Case "R"
                        nDxModeMoveWindow = 4
                        strStep = 9
                        lngErr = PmBridgeAPI.DxSetImageRetrievalWindowSize(0) ' Image retrieval window on top
                        strStep = 8
                        lngErr = PmBridgeAPI.DxAlwaysOnTop(1) ' DX2K4 always on top mode

                    ' "S" drops always-on-top, restores the captured rectangle and opens image
                    ' selection.
                    Case "S"
                        nDxModeMoveWindow = 1
                        strStep = 8
                        lngErr = PmBridgeAPI.DxAlwaysOnTop(0)
                        strStep = 7
                        lngErr = PmBridgeAPI.DxMoveWindow(DxLeft, DxTop, DxWinWidth, DxWinHeight) ' Move Dx to the top left position
                        strStep = 11
                        lngErr = PmBridgeAPI.DxSelectImage() ' Image review window on

                    ' "E" acts like "S", then captures using the code's last character, so "E3"
                    ' calls DxCaptureImage(3). A bare "E" or a digit outside 0 to 5 captures
                    ' nothing.
                    Case "E"
                        nDxModeMoveWindow = 1
                        strStep = 8
                        lngErr = PmBridgeAPI.DxAlwaysOnTop(0)
                        strStep = 7
                        lngErr = PmBridgeAPI.DxMoveWindow(DxLeft, DxTop, DxWinWidth, DxWinHeight) ' Move Dx to the top left position
                        strStep = 12
                        Select Case Microsoft.VisualBasic.Right(strKundeNr, 1)
                            Case "0"
                                lngErr = PmBridgeAPI.DxCaptureImage(0)
                            Case "1"
                                lngErr = PmBridgeAPI.DxCaptureImage(1)
                            Case "2"
                                lngErr = PmBridgeAPI.DxCaptureImage(2)
                            Case "3"
                                lngErr = PmBridgeAPI.DxCaptureImage(3)
                            Case "4"
                                lngErr = PmBridgeAPI.DxCaptureImage(4)
                            Case "5"
                                lngErr = PmBridgeAPI.DxCaptureImage(5)
                        End Select
                    Case "M"
                        nDxModeMoveWindow = 3
                        strStep = 8
                        lngErr = PmBridgeAPI.DxAlwaysOnTop(0) ' DX2K4 always on top mode

                    ' "I" changes no window and loads image metadata into the public arrays only
                    ' when the patient has images.
                    Case "I"
                        nDxModeMoveWindow = 4
                        If nImageCount > 0 Then
                            GetImageInfo(nImageCount)
                        End If
                    ' An empty code, "T" and any other unmatched first letter drop always-on-top
                    ' and restore the captured rectangle.
                    Case Else
                        nDxModeMoveWindow = 1
                        strStep = 8
                        lngErr = PmBridgeAPI.DxAlwaysOnTop(0) ' DX2K4 always on top mode
                        strStep = 7
                        lngErr = PmBridgeAPI.DxMoveWindow(DxLeft, DxTop, DxWinWidth, DxWinHeight) ' Move Dx to the top left position
                End Select
                ' Placement is applied for every code except those starting with B or I, using the
                ' 1, 3 or 4 chosen above.
                On Error GoTo LinkDxNoStartErrHandler
                If Microsoft.VisualBasic.Left$(strKundeNr, 1) <> "B" And Microsoft.VisualBasic.Left$(strKundeNr, 1) <> "I" Then
                    strStep = 3
                    lngErr = PmBridgeAPI.DxSetWindowPlacement(nDxModeMoveWindow)
                End If
                DxImgCnt = nImageCount
                SendMessage = 1
            End If
            ' Normal exit: release the library and set the current directory back to the
            ' application's own folder, undoing the switch made before loading.
            If lHwnd Then
                lngErr = WINApi.FreeLibrary(lHwnd)
            End If
            CurDir = VB6.GetPath
            lngErr = WINApi.SetCurrentDirectory(CurDir)
            Exit Function
' Reached only by a runtime error while this handler is active, that is, between the library load
' and the status query. It shows the runtime error and returns 0 after the same cleanup.
LinkDxErrHandler:
            UI.General.UserMessage.ShowError("Link Dimaxis" & vbCrLf & "Run-time error #" & CStr(Err.Number) & " - " & Err.Description)
            SendMessage = 0
            If lHwnd Then
                lngErr = WINApi.FreeLibrary(lHwnd)
            End If
            CurDir = VB6.GetPath
            lngErr = WINApi.SetCurrentDirectory(CurDir)
            Exit Function
' strStep names the bridge call in progress. lngErr holds the last value any bridge call returned,
' possibly from an earlier step, and ErrString turns it into the message text.
LinkDxNoStartErrHandler:
            Select Case strStep
                Case 0 : strErr = ".DxStart"
                Case 1 : strErr = ".DxInsertPatient"
                Case 2 : strErr = ".DxSelectPatient"
                Case 3 : strErr = ".DxSetWindowPlacement"
                Case 4 : strErr = ".DxExit"
                Case 5 : strErr = ".DxUpdatePatient"
                Case 6 : strErr = ".DxDeletePatient"
                Case 7 : strErr = ".DxMoveWindow"
                Case 8 : strErr = ".DxAlwaysOnTop"
                Case 9 : strErr = ".DxSetImageRetrievalWindowSize"
                Case 10 : strErr = ".DxCaptureImage"
                Case 11 : strErr = ".DxSelectImage"
                Case 12 : strErr = ".DxCaptureImage"
                Case Else : strErr = ""
            End Select
            UI.General.UserMessage.ShowInformation("Error returned from PmBridge" & strErr & ":" & vbCrLf & ErrString(lngErr))
            SendMessage = 0
            If lHwnd Then
                lngErr = WINApi.FreeLibrary(lHwnd)
            End If
            CurDir = VB6.GetPath
            lngErr = WINApi.SetCurrentDirectory(CurDir)
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Selects PatientID in the application and returns the bridge code, 0 when the patient is
    ''' found, with nImageCount filled by the bridge. When link 10's Stn is "LOGIN", the active
    ''' user's stored password is first read through the User/ExternalUser join, decrypted by the
    ''' membership provider and passed as "name@password" with mode 7 to DxSetUser. A user with no
    ''' matching row yields an empty table, and Rows(0) then raises.
    ''' </summary>
    Private Function SelectPatientWithLogin(PatientID As String, ByRef nImageCount As Short) As Short
        If modDigitalNorrador.GlbXRayLink(10).Stn = "LOGIN" Then
            'get current username and password
            Dim membershipProvider As OPUS.General.OpusMembershipProvider = CType(OPUS.Global.OpusGlobal.Instance().ActiveMembershipProvider, OPUS.General.OpusMembershipProvider)
            Dim userId As Integer = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
            Dim userName As String = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserName
            Dim ds As DataSet = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Password FROM [User] JOIN ExternalUser ON [User].ExternalUser_ID = ExternalUser.ExternalUserID WHERE UserID = " & userId.ToString, Nothing, Nothing, Nothing, 30, CommandType.Text)
            Dim password As Object = membershipProvider.DecryptString(ds.Tables(0).Rows(0).Item(0).ToString)
            Dim userWithMachine As String = userName + "@" + password
            PmBridgeAPI.DxSetUser(userWithMachine, 7)
        End If
        Return PmBridgeAPI.DxSelectPatient(PatientID, nImageCount)
    End Function

    ''' <summary>
    ''' Returns True at the first ID form that DxSelectPatient accepts with 0, leaving patientId set
    ''' to that form. For languages 0, 1, 3 and 4 with link ID "PersNr", it tries PersonalNumber
    ''' with (True, True), then the same without hyphens, then (False, True), then that without
    ''' hyphens. Other configurations try objPas.Code1 only.
    ''' </summary>
    Private Function DeterminePatientExistence(ByRef patientId As String, ByRef retrievedImageCount As Integer) As Boolean
        If OpusLang = 0 OrElse OpusLang = 1 OrElse OpusLang = 3 OrElse OpusLang = 4 Then
            If modDigitalNorrador.GlbXRayLink(10).ID = "PersNr" Then
                patientId = modDigitalNorrador.PersonalNumber(OpusLang, True, True)
                If SelectPatientWithLogin(patientId, retrievedImageCount) = 0 Then
                    Return True
                End If
                patientId = patientId.Replace("-", "")
                If SelectPatientWithLogin(patientId, retrievedImageCount) = 0 Then
                    Return True
                End If
                patientId = modDigitalNorrador.PersonalNumber(OpusLang, False, True)
                If SelectPatientWithLogin(patientId, retrievedImageCount) = 0 Then
                    Return True
                End If
                patientId = patientId.Replace("-", "")
                If SelectPatientWithLogin(patientId, retrievedImageCount) = 0 Then
                    Return True
                End If
                ' No form matched, so patientId is set to the form to insert with, and Exit
                ' Function returns False (the Boolean default) without trying Code1. Language 1
                ' takes both flags from the link settings, and Century counts only as the exact
                ' text "True".
                Select Case OpusLang
                    Case 0
                        patientId = modDigitalNorrador.PersonalNumber(OpusLang, False, True)
                        Exit Function
                    Case 1
                        Dim boolCentury As Boolean = modDigitalNorrador.GlbXRayLink(10).Century = "True"
                        Dim boolHyphen As Boolean = modDigitalNorrador.GlbXRayLink(10).Hyphen

                        patientId = modDigitalNorrador.PersonalNumber(OpusLang, boolCentury, boolHyphen)
                        Exit Function
                    Case 3
                        patientId = modDigitalNorrador.PersonalNumber(OpusLang, False, True)
                        Exit Function
                    Case 4
                        patientId = modDigitalNorrador.PersonalNumber(OpusLang, True, True)
                        Exit Function
                    Case Else
                        Exit Function
                End Select
            End If
        End If
        patientId = objPas.Code1
        If SelectPatientWithLogin(patientId, retrievedImageCount) = 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' GetTempPath writes into a 512-space buffer. Cutting at the last backslash drops the padding
    ''' and keeps the temp path with its trailing separator, to which "DxTmp\" and the patient ID
    ''' are added. CreateDirectory also creates DxTmp if needed. When GetTempPath returns 0,
    ''' Dx_sTmpDir keeps its previous value.
    ''' </summary>
    Private Sub DxSetTempDir(ByVal sPatID As String)
        Dim sTmpDir As String
        sTmpDir = Space(512)
        If WINApi.GetTempPath(Len(sTmpDir), sTmpDir) > 0 Then
            Dx_sTmpDir = Left(sTmpDir, InStrRev(sTmpDir, "\")) & "DxTmp\" & sPatID
            If Not System.IO.Directory.Exists(Dx_sTmpDir) Then
                System.IO.Directory.CreateDirectory(Dx_sTmpDir)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike SendMessage, this loads the library from the full configured path without changing
    ''' the current directory, requires DxStart to return 0, and throws instead of showing messages.
    ''' An id of 0 or less throws before anything is loaded. The library is freed in Finally only
    ''' for a positive handle, so the -1 start value skips it.
    ''' </summary>
    Public Sub OpenImage(imageId As Integer)
        If (imageId <= 0) Then
            Throw New ArgumentOutOfRangeException("The image id must be greater than 0")
        End If

        Dim libraryFilePath As String = modDigitalNorrador.GlbXRayLink(10).Cmd
        If String.IsNullOrWhiteSpace(libraryFilePath) Then
            Throw New InvalidOperationException("No path has been specified to pmBridge.dll")
        End If
        Dim libraryHandle As Integer = -1
        Dim patientId As String
        Dim imageCount As Integer
        Try
            libraryHandle = WINApi.LoadLibrary(libraryFilePath)
            If PmBridgeAPI.DxStart() <> 0 Then
                Throw New Exception("Failed to start Romexis")
            End If
            Dim patientExists As Boolean = DeterminePatientExistence(patientId, imageCount)
            Dim ePat As String = objPas.PasENavn
            Dim fPat As String = objPas.PasFNavn
            Dim fDate As Date = VB6.Format(objPas.PasFDato, "Short Date")
            Dim behandler As String = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName
            Dim answer As Short
            If patientExists Then
                answer = PmBridgeAPI.DxUpdatePatient(patientId, ePat, fPat, fDate, behandler)
            Else
                answer = PmBridgeAPI.DxInsertPatient(patientId, ePat, fPat, fDate, behandler)
            End If
            If answer <> 0 Then
                Throw New Exception("The specified patient could not be found or created in Romexis/Dimaxis. This should not happen, and this message indicates  a programming error.")
            End If
            ' Selecting again after the update or insert makes this patient current before
            ' opening. The select result is then overwritten by DxOpenImage's code, and any
            ' positive code throws.
            Dim open As Short = SelectPatientWithLogin(patientId, imageCount)
            open = PmBridgeAPI.DxOpenImage(-1, imageId)
            If (open > 0) Then
                Throw New Exception($"Failed to open the image with id ={imageId}. The error code {open} was returned")
            End If
        Finally
            If (libraryHandle > 0) Then
                WINApi.FreeLibrary(libraryHandle)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every public image array for nImgCnt images. ReDim clears earlier values, so tooth
    ''' counts restart at 0. DxInquireImage fills one info array and one tooth map per image, both
    ''' read from index 1. A failed inquiry shows its error text and leaves that image's rows at
    ''' zero. A count of 0 or less resets the arrays to one empty row.
    ''' </summary>
    Private Sub GetImageInfo(ByRef nImgCnt As Short)
        Dim nImg As Integer
        Dim nInx As Integer
        Dim nRet As Short
        Dim nArrImageInfo(20) As Integer
        Dim nArrImageToothMap(32) As Short

        If nImgCnt > 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ReDim Dx_arrImageData(nImgCnt - 1, 20)
            ReDim Dx_arrImageTeeth(nImgCnt - 1, 32)
            ReDim Dx_arrImageDate(nImgCnt - 1)
            ReDim Dx_arrImageType(nImgCnt - 1)
            ReDim Dx_arrImageTooth(32)
            For nImg = 0 To nImgCnt - 1 Step 1
                nRet = PmBridgeAPI.DxInquireImage(nImg, nArrImageInfo, nArrImageToothMap)
                If nRet <> 0 Then
                    UI.General.UserMessage.ShowInformation(ErrString(nRet))
                Else
                    For nInx = 1 To 32 Step 1
                        ' Each image that marks a tooth adds one to that tooth's count: three
                        ' images with tooth 5 set give Dx_arrImageTooth(5) = 3.
                        If nArrImageToothMap(nInx) Then
                            Dx_arrImageTooth(nInx) = Dx_arrImageTooth(nInx) + 1
                        End If
                        Dx_arrImageTeeth(nImg, nInx) = nArrImageToothMap(nInx)
                    Next nInx
                    For nInx = 1 To 20 Step 1
                        Dx_arrImageData(nImg, nInx) = nArrImageInfo(nInx)
                        ' Field 4 is copied out as the image date and field 1 as the image type.
                        If nInx = 4 Then
                            Dx_arrImageDate(nImg) = nArrImageInfo(nInx)
                        ElseIf nInx = 1 Then
                            Dx_arrImageType(nImg) = nArrImageInfo(nInx)
                        End If
                    Next nInx
                End If
            Next nImg
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Each array is sorted on its own, so date and type positions need not refer to the
            ' same image.
            System.Array.Sort(Dx_arrImageDate)
            System.Array.Sort(Dx_arrImageType)
        Else
            ReDim Dx_arrImageData(0, 20)
            ReDim Dx_arrImageTeeth(0, 32)
            ReDim Dx_arrImageDate(0)
            ReDim Dx_arrImageType(0)
            ReDim Dx_arrImageTooth(32)
        End If
    End Sub

    ''' <summary>
    ''' The date is expected as eight digits (year, month, day) and the time as hhmmss, zero-padded
    ''' so 93005 becomes "093005" and then "09:30:05". When date and time together parse, the
    ''' combined CDate is returned as text. If they don't, the time text alone replaces any date
    ''' result. A time longer than six digits skips the time part, leaving the date result, or "" if
    ''' the date did not parse.
    ''' </summary>
    Function DxImgDateTimeToStr(ByVal nImgDate As Integer, ByVal nImgTime As Integer) As String
        Dim sRet As String
        Dim sDate As String
        Dim sTime As String

        sRet = ""
        sDate = CStr(nImgDate)
        If Len(sDate) = 8 Then
            sDate = Mid$(sDate, 1, 4) & "/" & Mid$(sDate, 5, 2) & "/" & Mid$(sDate, 7, 2)
            If IsDate(sDate) Then
                sRet = CDate(sDate)
            End If
        End If
        sTime = VB6.Format(nImgTime, "000000")
        If Len(sTime) = 6 Then
            sTime = Mid$(sTime, 1, 2) & ":" & Mid$(sTime, 3, 2) & ":" & Mid$(sTime, 5, 2)
            If IsDate(sDate & " " & sTime) Then
                sRet = CDate(sDate & " " & sTime)
            Else
                sRet = sTime
            End If
        End If
        DxImgDateTimeToStr = sRet
    End Function

    ''' <summary>
    ''' Maps the info field 1 type code to a short label; unlisted codes give "?".
    ''' </summary>
    Function DxImgTypeToStr(ByVal nImgType As Integer) As String
        Select Case nImgType
            Case 0 : DxImgTypeToStr = "Pano"
            Case 1 : DxImgTypeToStr = "Ceph"
            Case 2 : DxImgTypeToStr = "Intra"
            Case 3 : DxImgTypeToStr = "Cam"
            Case 4 : DxImgTypeToStr = "Twain"
            Case 5 : DxImgTypeToStr = "CR"
            Case Else : DxImgTypeToStr = "?"
        End Select
    End Function

    ''' <summary>
    ''' Teeth 1 to 32 map to quadrant numbers 10, 20, 30 and 40 plus the position 1 to 8; for
    ''' example 3 gives "13", 11 gives "23" and 27 gives "43". Values above 32 give "0".
    ''' </summary>
    Function DxToothNoToStr(ByVal nToothNo As Integer) As String
        Dim sRet As String

        sRet = "0"
        ' Zero and negative numbers also fall into the first case, because Mod keeps the sign of
        ' the dividend: 0 gives 10 + (-1 Mod 8) + 1 = "10".
        Select Case nToothNo
            Case Is <= 8 : sRet = CStr(10 + (nToothNo - 1) Mod 8 + 1)
            Case Is <= 16 : sRet = CStr(20 + (nToothNo - 1) Mod 8 + 1)
            Case Is <= 24 : sRet = CStr(30 + (nToothNo - 1) Mod 8 + 1)
            Case Is <= 32 : sRet = CStr(40 + (nToothNo - 1) Mod 8 + 1)
        End Select
        DxToothNoToStr = sRet
    End Function

    ''' <summary>
    ''' Turns a bridge return code into a user message; unlisted codes, including 10 to 13, give
    ''' "Unknown error".
    ''' </summary>
    Function ErrString(ByVal lngErrorNumber As Integer) As String
        Select Case lngErrorNumber
            Case 0 : ErrString = "OK"
            Case 1157 : ErrString = "One of the library files needed to run this application cannot be found." 'Missing file
            Case 1 : ErrString = "Dimaxis is not running"
            Case 2 : ErrString = "Dimaxis was not able to login to database"
            Case 3 : ErrString = "Selected patient not found in database"
            Case 4 : ErrString = "Failed to insert patient in database. Duplicate key?"
            Case 5 : ErrString = "Failed to update the patient"
            Case 6 : ErrString = "Failed to delete the patient"
            Case 7 : ErrString = "Can't delete the patient because [s]he has images in the database"
            Case 8 : ErrString = "Dimaxis has not yet done login to DB (slow LAN may be reason for this)"
            Case 9 : ErrString = "Dimaxis is busy; can't exit"
            Case 14 : ErrString = "Failed to write the image to desired location; out of disk space?"
            Case 15 : ErrString = "ID or name missing"
            Case 16 : ErrString = "Patient with the same ID and name exists"
            Case 17 : ErrString = "Patient with the same ID but different name exists"
            Case Else : ErrString = "Unknown error"
        End Select
    End Function

    ''' <summary>
    ''' EnumWindows callback that returns 1 for every window, so enumeration never stops early. It
    ''' stores hwnd in hWndDx whenever the title contains either search string, so with several
    ''' matching windows the last one enumerated wins. Only windows for which
    ''' GetWindowThreadProcessId returns nonzero are examined.
    ''' </summary>
    Private Function DxWindowCallBack(ByVal hwnd As IntPtr, ByVal lpData As IntPtr) As Integer
        On Error Resume Next
        Dim lRet As Integer
        Dim lDum As Integer
        Dim strClass As String
        Dim strWindowText As String
        Dim lProcessID As Int32

        lRet = 1
        strClass = Space(260)
        lDum = WINApi.GetClassName(hwnd, strClass, 260)
        strClass = Microsoft.VisualBasic.Left$(strClass, lDum)
        If WINApi.GetWindowThreadProcessId(hwnd, lProcessID) Then
            strWindowText = Space(260)
            lDum = WINApi.GetWindowText(hwnd, strWindowText, 260)
            ' GetWindowText returns the copied length, which trims the space padding before
            ' upper-casing, so the match ignores case.
            strWindowText = UCase$(Microsoft.VisualBasic.Left(strWindowText, lDum))
            If InStr(1, strWindowText, "DIMAXIS") <> 0 OrElse InStr(1, strWindowText, "PLANMECA ROMEXIS") <> 0 Then
                hWndDx = hwnd
            End If
        End If
        DxWindowCallBack = lRet
    End Function

    ''' <summary>
    ''' Converts the window's screen rectangle into position and size. A rectangle of left 100, top
    ''' 50, right 900, bottom 650 gives width 800 and height 600.
    ''' </summary>
    Private Sub GetDxPos(ByVal hWnd As Integer, ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByRef Height As Integer)
        Dim R As WINApi.RECT

        WINApi.GetWindowRect(hWnd, R)
        Left = R.Left
        Top = R.Top
        Width = (R.Right - R.Left)
        Height = (R.Bottom - R.Top)
    End Sub

    ''' <summary>
    ''' Busy-waits while calling DoEvents so the UI keeps processing messages. Timer counts seconds
    ''' since midnight, so Imax is the target shifted back a day for a wait that crosses midnight.
    ''' Starting at Timer 86399.5 with 1 second gives Imin 86400.5 and Imax 0.5, and once the date
    ''' changes the loop runs until Timer reaches 0.5.
    ''' </summary>
    Private Sub Pause(ByVal Seconds As Single)
        Dim StartDate As Date
        Dim Imin As Single
        Dim Imax As Single

        StartDate = Today
        Imin = CSng(DateAndTime.Timer + Seconds)
        Imax = Imin - 24 * 60 * 60
        While (DateAndTime.Timer < Imin And Today = StartDate) Or (DateAndTime.Timer < Imax And Today = StartDate.AddDays(1))
            Application.DoEvents()
        End While
    End Sub

End Module
