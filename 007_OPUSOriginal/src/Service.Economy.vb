Option Strict Off
Option Explicit On
' OpenOpusEconomy (056 frmOPUS.OpenOpusEconomy: the desktop's economy menu and the Elderix checkout diary) starts the
' economy module in its invoicing mode (Svensk.StartaEkonomiModul mode 1, "salj/<CID>/<worker>").
' GetDKDanmarkForm (056 mnuDanmark_Click, the Accounting menu's Danmark): the list of services to transfer to the Danish
' insurer "danmark" (frmDKdanmark), returned unshown as the other Get*Form members do.
Partial Class Service
    Public Sub OpenOpusEconomy(ByVal isStartedFromElderix As Boolean)
        Svensk.StartaEkonomiModul(1, isStartedFromElderix)
    End Sub

    Public Function GetDKDanmarkForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetDKDanmarkForm
        Try
            Return New frmDKdanmark
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
End Class
