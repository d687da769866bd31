' Left out: members moved unchanged out of modDigitalNorrador.vb; they wait for members of left-out code CDR, CliniView, Dimaxis, ExecDDEMessage, Onyx, Password, PokeDDEMessage, SendMessage, SendOLEMessage, Sidexis, Start, StartAnthosImage, StartCarestream, StartCustomLink, StartDigident, StartDigora, StartFacad, StartImageBank, StartOrthoAnalyzer, StartQV, StartRayMage, StartXVa3, VQMessage, XRayLinkIdx, XRayLinkIndex ....
Imports OPUS.BusinessLogic.DA
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modDigitalNorrador
    Public Function StartSectra(Optional ByRef Mode As String = "") As Short

        Try

            If GLBPID <= 0 Then
                Exit Function
            End If

            Dim appData As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()

            If String.IsNullOrWhiteSpace(DirectCast(appData.ActiveCustomer, OPUS.Data.Main.MainActor).PersonalNo) Then
                OPUS.UI.General.UserMessage.ShowError(ProjectResources.Journal_Error_PatientHasIncompleteSSN)
                Return 1
            End If

            'varStn
            Dim _host As String = GlbXRayLink(XRayLinkIdx.IdxSectra).Stn

            Dim _user As String = appData.LoginInfo.UserName
            If GlbXRayLink(XRayLinkIdx.IdxSectra).ADLogin Then
                _user = appData.LoginInfo.Domain & "\" & appData.LoginInfo.UserName
            End If

            Dim _pasID As String = objPas.DisplayedPersonalNo.Replace("-", "")

            Dim _timeStamp As String = System.Convert.ToInt32(DateTime.UtcNow.Subtract(New DateTime(1970, 1, 1)).TotalSeconds).ToString
            Dim _userPassword As String = Crypto.Blowfish.Decrypt(_opusChryptoKey, GlbXRayLink(XRayLinkIdx.IdxSectra).Password)

            If (New UI.Main.Helper.Sectra).StartSectra(_host, _user, _pasID, _timeStamp, _userPassword) Then
                Return 1
            End If

            UserMessage.ShowInformation(LoadResString(400))
            Return 0

        Catch ex As Exception
            UserMessage.ShowInformation(LoadResString(400))

        End Try
        Return 0


    End Function

    Public Function StartDentalStudio(Optional ByRef Mode As String = "") As Short

        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If

        Dim _firstname = objPas.PasFNavn
        Dim _lastname As String = objPas.PasENavn
        Dim _birthdate As DateTime = objPas.PasFDato
        Dim _patid As Integer = CInt(CStr(objPas.Code1))
        Dim _gender As Byte = objPas.Sex
        Dim _exe As String = GlbXRayLink(XRayLinkIdx.IdxDentalStudio).Cmd

        If Not String.IsNullOrWhiteSpace(_exe) Then
            If (New UI.Main.Helper.DentalStudio()).StartDentalStudio(_firstname, _lastname, _gender, _patid, _birthdate, _exe) Then
                Return 1
            End If
        End If

        UserMessage.ShowInformation(LoadResString(400))
        Return 0

err:
        UserMessage.ShowInformation(LoadResString(400))
        Return 0

    End Function

    Public Function StartTrios(Optional ByRef Mode As String = "") As Short


        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If

        Dim _applicationPath As String = GlbXRayLink(XRayLinkIdx.IdxTrios).Cmd
        Dim _standalonePath As String = GlbXRayLink(XRayLinkIdx.IdxTrios).Stn
        Dim _userName As String = GlbXRayLink(XRayLinkIdx.IdxTrios).Username
        Dim _password As String = Crypto.Blowfish.Decrypt(_opusChryptoKey, GlbXRayLink(XRayLinkIdx.IdxTrios).Password)
        Dim _firstName As String = objPas.PasFNavn
        Dim _lastName As String = objPas.PasENavn
        Dim _birthDate As DateTime = objPas.PasFDato
        Dim _patientId As Integer = CInt(CStr(objPas.Code1))
        Dim _userId As Integer = objPas.ActorID

        If GlbXRayLink(XRayLinkIdx.IdxTrios).ID = "LOGIN" Then
            _firstName = "Anonymous"
            _lastName = "Patient"
        End If

        If (New UI.Main.Helper.Trios()).StartTrios(_applicationPath, _standalonePath, _userName, _password, _firstName, _lastName, _patientId, _birthDate, _userId) Then
            Return 1
        End If

        UserMessage.ShowInformation(LoadResString(400))
        Return 0

