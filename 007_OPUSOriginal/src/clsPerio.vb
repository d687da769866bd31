' Wraps a periodontal chart component and a perio business layer for the rest of the application,
' and turns their events into audit records for the current patient GLBPID. Each public call opens
' the relevant object's connection from the shared AdoCon connection string, does one operation,
' then erases the connection again. StartPerio shows a chart through the component; during that,
' the component's PerioInserted event saves the new perio to the journal line form and updates
' SNOMED data, and its success flag becomes StartPerio's return value. The print methods build a
' patient and provider header from the global patient and worker objects and hand it to the
' component.
Imports OPUS.[Global]

Partial Public Class clsPerio

    ''' <summary>
    ''' Component that displays and prints charts; WithEvents lets the Handles clauses below receive
    ''' its inserted, updated, viewed, deleted and printed events.
    ''' </summary>
    Private WithEvents PerioComponent As clsUOPeriodontal
    ''' <summary>
    ''' Used for data operations without display: delete, existence check, conversions and status
    ''' changes; its update and delete events are audited below.
    ''' </summary>
    Private WithEvents PerioBuisnessLayer As BPerios
    ''' <summary>
    ''' Must be assigned before a perio is inserted, since the PerioInserted handler saves through
    ''' it; if it is Nothing, the error is absorbed by On Error Resume Next and bSaved is not set.
    ''' </summary>
    Public refFrmJrLinje As frmJrLinje
    ''' <summary>
    ''' Set to True only by the PerioInserted handler and never set back in this class, so after one
    ''' successful insert every later StartPerio on the same instance returns True.
    ''' </summary>
    Dim bSaved As Boolean

    ''' <summary>
    ''' Passed unchanged to the business layer's SetStatus, so it receives the values 0, 1 and 2 in
    ''' this member order.
    ''' </summary>
    Public Enum EnumStatusType
        opStatusNormal
        opStatusCancel
        opStatusRollback
    End Enum


    ''' <summary>
    ''' Both collaborators are created here so their event handlers are wired before any public
    ''' method runs.
    ''' </summary>
    Public Sub New()
        PerioComponent = New clsUOPeriodontal
        PerioBuisnessLayer = New BPerios
    End Sub

    Private Sub Class_Terminate_Renamed()

    End Sub

    Public Sub Flush()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub

    Private Sub PerioBuisnessLayer_PerioInserted(ByVal lngPerioID As Integer) Handles PerioBuisnessLayer.PerioInserted

    End Sub

    ''' <summary>
    ''' Writes the same Update audit entry as PerioComponent_PerioUpdated, so an update reported by
    ''' either object is logged.
    ''' </summary>
    Private Sub PerioBuisnessLayer_PerioUpdated(ByVal lngPerioID As Integer) Handles PerioBuisnessLayer.PerioUpdated
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdatePerioRecord, clsAudit.AuditSeverity.Medium, _
        "Update Perio Record PatientID " & GLBPID, False)
    End Sub

    Private Sub PerioComponent_NewPerioAdded(ByVal lngPerioID As Integer) Handles PerioComponent.NewPerioAdded

    End Sub

    Private Sub PerioComponent_ClassError(ByVal strClassName As String, ByVal strProcedureName As String, ByVal oErr As ErrObject)
        OPUS.UI.General.UserMessage.ShowError((strClassName & " " & strProcedureName & vbCrLf & Err.Description))
    End Sub

    Private Sub PerioComponent_PerioDeleted(ByVal lngPerioID As Integer) Handles PerioComponent.PerioDeleted

    End Sub


    Private Sub PerioComponent_PerioPrinted(ByVal bEpicrise As Boolean, ByVal lngPerioID As Integer) Handles PerioComponent.PerioPrinted
        ' bEpicrise picks the audit event: True logs PrintEpicrisisPerio, False logs
        ' PrintPerioChart; both are PrintOut entries at Low severity with no table.
        If bEpicrise Then
            MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, _
            clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintEpicrisisPerio, clsAudit.AuditSeverity.Low, _
            "Print Perio Epicrisis PatientID " & GLBPID, False)
        Else
            MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, _
            clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPerioChart, clsAudit.AuditSeverity.Low, _
            "Print PerioChart PatientID " & GLBPID, False)
        End If
    End Sub

    Private Sub PerioComponent_PerioUpdated(ByVal lngPerioID As Integer) Handles PerioComponent.PerioUpdated
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdatePerioRecord, clsAudit.AuditSeverity.Medium, _
        "Update Perio Record PatientID " & GLBPID, False)
    End Sub

    ''' <summary>
    ''' Fired when a chart is shown; logs a View entry at Medium severity.
    ''' </summary>
    Private Sub PerioComponent_PerioViewed() Handles PerioComponent.PerioViewed
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, _
        clsAudit.AuditType.View, clsAudit.AuditEvent.ViewPerio, clsAudit.AuditSeverity.Medium, _
        "View Perio PatientID " & GLBPID, False)
    End Sub

    Public Sub EraseConnection()
        PerioComponent.EraseConnection()
    End Sub

    ''' <summary>
    ''' Deletion is logged with AuditType.Update, but at High severity, the highest used in this
    ''' class.
    ''' </summary>
    Private Sub PerioBuisnessLayer_PerioDeleted(ByVal lngPerioID As Integer) Handles PerioBuisnessLayer.PerioDeleted
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.DeletePerioRecord, clsAudit.AuditSeverity.High, _
        "Delete Perio Record PatientID " & GLBPID, False)
    End Sub

    Private Sub PerioBuisnessLayer_ClassError(ByVal strClassName As String, ByVal strProcedureName As String, ByVal oErr As ErrObject)
        OPUS.UI.General.UserMessage.ShowError((strClassName & " " & strProcedureName & vbCrLf & Err.Description))
    End Sub

    ''' <summary>
    ''' Opens, deletes and erases the connection in that order; with no error handler here, an
    ''' exception from Delete reaches the caller and EraseConnection is not called.
    ''' </summary>
    Public Function DeletePerio(ByVal lngPerioID As Integer) As Boolean
        With PerioBuisnessLayer
            .IniConnection2(AdoCon.ConnectionString.ToString)
            DeletePerio = .Delete(lngPerioID)
            .EraseConnection()
        End With
    End Function

    ''' <summary>
    ''' Both filters are optional; -1 and the default Date value are passed through unchanged to the
    ''' business layer's PerioExists.
    ''' </summary>
    Public Function PerioExists(Optional ByVal lngCustomerID As Integer = -1, Optional ByVal dtmDate As Date = #12:00:00 AM#) As Boolean
        With PerioBuisnessLayer
            .IniConnection2(AdoCon.ConnectionString.ToString)
            PerioExists = .PerioExists(lngCustomerID, dtmDate)
            .EraseConnection()
        End With
    End Function

    Public Function ConvertPerio() As Boolean
        With PerioBuisnessLayer
            .IniConnection2(AdoCon.ConnectionString.ToString)
            ConvertPerio = .ConvertPerio
            .EraseConnection()
        End With
    End Function

    ''' <summary>
    ''' Returns whatever integer SetStatus gives back; no check is made on it here.
    ''' </summary>
    Public Function SetStatusPerio(ByVal lngPerioID As Integer, ByVal opEnumStatusType As EnumStatusType) As Integer
        With PerioBuisnessLayer
            .IniConnection2(AdoCon.ConnectionString.ToString)
            SetStatusPerio = .SetStatus(lngPerioID, opEnumStatusType)
            .EraseConnection()
        End With
    End Function

    Public Function ConvertINV30To38() As Integer
        With PerioBuisnessLayer
            .IniConnection2(AdoCon.ConnectionString.ToString)
            ConvertINV30To38 = .ConvertINV30To38
            .EraseConnection()
        End With
    End Function



    ''' <summary>
    ''' Returns bSaved, which is True only if a PerioInserted event, in this or an earlier call on
    ''' this instance, completed its journal save and SNOMED update without error.
    ''' </summary>
    Public Function StartPerio(Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = 0, Optional ByVal bShowDeleted As Boolean = False, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing) As Boolean

        On Error GoTo StartPerio_Error

        With PerioComponent
            .IniConnection2(AdoCon.ConnectionString.ToString)
            ' bShowDeleted picks DisplayDeleted over Display; all other arguments, including the
            ' report name rptStandard, are the same for both.
            If bShowDeleted Then
                .DisplayDeleted(OpusGlobal.Instance.ActiveComputer.ComputerID, GLBDateFormat, "rptStandard", bOnlyShow, lngPerioID, bShowFurc1525, bViseu, varIntMissingTeeth)
            Else
                .Display(OpusGlobal.Instance.ActiveComputer.ComputerID, GLBDateFormat, "rptStandard", bOnlyShow, lngPerioID, bShowFurc1525, bViseu, varIntMissingTeeth)
            End If
            ' The component's LogOut flag is copied to the global bLogOut before the connection is
            ' erased.
            bLogOut = .LogOut
            .EraseConnection()
        End With
        StartPerio = bSaved
