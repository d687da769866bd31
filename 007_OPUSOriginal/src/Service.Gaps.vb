' Left out: members moved unchanged out of Service.vb. Re-checked s8: ExportDG waits for ExportDGXL, which stands nowhere (DoDividePayment, OKToOpenBalance and PrintIA050616 are back in Service.vb).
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
