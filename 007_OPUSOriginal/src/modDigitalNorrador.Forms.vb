' Left out: members moved unchanged out of modDigitalNorrador.vb; StartNorrador waits for CDR (left out: the CDRDATALib stand-in).
Imports OPUS.BusinessLogic.DA
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modDigitalNorrador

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
