Partial Public Class rptNoTSamleregning09
    Inherits DataDynamics.ActiveReports.ActiveReport

    '''<summary>
    '''Clean up any resources being used.
    '''</summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
