' rptAbonnemang, the subscription agreement ("abonnemang") that modAReports prints for one subscription. Its caller
' fills every field from the subscription, the patient, the dentist and the clinic (fPasNavn, fPasAdr, fPasPost,
' fPasTel, fPersNo, fPris, fDato (the two-year period), fTandlakare, fTel, fFax, fAdr, fCompany, fCompAdr, fCompPost,
' and the two place-and-date lines fPasOrtDatum, fOrtDatum) and prints it. The report has a plain layout for that: the
' patient's block on the left, the dentist's and clinic's on the right, the price and period below, the two
' place-and-date lines at the foot.
Public Class rptAbonnemang
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public fPasNavn As DataDynamics.ActiveReports.TextBox
    Public fPasAdr As DataDynamics.ActiveReports.TextBox
    Public fPasPost As DataDynamics.ActiveReports.TextBox
    Public fPasTel As DataDynamics.ActiveReports.TextBox
    Public fPersNo As DataDynamics.ActiveReports.TextBox
    Public fTandlakare As DataDynamics.ActiveReports.TextBox
    Public fAdr As DataDynamics.ActiveReports.TextBox
    Public fTel As DataDynamics.ActiveReports.TextBox
    Public fFax As DataDynamics.ActiveReports.TextBox
    Public fCompany As DataDynamics.ActiveReports.TextBox
    Public fCompAdr As DataDynamics.ActiveReports.TextBox
    Public fCompPost As DataDynamics.ActiveReports.TextBox
    Public fPris As DataDynamics.ActiveReports.TextBox
    Public fDato As DataDynamics.ActiveReports.TextBox
    Public fPasOrtDatum As DataDynamics.ActiveReports.TextBox
    Public fOrtDatum As DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 6.0F}
        fPasNavn = Box("fPasNavn", 0, 0) : fPasAdr = Box("fPasAdr", 0, 0.25F) : fPasPost = Box("fPasPost", 0, 0.5F)
        fPasTel = Box("fPasTel", 0, 0.75F) : fPersNo = Box("fPersNo", 0, 1.0F)
        fTandlakare = Box("fTandlakare", 3.5F, 0) : fAdr = Box("fAdr", 3.5F, 0.25F) : fTel = Box("fTel", 3.5F, 0.5F)
        fFax = Box("fFax", 3.5F, 0.75F) : fCompany = Box("fCompany", 3.5F, 1.25F) : fCompAdr = Box("fCompAdr", 3.5F, 1.5F)
        fCompPost = Box("fCompPost", 3.5F, 1.75F)
        fPris = Box("fPris", 0, 2.25F) : fDato = Box("fDato", 0, 2.5F)
        fPasOrtDatum = Box("fPasOrtDatum", 0, 5.0F) : fOrtDatum = Box("fOrtDatum", 3.5F, 5.0F)
        Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {fPasNavn, fPasAdr, fPasPost, fPasTel, fPersNo, fTandlakare, fAdr, fTel, fFax, fCompany, fCompAdr, fCompPost, fPris, fDato, fPasOrtDatum, fOrtDatum})
        Sections.Add(Detail)
    End Sub

    Private Shared Function Box(ByVal name As String, ByVal left As Single, ByVal top As Single) As DataDynamics.ActiveReports.TextBox
        Return New DataDynamics.ActiveReports.TextBox() With {.Name = name, .Left = left, .Top = top, .Width = 3.0F, .Height = 0.2F}
    End Function
End Class
