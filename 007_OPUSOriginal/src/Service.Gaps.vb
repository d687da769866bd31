' Left out: members moved unchanged out of Service.vb; they wait for members of left-out code SkrivNoTrygdRegnOrto; what stands nowhere: ExportDGXL, GetAutoReadSettings, MakeDate. Re-checked s7-T: ExportDG waits for ExportDGXL, PrintIA050616 for SkrivNoTrygdRegnOrto (s8-norsk: back in Service.vb), OKToOpenBalance for MakeDate's third argument (BC30455), DoDividePayment for GetAutoReadSettings.
Imports Microsoft.VisualBasic.Compatibility

Partial Class Service
    Sub ExportDG() Implements BusinessLogic.Interfaces.IClassicService.ExportDG
        Try
            ExportDGXL()
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub



End Class
