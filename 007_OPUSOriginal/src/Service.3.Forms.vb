Option Explicit On
' Left out: a member moved unchanged out of Service.3.vb. GetGalbemexLinkSettings waits for OPUS.GalbemexLink.frm_LinkSettings, which stands nowhere; nothing calls it (056 names no such item; its IClassicService member waits in 022's IClassicService.Forms.cs). s9-norsk: OpusGlobal_PrintPatientInfo, OpusGlobal_PrintExternalMessage and New came back (Service.3.vb).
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

End Class
