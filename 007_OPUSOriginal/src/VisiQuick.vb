' Drives an external imaging program through vqdde32.dll for the active patient. Each command
' method works the same way: LoadDll switches the current directory to the DLL's folder and loads
' it into hInst. The method then builds a "%VQCMD%=name|field~value..." string from the field
' numbers in VQDDE32, adds GetEnhancedSecurityData, sends it with VISI_COMMAND and reads any
' result text with VISIGETERRORSTR. FreeDll, run in Finally, unloads the DLL and restores the
' directory, so hInst and the current directory change only within one call.
' VQ_ProcessSearchResult parses search text into photo IDs with dates.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.Global
Imports OPUS.UI.General

Partial Module VisiQuick
    ''' <summary>
    ''' A value of 0 means the DLL is not loaded; every command method checks it right after
    ''' LoadDll.
    ''' </summary>
    Private hInst As Int32
    ''' <summary>
    ''' GetImageCopyDataById passes this as the rectangle's X, so it reaches the getimage command as
    ''' fields 13 and 15, because the width is 0.
    ''' </summary>
    Private Const COPYDATA_DIB As Int32 = 123456
    Private Const COPYDATA_JPG As Int32 = 123466
    ''' <summary>
    ''' Read once when the module is first used, so the main form must already have a handle by
    ''' then.
    ''' </summary>
    Private MainWinHandle As Int32 = CInt(OpusGlobal.Instance.App.MainForm.Handle)

    ''' <summary>
    ''' Frees the DLL if it is loaded and restores the current directory to the application folder
    ''' that LoadDll changed. hInst is cleared even if freeing fails.
    ''' </summary>
    Private Sub FreeDll()

        Try
            If hInst <> 0 Then
                FreeLibrary(hInst)
            End If
            SetCurrentDirectory(VB6.GetPath)
        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            hInst = 0
        End Try
    End Sub












    ''' <summary>
    ''' Turns a short photo ID into a full one: "v" plus the ID right-aligned in 19 characters, so
    ''' "42" becomes "v", 17 spaces and "42". Longer IDs are not cut.
    ''' </summary>
    Private Function ConstructPhotoID(ByVal pID As String) As String
        Return ("v" & pID.PadLeft(19, " "c))
    End Function







    ''' <summary>
    ''' Splits the text at commas, and each entry is a key with an optional "|" and a date/time.
    ''' "p1|&lt;time&gt;,p2" maps p1 to the parsed time and p2 to today. Date.Parse throws on text
    ''' it cannot read and Add throws on a repeated key, so one bad entry ends the whole parse;
    ''' empty input gives an empty dictionary.
    ''' </summary>
    Public Function VQ_ProcessSearchResult(ByVal rs As String) As Dictionary(Of String, DateTime)
        rs = rs.Trim
        Dim r As New Dictionary(Of String, DateTime)
        Dim pn As Int32
        Dim l As String
        Dim key As String
        Dim t As DateTime
        While rs <> ""
            pn = InStr(rs, ",")
            If pn = 0 Then
                l = rs
                rs = ""
            Else
                l = rs.Substring(0, pn - 1)
                rs = rs.Substring(pn)
            End If
            pn = InStr(l, "|")
            If pn = 0 Then
                key = l
                t = Date.Today
            Else
                key = l.Substring(0, pn - 1)
                t = Date.Parse(l.Substring(pn))
            End If
            r.Add(key, t)
        End While
        Return (r)

    End Function

    ''' <returns> 
    ''' All groups the user is a member in. 
    ''' A STATIC GROUP DOES NOT OVERRIDE THE DYNAMIC GROUPS, IT ADDS PERMISSIONS
    ''' </returns>
    Private Function GetUserGroupsForUser() As String

        ' Joins the UserGroupName values of the active user's groups with "; "; a user with no
        ' groups gives an empty string.
        Dim userId As Int32 = OpusGlobal.Instance().ActiveUser.UserID

        Dim ds As DataSet = New ExternalUserController().GetUserGroupsForUser(userId)

        Dim roleNames As Generic.List(Of String) = New Generic.List(Of String)

        For Each row As DataRow In ds.Tables(0).Rows
            roleNames.Add(row("UserGroupName").ToString())
        Next

        Return (String.Join("; ", roleNames))
    End Function




    ''' <summary>
    ''' The VisiQuick clients that support the new EnhancedSecurity feature will look for an "Station" element in the "VQDefaults.ini" configuration file. This is an indication that OPUS will provide access control (authorization). The actual implementation of the access control will not be done in VisiQuick.
    ''' </summary>
    Private Function GetEnhancedSecurityData() As String
        ' The role field is added only when the Stn setting of link entry 14 is exactly
        ' "EnhancedSecurity", for example "|40~Admin; Staff".
        If GlbXRayLink(14).Stn = "EnhancedSecurity" Then
            Dim roles As String = GetUserGroupsForUser()


            Return "|" & CStr(VQ_ExtRoleID) & "~" & roles
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' For OpusLang 1 with an ID setting other than "PasID", the ID is the birth date as YYYYMMDD,
    ''' a hyphen and PasPersNr. Every other case uses Code1.
    ''' </summary>
    Private Function GetPatientID() As String
        Dim s As String
        If OpusLang = 1 Then
            If GlbXRayLink(14).ID = "PasID" Then
                s = CStr(UpgradeSupport.objPas.Code1)
            Else
                s = VB6.Format(UpgradeSupport.objPas.PasFDato, "YYYYMMDD") & "-" & UpgradeSupport.objPas.PasPersNr
            End If
        Else
            s = CStr(UpgradeSupport.objPas.Code1)
        End If
        GetPatientID = s
    End Function

    ''' <summary>
    ''' LoadLibrary with a bare file name searches the current directory, so that directory is
    ''' switched first, and the DLL is loaded only if the switch succeeds. The folder comes from Cmd
    ''' with its file name removed, or, when Cmd is empty, from the registry's App Paths Path value.
    ''' </summary>
    Private Sub LoadDll()

        Dim s As String
        Dim strPath As String

        'Hämta sökvägen till VisiQuick
        Try
            strPath = GlbXRayLink(14).Cmd
            If strPath <> "" Then
                ' If Cmd has no backslash, InStrRev returns 0 and Left gets -1 and throws; the
                ' Catch then reports it and leaves hInst at 0.
                strPath = Left(strPath, InStrRev(strPath, "\") - 1)
                If SetCurrentDirectory(strPath) Then
                    s = "VQDDE32.DLL"
                    hInst = LoadLibrary(s)
                End If
            Else
                ' A missing key makes OpenSubKey return Nothing, and the call then throws into the
                ' same Catch.
                strPath = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\CygnusMedia.exe", False).GetValue("Path", ""))
                If strPath <> "" Then
                    If SetCurrentDirectory(strPath) Then
                        s = "VQDDE32.dll"
                        hInst = LoadLibrary(s)
                    End If
                End If
            End If
        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
            hInst = 0
        End Try


    End Sub

    ''' <summary>
    ''' returns data as Dictionary where keys are ToothNumbers ( Integer ) and values are PhotoIds ( String )
    ''' </summary>
    Public Function SearchPhotoIdsAllTeeth_ForActivePatient() As Dictionary(Of Integer, String)
        Dim r As New Dictionary(Of Integer, String)
        ' Teeth that have no result are absent from the returned dictionary.
        VqSearchPhotoIDs_AllTeeth(MainWinHandle, GetPatientID().Trim, VQ_spis_toothpos, VQ_spii_Keyword, r)
        Return (r)
    End Function

    Public Function SearchAllPhotoIdsForActivePatient() As Dictionary(Of String, DateTime)
        Return (SearchAllPhotoIds(GetPatientID))
    End Function

    Public Sub GetImageCopyDataByIdForActivePatient(ByVal photoID As String, Optional ByVal isCompletePhotoID As Boolean = True)
        GetImageCopyDataById(photoID, GetPatientID, isCompletePhotoID)
    End Sub

    ''' <summary>
    ''' Sends 32 searchphotoids commands: i takes 10, 20, 30 and 40 and offset takes 1 to 8, giving
    ''' teeth 11 to 18, 21 to 28, 31 to 38 and 41 to 48. A tooth is recorded only when its command
    ''' returns 0 with non-empty text. The function returns the status of the last command.
    ''' </summary>
    Public Function VqSearchPhotoIDs_AllTeeth(ByVal PrevWnd As IntPtr, ByVal PatID As String, ByVal Flags As Int32, ByVal Index As Int32, ByRef ImagesByTooth As Dictionary(Of Integer, String)) As Int32
        Dim j As Int32
        VqSearchPhotoIDs_AllTeeth = 0
        Dim sCommand As String
        Dim rs As String

        Try

            LoadDll()
            ' Exit Function inside Try still runs the Finally, so FreeDll restores the directory
            ' even when loading failed.
            If hInst = 0 Then
                VqSearchPhotoIDs_AllTeeth = 0
                Exit Function
            End If

            Dim i As Integer
            i = 10
            While i <= 40
                For offset = 1 To 8
                    Dim ToothNumber = i + offset
                    rs = ""

                    'Search for all images
                    sCommand = String.Format("%VQCMD%=searchphotoids|100~{0}|10~{1}|11~{2}|201~{3}", PatID, Flags, Index, ToothNumber.ToString)

                    sCommand = sCommand & GetEnhancedSecurityData()

                    j = VISI_COMMAND(sCommand)

                    If j = 0 Then
                        rs = VISIGETERRORSTR()
                        If rs <> "" Then
                            ImagesByTooth(ToothNumber) = rs
                        End If
                    End If
                Next

                i = i + 10
            End While

        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            FreeDll()
        End Try

        VqSearchPhotoIDs_AllTeeth = j
    End Function

    ''' <summary>
    ''' Rt is cleared only after the DLL loads, and it gets the result text only when VISI_COMMAND
    ''' returns 0.
    ''' </summary>
    Public Function VqSearchPhotoIDs(ByVal PrevWnd As IntPtr, ByVal PatID As String, ByVal Flags As Int32, ByVal Index As Int32, ByVal Elm As String, ByRef Rt As String) As Int32
        Dim i As Int32
        VqSearchPhotoIDs = 0
        Dim sCommand As String


        Try

            LoadDll()
            If hInst = 0 Then
                VqSearchPhotoIDs = 0
                Exit Function
            End If

            Rt = ""

            'Search for all images
            sCommand = String.Format("%VQCMD%=searchphotoids|100~{0}|10~{1}|11~{2}|201~{3}", PatID, Flags, Index, Elm)

            sCommand = sCommand & GetEnhancedSecurityData()

            i = VISI_COMMAND(sCommand)

            If i = 0 Then
                Rt = VISIGETERRORSTR()
            End If


        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            FreeDll()
        End Try

        VqSearchPhotoIDs = i
    End Function

    ''' <summary>
    ''' Uses the same layout as VqSearchPhotoIDs but with searchphotos, and here Rt is filled when
    ''' VISI_COMMAND returns a nonzero value.
    ''' </summary>
    Public Function VqSearch(ByVal PrevWnd As IntPtr, ByVal PatID As String, ByVal Flags As Int32, ByVal Index As Int32, ByVal Elm As String, ByRef Rt As String) As Int32
        Dim i As Int32
        VqSearch = 0
        Dim sCommand As String


        Try

            LoadDll()
            If hInst = 0 Then
                VqSearch = 0
                Exit Function
            End If

            Rt = ""


            'Visa bild
            sCommand = String.Format("%VQCMD%=searchphotos|100~{0}|10~{1}|11~{2}|201~{3}", PatID, Flags, Index, Elm)

            sCommand = sCommand & GetEnhancedSecurityData()

            i = VISI_COMMAND(sCommand)

            If i Then
                Rt = VISIGETERRORSTR()
            End If


        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            FreeDll()
        End Try
        VqSearch = i
    End Function

    ''' <summary>
    ''' Fields 12 to 16 carry the window handle and the rectangle's Left, Top, Right and Bottom,
    ''' where Right is X + Width and Bottom is Y + Height.
    ''' </summary>
    Public Function VqGetImage(ByVal Wnd As IntPtr, ByVal Flags As Int32, ByVal Index As Int32, ByVal rect As System.Drawing.Rectangle, ByVal PatID As String, ByVal Elm As String) As Int32
        Dim i As Int32
        VqGetImage = 0
        Dim sCommand As String

        Try

            LoadDll()
            If hInst = 0 Then
                Return (0)
            End If


            'Visa bild

            sCommand = String.Format("%VQCMD%=getimage|100~{0}|10~{1}|11~{2}|12~{3}|13~{4}|14~{5}|15~{6}|16~{7}|201~{8}", PatID, Flags, Index, Wnd, rect.Left, rect.Top, rect.Right, rect.Bottom, Elm)

            sCommand = sCommand & GetEnhancedSecurityData()

            i = VISI_COMMAND(sCommand)

            If i Then
                VISIGETERRORSTR()
            End If


        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            FreeDll()
        End Try
        Return (i)
    End Function

    ''' <param name="Index">The order in which the pictures are shown (1=oldest first , 2= newest first)</param>
    ''' <param name="Wnd">handle to the window to show the image in</param>
    ''' <param name="SessID">The session id for stored sessions using VQDB* dlls
    ''' "The current sessionID the VQDB*-dll.
    ''' The sessionId must be obtained from the VQDB*-dll VQDBNewSession(). 
    ''' This value is only used if the flag VQ_sp_activesession is set"</param>
    Public Function VqGetImageFullIdCopyData(ByVal Wnd As IntPtr, ByVal Index As Int32, ByVal SessID As Int32, ByVal PatID As String, ByVal PhID As String) As Integer
        Dim i As Int32
        VqGetImageFullIdCopyData = 0
        Dim sCommand As String


        Try

            LoadDll()
            If hInst = 0 Then
                Return (0)
            End If

            ' Flags are fixed at VQ_gif_fullimage + VQ_gif_photoid = 3 and the rectangle at 0, 0,
            ' 100, 100.
            sCommand = String.Format("%VQCMD%=getimage|100~{0}|10~{1}|11~{2}|12~{3}|13~{4}|14~{5}|15~{6}|16~{7}|201~{8}", PatID, VQ_gif_fullimage + VQ_gif_photoid, Index, Wnd, 0, 0, 100, 100, PhID)

            sCommand = sCommand & GetEnhancedSecurityData()

            i = VISI_COMMAND(sCommand)
            If i Then
                VISIGETERRORSTR()
            End If

        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            FreeDll()
        End Try
        Return (i)
    End Function

    ''' <summary>
    ''' Starts a session with an empty INI path and window 0, then sends searchphotos for the active
    ''' patient. The Finally sets the result to 0 on every path.
    ''' </summary>
    Public Function Images() As Integer
        Dim sCommand As String

        Try

            LoadDll()
            If hInst = 0 Then
                Return (0)
            End If

            Dim pID As String = GetPatientID()

            Dim s As String = ""

            VISI_INIT2W(s, AddressOf VQCallBack2W, 0)

            'Visa bilder
            sCommand = "%VQCMD%=searchphotos" & _
           "|" & CStr(VQ_PATIDFLD) & "~" & pID

            sCommand = sCommand & GetEnhancedSecurityData()

            VISI_COMMAND(sCommand)
            Exit Function

        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
        Finally
            FreeDll()
            Images = 0
        End Try
    End Function

    ''' <summary>
    ''' Mode "X" closes the program through VISI_EXIT and returns 1. Otherwise the method starts a
    ''' session bound to handle and, when GLBPID is positive, sends newpat with the ID, first name
    ''' and last name. It returns 1 only when that command gives a positive value.
    ''' </summary>
    Function VQMessage(ByVal handle As Int32, Optional ByRef Mode As String = "", Optional ByVal returnToOpus As Boolean = True) As Short
        Dim sCommand As String

        Try
            LoadDll()
            If hInst = 0 Then
                VQMessage = 0
                Exit Function
            End If

            If Mode = "X" Then
                'Stäng VisiQuick
                VISI_EXIT()
                VQMessage = 1
                ' The Finally calls FreeDll again, finds hInst at 0 and only resets the directory.
                FreeDll()
                Exit Function
            End If

            Dim pID, pFNamn, pENamn, pBirth As String
            Dim s As String = ""

            VISI_INIT2W(s, AddressOf VQCallBack2W, handle)

            If GLBPID > 0 Then
                pID = GetPatientID()
                pENamn = objPas.PasENavn
                pFNamn = objPas.PasFNavn
                pBirth = VB6.Format(objPas.PasFDato, "Short Date")

                sCommand = "%VQCMD%=newpat" & _
                           "|" & CStr(VQ_PATIDFLD) & "~" & pID & _
                           "|" & CStr(VQ_PATFNAMEFLD) & "~" & pFNamn & _
                           "|" & CStr(VQ_PATLNAMEFLD) & "~" & pENamn

                sCommand = sCommand & GetEnhancedSecurityData()

                If VISI_COMMAND(sCommand) > 0 Then
                    VQMessage = 1
                End If

            End If


            Exit Function

        Catch e As Exception
            UserMessage.ShowError("Link VisiQuick:" & vbCrLf & "Run-time error #" & Err.Number & " - " & Err.Description)
            VQMessage = 0
        Finally
            FreeDll()
            If returnToOpus Then
                ' Runs after every path, including errors, whenever returnToOpus is True.
                OpusGlobal.Instance.App.MainForm.Activate()
            End If
        End Try


    End Function

    Public Function SearchAllPhotoIds(ByVal patientID As String) As Dictionary(Of String, DateTime)

        Dim r As String = ""
        ' Sends searchphotoids with flags 0, index 1 and an empty field 201.
        VqSearchPhotoIDs(MainWinHandle, patientID.Trim(), 0, 1, "", r)

        Return (VQ_ProcessSearchResult(r))
    End Function

    Public Function SearchAllPhotoIds_Original(ByVal patientID As String) As String
        Dim r As String = ""
        VqSearchPhotoIDs(MainWinHandle, patientID.Trim(), 0, 1, "", r)
        Return (r)
    End Function

    ''' <summary>
    ''' The local Index (3) becomes VqGetImage's Flags, which equals VQ_gif_fullimage +
    ''' VQ_gif_photoid, and VQ_gii_copydata (4) becomes its Index. The rectangle puts COPYDATA_DIB
    ''' into fields 13 and 15 and 0 into fields 14 and 16.
    ''' </summary>
    Public Sub GetImageCopyDataById(ByVal photoID As String, ByVal patientID As String, Optional ByVal isCompletePhotoID As Boolean = True)
        Dim pID As String = ""
        If (Not isCompletePhotoID) Then
            pID = ConstructPhotoID(photoID.Trim)
        Else
            pID = photoID.Trim
        End If
        Dim Index = 3

        Dim r As New System.Drawing.Rectangle(COPYDATA_DIB, 0, 0, 0)

        VqGetImage(MainWinHandle, Index, VQ_gii_copydata, r, patientID.Trim, pID)
    End Sub
End Module
