Option Explicit On
' Left out: members moved unchanged out of Service.3.vb; they wait for members of left-out code (PrintPatientInfo); GetTannlegeVaktenForm (frmTannlegevakt builds) stands in Service.Screens.vb again. Re-checked s7-T: GetHELFOLinkSettings builds (OPUS.Helfo.frm_Settings, 062) and stands in Service.3.vb; GetGalbemexLinkSettings waits for OPUS.GalbemexLink.frm_LinkSettings (stands nowhere; s8: GetGalbemexLinkAppRec builds, 023's frm_ApplikasjonsLogg, and stands in Service.3.vb), OpusGlobal_PrintPatientInfo for PrintPatientInfo, OpusGlobal_PrintExternalMessage for ExternalMessageTypesEnum.Consultation, New for OpusGlobal_PrintExternalMessage.
Imports OPUS.UI.General.PrintUI

Partial Class Service
    Public Function GetGalbemexLinkSettings() As System.Windows.Forms.Form Implements BusinessLogic.Interfaces.IClassicService.GetGalbemexLinkSettings
        Try
            Return New OPUS.GalbemexLink.frm_LinkSettings
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    Private Sub OpusGlobal_PrintPatientInfo(ByVal sender As Object, ByVal e As OPUS.BusinessLogic.EventArg.RequestPrintPatientInfoEventArgs)
        If Not (e Is Nothing) Then
            PrintPatientInfo()
        End If
    End Sub

    Private Sub OpusGlobal_PrintExternalMessage(ByVal sender As Object, ByVal e As OPUS.BusinessLogic.EventArg.RequestPrintExternalMessageEventArgs)
        If Not (e Is Nothing) Then
            If Not e.ExternalMessage Is Nothing Then
                If e.Language = Main.OpusCountry.Norway Then
                    Select Case e.ExternalMessage.MessageType
                        Case BusinessLogic.Enums.ExternalMessageTypesEnum.Consultation, BusinessLogic.Enums.ExternalMessageTypesEnum.SpecialistServiceReport, BusinessLogic.Enums.ExternalMessageTypesEnum.CooperationReport
                            ' The report object is held as Object, so PrintHenvEpi is bound late,
                            ' at run time.
                            Dim obj As Object = New OPUS.Helfo.HelfoReports(AdoCon)
                            obj.PrintHenvEpi(e.ExternalMessage.MessageGUID.ToString())
                    End Select
                    ' The audit record is written for every Norwegian message routed by E2eSmtp,
                    ' whatever its type and whether or not it was printed above.
                    If e.ExternalMessage.MessageRoutingType = BusinessLogic.Enums.MessageRoutingTypeEnum.E2eSmtp Then
                        [Global].OpusGlobal.Instance.AuditAddRecord(Me, New [Global].OpusAuditEventArgs(Main.AuditEvent.PrintedEverything_ExternalMessage, Main.AuditSeverity.Information, Main.AuditType.Edit, "Print external message", Main.AuditTable.Business_License, e.ExternalMessage.Record_ID, 0, False))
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
    ''' The customer change and refresh handlers are added for every instance. The print handlers
    ''' are added only once per process.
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

        ' Sets GLBPID from the current patient, so it is valid before the first change event
        ' arrives.
        GLBPID = objPas.ActorID

    End Sub
End Class
