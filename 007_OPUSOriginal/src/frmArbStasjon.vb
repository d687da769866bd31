' frmArbStasjon, the general setup window that Service.GetCfgGeneralForm opens; its callers use nothing but New, and nothing tells what it holds.
Public Class frmArbStasjon
    Inherits OPUS.UI.General.frmBase

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