StartPerio_end:
        Exit Function
StartPerio_Error:
        ' Any error shows a message and resumes at the end label, skipping the assignment of
        ' bSaved, so StartPerio returns False.
        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: StartPerio"))
        Resume StartPerio_end

    End Function





    Private Sub PerioComponent_PerioInserted(ByVal lngPerioID As Integer) Handles PerioComponent.PerioInserted
        ' This handler covers only the audit call; a failed audit shows the error and skips the
        ' journal save and SNOMED update.
        On Error GoTo PerioComponent_PerioInserted_error

        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, 0, 0, _
        clsAudit.AuditType.Update, clsAudit.AuditEvent.InsertPerioRecord, clsAudit.AuditSeverity.Medium, _
        "Insert Perio Record PatientID " & GLBPID, False)

        ' From here errors do not jump; On Error Resume Next also clears Err, so the Err.Number
        ' test below sees an error from the journal save, the pbRegbilde change or the SNOMED
        ' update.
        On Error Resume Next

        'Lagrar ny perio til Journal
        refFrmJrLinje.Lagre(lngPerioID)
        refFrmJrLinje.pbRegbilde.Enabled = False
        ' Add Snomed Concept
        Dim oSnomedCTStat As New SnomedCTStat(AdoCon)
        oSnomedCTStat.Snomed_UpdatePerioFromID(lngPerioID, 0, False, False)

        ' A zero Err.Number means all three steps ran without error, which is the only way bSaved
        ' becomes True.
        If (Err.Number = 0) Then
            bSaved = True
        End If

        Exit Sub
