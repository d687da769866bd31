' Left out: members moved unchanged out of clsPerio.vb; PerioComponent_PerioInserted waits for frmJrLinje.Lagre (issue 38; SnomedCTStat stands since s8), the print members for clsUOPeriodontal's print members (clsUOPeriodontal.Forms.vb). s7-k: StartPerio builds again in clsPerio.vb.
' Re-checked s7-T (with today's forms in): 4 wait, none compiles yet; first errors: PerioComponent_PerioInserted (re-checked s8): BC30456 'Lagre' is not a member of 'frmJrLinje'; PrintEpikrise: BC30456 'PrintEpikrise' is not a member of 'clsUOPeriodontal'; PrintEpicriseVisualTeeth: BC30456 'PrintEpicriseVisualTeeth' is not a member of 'clsUOPeriodontal'; PrintParod: BC30456 'PrintParod' is not a member of 'clsUOPeriodontal'.
Imports OPUS.[Global]

Partial Class clsPerio
    Private Sub PerioComponent_PerioInserted(ByVal lngPerioID As Integer) Handles PerioComponent.PerioInserted
        ' This handler covers only the audit write. If the audit write fails, the journal and
        ' Snomed steps are skipped and bSaved stays False.
        On Error GoTo PerioComponent_PerioInserted_error

        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.InsertPerioRecord, clsAudit.AuditSeverity.Medium, _
        "Insert Perio Record PatientID " & GLBPID, False)

        ' From here on errors are swallowed. Any failure in the steps below leaves Err.Number
        ' non-zero, which the check further down reads.
        On Error Resume Next

        'Lagrar ny perio til Journal
        refFrmJrLinje.Lagre(lngPerioID)
        ' Runs even when Lagre failed, because errors no longer jump out.
        refFrmJrLinje.pbRegbilde.Enabled = False
        ' Add Snomed Concept
        Dim oSnomedCTStat As New SnomedCTStat(AdoCon)
        oSnomedCTStat.Snomed_UpdatePerioFromID(lngPerioID, 0, False, False)

        ' The earlier On Error statement cleared Err, so a non-zero value can only come from the
        ' journal or Snomed steps.
        If (Err.Number = 0) Then
            bSaved = True
        End If

        Exit Sub
PerioComponent_PerioInserted_error:

        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: PerioComponent_PerioInserted"))
    End Sub




    ''' <summary>
    ''' Unlike the epicrisis prints, no provider argument follows the tooth system value, and a
    ''' trailing 0 is passed. The default perio ID here is -1, while StartPerio's default is 0.
    ''' </summary>
    Public Sub PrintParod(Optional ByVal lngPerioID As Integer = -1, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)
        Dim intID As Integer, strProvider As String
        Dim lngPatientID As Integer
        On Error GoTo PrintParod_Error

        lngPatientID = IkkeNullTall(objPas.ActorID)
        With PerioComponent
            .IniConnection2(AdoCon.ConnectionString.ToString)
            If GlbSuperBin Then
                intID = pubWID
                strProvider = pubWID
            Else
                intID = objWkr.ID
                strProvider = GetProviderNo(pubWID)
            End If
            .PrintParod(OpusGlobal.Instance.ActiveComputer.ComputerID, GlbSuperBin, intID, lngPatientID, objPas.Code1 & " " & objPas.PasFNavn & " " & objPas.PasENavn & New String(" ", 10) & "[" & strProvider & " " & objWkr.Name & "]", GLBDateFormat, "rptStandard", GetLanguageID(), objWkr.ToothSystem + 1, True, lngPerioID, bShowFurc1525, bViseu, varIntMissingTeeth, 0)
            .EraseConnection()
            bLogOut = .LogOut
        End With
PrintParod_end:
        Exit Sub
PrintParod_Error:
        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: PrintParod"))
        Resume PrintParod_end

    End Sub

    Public Sub PrintEpicriseVisualTeeth(ByVal lngPerioID As Integer, ByVal lngEpikrisPerioSpecialist As Integer, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)
        Dim intID As Integer, strProvider As String
        Dim lngPatientID As Integer
        On Error GoTo PrintEpicriseVisualTeeth_Error

        lngPatientID = IkkeNullTall(objPas.ActorID)
        With PerioComponent
            .IniConnection2(AdoCon.ConnectionString.ToString)
            If GlbSuperBin Then
                intID = pubWID
                strProvider = pubWID
            Else
                intID = objWkr.ID
                strProvider = GetProviderNo(pubWID)
            End If
            .PrintEpicriseVisualTeeth(OpusGlobal.Instance.ActiveComputer.ComputerID, GlbSuperBin, intID, lngPatientID, objPas.Code1 & " " & objPas.PasFNavn & " " & objPas.PasENavn & New String(" ", 10) & "[" & strProvider & " " & objWkr.Name & "]", GLBDateFormat, "rptStandard", GetLanguageID(), objWkr.ToothSystem + 1, strProvider, True, lngPerioID, lngEpikrisPerioSpecialist, bShowFurc1525, bViseu, varIntMissingTeeth)
            .EraseConnection()
            bLogOut = .LogOut
        End With
PrintEpicriseVisualTeeth_end:
        Exit Sub
PrintEpicriseVisualTeeth_Error:
        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: PrintEpikrise"))
        Resume PrintEpicriseVisualTeeth_end

    End Sub

    ''' <summary>
    ''' The component gets a one-line header. For example, Code1 "P1", names "First" and "Last",
    ''' provider "45" and worker "W" give "P1 First Last" followed by ten spaces and "[45 W]".
    ''' </summary>
    Public Sub PrintEpikrise(ByVal lngPerioID As Integer, ByVal lngEpikrisPerioSpecialist As Integer, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)
        Dim intID As Integer, strProvider As String
        Dim lngPatientID As Integer
        On Error GoTo PrintEpikrise_Error

        lngPatientID = IkkeNullTall(objPas.ActorID)
        With PerioComponent
            .IniConnection2(AdoCon.ConnectionString.ToString)
            ' In GlbSuperBin mode pubWID serves as both the ID and, converted to text, the
            ' provider number. Otherwise the worker object supplies the ID and GetProviderNo
            ' supplies the provider.
            If GlbSuperBin Then
                intID = pubWID
                strProvider = pubWID
            Else
                intID = objWkr.ID
                strProvider = GetProviderNo(pubWID)
            End If
            ' The component is sent ToothSystem plus one, so a stored 0 goes in as 1.
            .PrintEpikrise(OpusGlobal.Instance.ActiveComputer.ComputerID, GlbSuperBin, intID, lngPatientID, objPas.Code1 & " " & objPas.PasFNavn & " " & objPas.PasENavn & New String(" ", 10) & "[" & strProvider & " " & objWkr.Name & "]", GLBDateFormat, "rptStandard", GetLanguageID(), objWkr.ToothSystem + 1, strProvider, True, lngPerioID, lngEpikrisPerioSpecialist, bShowFurc1525, bViseu, varIntMissingTeeth)
            .EraseConnection()
            ' Read after EraseConnection. On the error path bLogOut keeps its previous value.
            bLogOut = .LogOut
        End With
PrintEpikrise_end:
        Exit Sub
PrintEpikrise_Error:
        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: PrintEpikrise"))
        ' Resume clears the error and leaves through the normal exit, so no error reaches the
        ' caller.
        Resume PrintEpikrise_end

    End Sub

End Class
