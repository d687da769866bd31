' frmTannlanradex had no constructor: written as the project's other forms (Notatblokk) have it, so that New (Service.GetTHDataForm)
' builds the designer's controls (InitializeComponent, frmTannlanradex.4.vb) and their texts (Translate, frmTannlanradex.frm.2.vb).
' Its data (SettData) waits in frmTannlanradex.Waiting.vb, so no load fills it yet.
Partial Friend Class frmTannlanradex
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Translate()
    End Sub
End Class