PerioComponent_PerioInserted_error:

        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: PerioComponent_PerioInserted"))
    End Sub




    Public Sub PrintParod(Optional ByVal lngPerioID As Integer = -1, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)
        Dim intID As Integer, strProvider As String
        Dim lngPatientID As Integer
        On Error GoTo PrintParod_Error

        ' The patient ID comes from the global objPas through IkkeNullTall before the component is
        ' called.
        lngPatientID = IkkeNullTall(objPas.ActorID)
        With PerioComponent
            .IniConnection2(AdoCon.ConnectionString.ToString)
            ' With GlbSuperBin set, pubWID serves both as the ID and, converted to text, as the
            ' provider shown; otherwise the worker's own ID and the provider number looked up from
            ' pubWID are used.
            If GlbSuperBin Then
                intID = pubWID
                strProvider = pubWID
            Else
                intID = objWkr.ID
                strProvider = GetProviderNo(pubWID)
            End If
            ' The header is Code1, first name and last name joined by single spaces, then ten
            ' spaces, then provider and worker name in brackets; ToothSystem is passed one higher,
            ' so 0 becomes 1.
            .PrintParod(OpusGlobal.Instance.ActiveComputer.ComputerID, GlbSuperBin, intID, lngPatientID, objPas.Code1 & " " & objPas.PasFNavn & " " & objPas.PasENavn & New String(" ", 10) & "[" & strProvider & " " & objWkr.Name & "]", GLBDateFormat, "rptStandard", GetLanguageID(), objWkr.ToothSystem + 1, True, lngPerioID, bShowFurc1525, bViseu, varIntMissingTeeth, 0)
            .EraseConnection()
            ' Here LogOut is read after EraseConnection, the reverse of the order in StartPerio.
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
            ' Same ID and provider choice as PrintParod; here strProvider is also passed again as
            ' its own argument.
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
    ''' Takes the same arguments as PrintEpicriseVisualTeeth and builds the same header, differing
    ''' only in the component method it calls.
    ''' </summary>
    Public Sub PrintEpikrise(ByVal lngPerioID As Integer, ByVal lngEpikrisPerioSpecialist As Integer, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)
        Dim intID As Integer, strProvider As String
        Dim lngPatientID As Integer
        On Error GoTo PrintEpikrise_Error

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
            .PrintEpikrise(OpusGlobal.Instance.ActiveComputer.ComputerID, GlbSuperBin, intID, lngPatientID, objPas.Code1 & " " & objPas.PasFNavn & " " & objPas.PasENavn & New String(" ", 10) & "[" & strProvider & " " & objWkr.Name & "]", GLBDateFormat, "rptStandard", GetLanguageID(), objWkr.ToothSystem + 1, strProvider, True, lngPerioID, lngEpikrisPerioSpecialist, bShowFurc1525, bViseu, varIntMissingTeeth)
            .EraseConnection()
            bLogOut = .LogOut
        End With
PrintEpikrise_end:
        Exit Sub
PrintEpikrise_Error:
        Call OPUS.UI.General.UserMessage.ShowError((Err.Number & " " & Err.Description & " Perio: PrintEpikrise"))
        Resume PrintEpikrise_end

    End Sub
End Class
