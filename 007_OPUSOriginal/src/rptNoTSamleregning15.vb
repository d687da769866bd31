Imports OPUS.UI.General

Partial Public Class rptNoTSamleregning15

    Inherits DataDynamics.ActiveReports.ActiveReport
End Class
