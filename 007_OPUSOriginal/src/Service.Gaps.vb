' Left out: members moved unchanged out of Service.vb; they wait for members of left-out code SkrivNoTrygdRegnOrto; what stands nowhere: ExportDGXL, GetAutoReadSettings, MakeDate. Re-checked s7-T: ExportDG waits for ExportDGXL, PrintIA050616 for SkrivNoTrygdRegnOrto, OKToOpenBalance for MakeDate's third argument (BC30455), DoDividePayment for GetAutoReadSettings.
' Re-checked s8-economy: DoDividePayment (GetAutoReadSettings written) and OKToOpenBalance (MakeDate's month and day given, as FKassen's age rule gives them) came back (Service.vb). ExportDG waits for ExportDGXL, PrintIA050616 for SkrivNoTrygdRegnOrto.
Imports Microsoft.VisualBasic.Compatibility

Partial Class Service
    Sub ExportDG() Implements BusinessLogic.Interfaces.IClassicService.ExportDG
        Try
            ExportDGXL()
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub

    Sub PrintIA050616() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050616
        SkrivNoTrygdRegnOrto(0, True)
    End Sub



End Class
