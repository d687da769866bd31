' Keeps the active-patient globals in step with OpusGlobal and routes OpusGlobal print requests to
' report printing. The constructor hooks ActorChanged and ActorRefreshed to the active-customer
' events and seeds GLBPID from objPas. ActorChanged also clears the cached journal list IDs when
' the patient really changes. The two print handlers are hooked only once across all Service
' instances, guarded by shared flags. The remaining members log a forced journal access, read the
' SQL Server version and build link settings forms, reporting errors through VisErr or by
' re-raising them.
#Region "Option Statements"
Option Explicit On
#End Region

Imports OPUS.UI.General.PrintUI

Partial Public Class Service
    Implements BusinessLogic.Interfaces.IClassicService

    ''' <summary>
    ''' Shared by every Service instance. The first constructor sets it after adding the
    ''' PrintExternalMessage handler, so later instances skip the AddHandler and each request is
    ''' printed once, not once per instance.
    ''' </summary>
    Private Shared alreadySubscribingToPrintExternalMessage As Boolean = False
    ''' <summary>
    ''' Same guard for the PrintPatientInfo subscription.
    ''' </summary>
    Private Shared alreadySubscribingToPrintPatientInfo As Boolean = False

    ''' <summary>
    ''' Handles ActiveCustomerChanged. GLBPID always takes the new actor ID. Only when that ID
    ''' differs from JrRegPID are JrRegPID updated and the treatment, price and insurance list IDs
    ''' reset to -1, so reselecting the same patient keeps them. For example, with JrRegPID 12 and a
    ''' new actor 15, JrRegPID becomes 15 and all three list IDs become -1.
    ''' </summary>
    Private Sub ActorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        GLBPID = objPas.ActorID
        If GLBPID <> JrRegPID Then
            JrRegPID = GLBPID
            JrRegTreatmentListID = -1
            JrRegPriceListID = -1
            JrRegInsuranceListID = -1
        End If

    End Sub


    ''' <summary>
    ''' On a refresh only GLBPID is updated; JrRegPID and the cached list IDs stay as they are.
    ''' </summary>
    Private Sub ActorRefreshed(ByVal sender As Object, ByVal e As System.EventArgs)
        GLBPID = objPas.ActorID
    End Sub



    ''' <summary>
    ''' Casts the integer to Norsk.OpusNInsuranceSystem for UpdateJournalTakst. Any error is raised
    ''' again with the same number and source, with "OPUS" added on a new line of its description.
    ''' </summary>
    Sub UpdateJournalTakstNo(ByVal _InsuranceSystem As Integer) Implements BusinessLogic.Interfaces.IClassicService.UpdateJournalTakstNo
        On Error GoTo ErrorHandler

        UpdateJournalTakst(CType(_InsuranceSystem, Norsk.OpusNInsuranceSystem))
        Exit Sub
ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Adds one Journal row stating that user LID opened patient PID without ordinary access, with
    ''' the time, login name and Reason in the text. Both dates are Now, status is "U", the row is
    ''' flagged as invoiced and the code is 21001. Any failure is swallowed. The Finally block
    ''' refreshes the dental forms in every case so the patient's access level reflects the new row.
    ''' </summary>
    Sub UpdateJournalAlert(ByVal LID As Long, ByVal PID As Long, ByVal BID As Long, ByVal RID As Long, ByVal Reason As String) Implements BusinessLogic.Interfaces.IClassicService.UpdateJournalAlert


        Dim AdoReg As New ADODB.Recordset
        Try

            ' The query exists only to get an updatable recordset over Journal's columns for
            ' AddNew.
            AdoReg.Open("Select * From Journal Where ID=0", AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            AdoReg.AddNew()
            AdoReg.Fields("PID").Value = PID
            AdoReg.Fields("BID").Value = BID
            AdoReg.Fields("RID").Value = RID
            AdoReg.Fields("User_ID").Value = LID
            AdoReg.Fields("Dato").Value = Now
            AdoReg.Fields("BehDato").Value = Now
            AdoReg.Fields("Status").Value = "U"
            AdoReg.Fields("Fakturert").Value = True

            AdoReg.Fields("Kode").Value = CShort(21001) 'TvungenTilgangTilJournal
            AdoReg.Fields("Tekst").Value = ("Valgt pasient uten ordinær tilgang - klokkeslett " & Format(Now, "Short Time") & " Bruker: " & GetLoginNameFromID(LID) & " - Årsak: " & Reason)

            AdoReg.Update()
            AdoReg.Close()
            AdoReg = Nothing
        Catch ex As System.Exception
            'Do nothing. This is only an extra log and we do not want to give problems to the startup if the db has errors
            Try
                ' On failure, a pending AddNew is cancelled before Close because the recordset is
                ' still in edit mode. Errors during this cleanup are ignored as well.
                If AdoReg IsNot Nothing AndAlso AdoReg.State = ADODB.ObjectStateEnum.adStateOpen Then
                    If AdoReg.EditMode <> ADODB.EditModeEnum.adEditNone Then AdoReg.CancelUpdate()
                    AdoReg.Close()
                End If
            Catch
            End Try
            AdoReg = Nothing
        Finally
            'Oppdaterer pasientens tilgangsnivå etter at journaldata er lagt inn.
            [Global].OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
        End Try
    End Sub


    ''' <summary>
    ''' Delegates to OpusGlobal.CheckIfCustomerIsSelected for the given actor type.
    ''' </summary>
    Function CheckIfActorIsSelected(ByVal typeOfActor As Data.Main.ActorType) As Boolean Implements BusinessLogic.Interfaces.IClassicService.CheckIfActorIsSelected
        Return [Global].OpusGlobal.Instance.CheckIfCustomerIsSelected(typeOfActor)
    End Function

    Function GetSQLServerVersion() As Short Implements BusinessLogic.Interfaces.IClassicService.GetSQLServerVersion
        Dim Version As Short
        Dim rst As ADODB.Recordset
        rst = New ADODB.Recordset
        rst.Open("Select @@Version as Version", AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rst.EOF Then
            If InStr(CType(rst.Fields("Version").Value, String), "2008", CompareMethod.Text) <> 0 Then
                Version = 2008
            ElseIf InStr(CType(rst.Fields("Version").Value, String), "2005", CompareMethod.Text) <> 0 Then
                Version = 2005
            ElseIf InStr(CType(rst.Fields("Version").Value, String), "2000", CompareMethod.Text) <> 0 Then
                Version = 2000
            End If
            rst.Close()
        End If

        Return Version
    End Function







    ''' <summary>
    ''' Builds the application log form from the shared connection and pubCID. If the constructor
    ''' throws, the error is shown and Nothing is returned, so callers must allow for Nothing. The
    ''' two settings forms below follow the same pattern.
    ''' </summary>
    Public Function GetGalbemexLinkAppRec() As System.Windows.Forms.Form Implements BusinessLogic.Interfaces.IClassicService.GetGalbemexLinkAppRec
        Try
            Return New OPUS.GalbemexLink.frm_ApplikasjonsLogg(AdoCon, pubCID)
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Public Function GetGalbemexLinkSettings() As System.Windows.Forms.Form Implements BusinessLogic.Interfaces.IClassicService.GetGalbemexLinkSettings
        Try
            Return New OPUS.GalbemexLink.frm_LinkSettings
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Public Function GetHELFOLinkSettings() As System.Windows.Forms.Form Implements BusinessLogic.Interfaces.IClassicService.GetHELFOLinkSettings
        Try
            Return New OPUS.Helfo.frm_Settings
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Handles OpusGlobal.PrintPatientInfo. The arguments are only checked for Nothing, and
    ''' PrintPatientInfo does the printing.
    ''' </summary>
    Private Sub OpusGlobal_PrintPatientInfo(ByVal sender As Object, ByVal e As OPUS.BusinessLogic.EventArg.RequestPrintPatientInfoEventArgs)
        If Not (e Is Nothing) Then
            PrintPatientInfo()
        End If
    End Sub

    ''' <summary>
    ''' Handles OpusGlobal.PrintExternalMessage and does nothing without arguments or a message. For
    ''' Norway, consultation, specialist service report and cooperation report messages are printed
    ''' by GUID. Every Norwegian message routed by E2eSmtp also gets an Edit audit record against
    ''' its Record_ID. For Sweden, only Galbemex notifications and invoices are printed.
    ''' </summary>
    Private Sub OpusGlobal_PrintExternalMessage(ByVal sender As Object, ByVal e As OPUS.BusinessLogic.EventArg.RequestPrintExternalMessageEventArgs)
        If Not (e Is Nothing) Then
            If Not e.ExternalMessage Is Nothing Then
                If e.Language = Main.OpusCountry.Norway Then
                    Select Case e.ExternalMessage.MessageType
                        Case BusinessLogic.Enums.ExternalMessageTypesEnum.Consultation, BusinessLogic.Enums.ExternalMessageTypesEnum.SpecialistServiceReport, BusinessLogic.Enums.ExternalMessageTypesEnum.CooperationReport
                            ' obj is declared As Object, so PrintHenvEpi is bound at run time
                            ' rather than checked at compile time.
                            Dim obj As Object = New OPUS.Helfo.HelfoReports(AdoCon)
                            obj.PrintHenvEpi(e.ExternalMessage.MessageGUID.ToString())
                    End Select
                    If e.ExternalMessage.MessageRoutingType = BusinessLogic.MessageRoutingTypeEnum.E2eSmtp Then
                        ' 022's AuditSeverity holds Information and INFORMATION, which Visual Basic cannot tell apart by
                        ' name.
                        [Global].OpusGlobal.Instance.AuditAddRecord(Me, New [Global].OpusAuditEventArgs(Main.AuditEvent.PrintedEverything_ExternalMessage, CType([Enum].Parse(GetType(Main.AuditSeverity), "Information"), Main.AuditSeverity), Main.AuditType.Edit, "Print external message", Main.AuditTable.Business_License, e.ExternalMessage.Record_ID, 0, False))
                    End If
                End If
                ' Swedish Galbemex notifications and invoices are printed through the same
                ' HelfoReports class.
                If e.Language = Main.OpusCountry.Sweden Then
                    Select Case e.ExternalMessage.MessageType
                        Case BusinessLogic.Enums.ExternalMessageTypesEnum.GalbemexNotification, BusinessLogic.Enums.ExternalMessageTypesEnum.GalbemexInvoice
                            Dim obj As Object = New OPUS.Helfo.HelfoReports(AdoCon)
                            obj.PrintHenvEpi(e.ExternalMessage.MessageGUID.ToString())
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the actor event handlers for every instance, but the print handlers only the first time
    ''' across all instances. GLBPID is then seeded from objPas.ActorID so it holds a value before
    ''' the first change event.
    ''' </summary>
    Sub New()
        'keep track of active patient!
        AddHandler [Global].OpusGlobal.Instance.ActiveCustomerChanged, AddressOf ActorChanged
        AddHandler [Global].OpusGlobal.Instance.ActiveCustomerRefreshed, AddressOf ActorRefreshed
        If Not alreadySubscribingToPrintExternalMessage Then
            AddHandler [Global].OpusGlobal.Instance.PrintExternalMessage, AddressOf OpusGlobal_PrintExternalMessage
            alreadySubscribingToPrintExternalMessage = True
        End If
        If Not alreadySubscribingToPrintPatientInfo Then
            AddHandler [Global].OpusGlobal.Instance.PrintPatientInfo, AddressOf OpusGlobal_PrintPatientInfo
            alreadySubscribingToPrintPatientInfo = True
        End If

        GLBPID = objPas.ActorID

    End Sub

End Class
