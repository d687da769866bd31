' Left out: members moved unchanged out of Service.vb. Re-checked s8: ExportDG waits for ExportDGXL, which stands nowhere (DoDividePayment, OKToOpenBalance and PrintIA050616 are back in Service.vb).
' Re-checked s9-norsk: ExportDG waits: BC30451 'ExportDGXL' is not declared (stands nowhere; nothing calls ExportDG, its 022 member waits in IClassicService.Forms.cs).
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
