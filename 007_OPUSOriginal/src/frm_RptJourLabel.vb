' frm_RptJourLabel, the printout-labels window that Service.GetPrintoutLabelsForm opens; its callers use nothing but New (its report rptJourLabel waits for FinnTKNavn).
Public Class frm_RptJourLabel
    Inherits OPUS.UI.General.frmBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
