' Left out: members moved unchanged out of UpgradeSupport.vb; they wait for members of left-out code Dimaxis, SendMessage, StartCustomLink, StartXVa3, XRayVision; what stands nowhere: UIMain.
Imports OPUS.UI.Main
Imports Application = System.Windows.Forms.Application

Partial Module UpgradeSupport
    ''' <summary>
    ''' An unlisted pwType leaves the function at its default result, False.
    ''' </summary>
    Public Function CheckPassword(ByVal pwType As OPUS_PW_Type, ByVal actorID As Integer) As Boolean

        Dim ui As UIMain = New UIMain
        Select Case pwType
            Case OPUS_PW_Type.cPW_Worker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Worker, actorID)
            Case OPUS_PW_Type.cPW_Company
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Company, actorID)
            Case OPUS_PW_Type.cPW_CompanyWorker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_CompanyWorker, actorID)
            Case OPUS_PW_Type.cPW_Login
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Login, actorID)
            Case OPUS_PW_Type.cPW_Super_FimaKort
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_FimaKort, actorID)
            Case OPUS_PW_Type.cPW_Super_Oms
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_Oms, actorID)
        End Select
        ui = Nothing

    End Function

    ''' <summary>
    ''' Only CompanyWorker passes the employee arguments on, and only Company and CompanyWorker pass
    ''' the business arguments. The rest send -1 and "-1", so arguments supplied for other types are
    ''' ignored. An unlisted type gives False.
    ''' </summary>
    Public Function CheckPassword(ByVal pwType As OPUS_PW_Type, Optional ByVal employeeID As Integer = -1, Optional ByVal employeeName As String = "-1", Optional ByVal businessID As Integer = -1, Optional ByVal businessName As String = "-1") As Boolean

        Dim ui As UIMain = New UIMain
        Select Case pwType
            Case OPUS_PW_Type.cPW_Worker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Worker, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Company
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Company, -1, "-1", businessID, businessName)
            Case OPUS_PW_Type.cPW_CompanyWorker
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_CompanyWorker, employeeID, employeeName, businessID, businessName)
            Case OPUS_PW_Type.cPW_Login
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Login, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Super_FimaKort
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_FimaKort, -1, "-1", -1, "-1")
            Case OPUS_PW_Type.cPW_Super_Oms
                CheckPassword = ui.CheckPassword(OpusPWType.cPW_Super_Oms, -1, "-1", -1, "-1")
            Case Else
                CheckPassword = False
        End Select
        ui = Nothing

    End Function

    ''' <summary>
    ''' caption and label are not used; this just forwards to the actor-ID overload.
    ''' </summary>
    Function CheckPassword(ByVal pwType As OPUS_PW_Type, ByVal BID As Integer, ByVal caption As String, ByVal label As String) As Boolean
        CheckPassword = CheckPassword(pwType, BID)
    End Function

    ''' <summary>
    ''' Loads the patient, then optionally tells the active X-ray link, then writes one audit record
    ''' per change of patient or worker. The result is True only when objPas.Load succeeds.
    ''' </summary>
    Public Function PasVelg(ByVal PID As Integer, Optional ByVal elderixCustomerChange As Boolean = False)

        On Error GoTo Err_Handler
        If objPas.Load(PID, elderixCustomerChange) Then
            Dim XRayMode As String

            GLBJrOppdatert = 0
            XRayMode = GlbXRayLink(0).Mode
            ' Only a mode whose first character is "B" or "b" notifies a link. Which link is
            ' chosen by exact, case-sensitive comparison of GlbXRayLink(0).Name.
            If UCase(Left(XRayMode, 1)) = "B" Then   'Starte Bar til valg av pasient

                If GlbXRayLink(0).Name = "XVAssistant" Then XRayVision.StartXVa3("Bar")
                If GlbXRayLink(0).Name = "DentalVision" Then DentalVision.SendMessage("Background")  'Background mode
                If GlbXRayLink(0).Name = "Dimaxis" Then Dimaxis.SendMessage(0, XRayMode)
                If GlbXRayLink(0).Name = "Custom" Then
                    Dim XRayParam As Integer
                    Dim Command As String = ""
                    XRayParam = CInt(XRayMode)
                    StartCustomLink(XRayParam, Command)
                End If
            End If

            ' bz and ca remember the last audited patient and worker. Selecting the same patient
            ' again as the same worker writes no new record, and a GLBPID of 0 or less is never
            ' audited.
            If ((bz <> GLBPID) Or (ca <> pubWID)) And GLBPID > 0 Then
                bz = GLBPID
                ca = pubWID
                ' The audit uses GLBPID, not the PID argument, so it records whatever GLBPID holds
                ' after the load.
                MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.Session, clsAudit.AuditEvent.SelectPatient, clsAudit.AuditSeverity.Low, "PatientID " & GLBPID & " Selected", False)
            End If

            Return True
        End If

        Return False
' Reached only through On Error, because both normal paths return before this label. Resume Next
' continues after the failing statement, so an error inside the X-ray or audit steps can still end
' in Return True.
Err_Handler:
        ErrMod.VisErr("PasVelg, Pasient")
        Resume Next
    End Function
End Module