err:
        UserMessage.ShowInformation(LoadResString(400))
        Return 0

    End Function

    Public Sub StartNorrador(ByVal handle As Integer, ByVal Index As Integer, ByVal v8Hybrid As Boolean, Optional ByVal Mode As String = "", Optional ByVal vReturnToOpus As Boolean = True)
        If Index = XRayLinkIdx.IdxDefault Then
            'Ignore the argument and use the index of the current X-ray system
            'This removes redundant arguments from the function call
            Index = XRayLinkIndex(GlbXRayLink(XRayLinkIdx.IdxDefault).Name)
            If Index = XRayLinkIdx.IdxDefault Or Index > XRAYLINKCOUNT Then
                Exit Sub
            End If
        End If

        'Check if Opus has opened a patient, if not, ensure that
        If MainOpus.CheckIfPatientIsSelected() = False Then
            Exit Sub
        End If

        Select Case Index
            Case XRayLinkIdx.IdxCarestream
                StartCarestream()

            Case XRayLinkIdx.IdxDigora
                StartDigora()

            Case XRayLinkIdx.IdxSchick
                CDR.SendMessage(handle, v8Hybrid, Mode)

            Case XRayLinkIdx.IdxSidexis
                Sidexis.SendMessage()

            Case XRayLinkIdx.IdxDigident
                StartDigident(handle)

            Case XRayLinkIdx.IdxGendex
                Dim clsGendex As New clsVixWin
                clsGendex.PokeDDEMessage()

            Case XRayLinkIdx.IdxVipersoft
                Dim vip As New clsViper
                vip.ExecDDEMessage(handle)

            Case XRayLinkIdx.IdxDentalEye
                clsDentalEye2.SendMessage(handle, False, "")

            Case XRayLinkIdx.IdxDentalVision
                DentalVision.SendMessage("")

            Case XRayLinkIdx.IdxDimaxis
                Dimaxis.SendMessage(handle, Mode)

            Case XRayLinkIdx.IdxXVAssistant
                XRayVision.StartXVa3("")

            Case XRayLinkIdx.IdxDBSWin
                DBSWin.SendMessage()

            Case XRayLinkIdx.IdxCliniView
                CliniView.Start()

            Case XRayLinkIdx.IdxVisiQuick
                VisiQuick.VQMessage(handle, "", vReturnToOpus)

            Case XRayLinkIdx.IdxOnyx
                Onyx.SendMessage("")

            Case XRayLinkIdx.IdxCustom
                StartCustomLink(handle, Mode)

            Case XRayLinkIdx.IdxImageBank
                StartImageBank(handle, Mode)

            Case XRayLinkIdx.IdxAnthosImage
                StartAnthosImage(Mode)

            Case XRayLinkIdx.IdxFacad
                StartFacad(Mode)

            Case XRayLinkIdx.IdxQuickVision
                StartQV(Mode)

            Case XRayLinkIdx.IdxSopro
                Dim sopro As New clsSopro
                sopro.Start(handle, "")

            Case XRayLinkIdx.IdxDexis
                Dim dexis As New clsDexis
                dexis.Start(handle, "")

            Case XRayLinkIdx.IdxMediadent
                SendOLEMessage()

            Case XRayLinkIdx.IdxOrthoAnalyzer
                StartOrthoAnalyzer(handle, Mode)

            Case XRayLinkIdx.IdxRayMage
                StartRayMage(handle)

            Case XRayLinkIdx.IdxTrios
                StartTrios(handle)

            Case XRayLinkIdx.IdxDentalStudio
                StartDentalStudio()

            Case XRayLinkIdx.IdxDtxStudioClinic
                Dim dtxClinic As New DtxStudioClinic
                dtxClinic.SendMessage()

            Case XRayLinkIdx.IdxV8BridgeXRay
            Case XRayLinkIdx.IdxV8OnepixCloudAPI
                'ingenting. disse linkene er i V8

            Case XRayLinkIdx.IdxSectra
                StartSectra(handle)
        End Select
    End Sub
End Module
