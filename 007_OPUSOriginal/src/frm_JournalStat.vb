' frm_JournalStat, the dental-record statistics window that Service.GetDentalRecordStatForm opens; its callers set IsStartedFromElderix, which, as in frmPasientStat, minimizes the program again when the window closes.
Public Class frm_JournalStat
    Inherits OPUS.UI.General.frmBase

    Public IsStartedFromElderix As Boolean

    Private Sub frm_JournalStat_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OPUS.Global.OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
