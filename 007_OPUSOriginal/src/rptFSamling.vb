' rptFSamling, the Finnish gathered invoice ("kassasamling", its giro) that modFaktura.PrintFGatheredInvoices_SV132
' prints. Its caller fills the clinic's head and address and who made the account (lblAccounterHead, lblAddress,
' lblAccountMadeOf), the payment block (lblReferenceNr, lblBank, lblBicCode), the date (lblDateSign) and the code in the
' top right corner (lblCodeHead), and passes the invoice (lngFaktID) and the language (bSwedish). The invoice's own rows
' by lngFaktID need SQL that no source gives, so the report prints what its caller fills, in a plain layout: the code
' top right, the clinic's block on the left, the payment block below it, the date at the foot.
Public Class rptFSamling
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public bSwedish As Boolean
    Public lngFaktID As Integer

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public lblCodeHead As DataDynamics.ActiveReports.Label
    Public lblAccounterHead As DataDynamics.ActiveReports.Label
    Public lblAddress As DataDynamics.ActiveReports.Label
    Public lblAccountMadeOf As DataDynamics.ActiveReports.Label
    Public lblReferenceNr As DataDynamics.ActiveReports.Label
    Public lblBank As DataDynamics.ActiveReports.Label
    Public lblBicCode As DataDynamics.ActiveReports.Label
    Public lblDateSign As DataDynamics.ActiveReports.Label

    Public Sub New()
        MyBase.New()
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 4.0F}
        lblCodeHead = Box("lblCodeHead", 5.0F, 0)
        lblAccounterHead = Box("lblAccounterHead", 0, 0.5F) : lblAddress = Box("lblAddress", 0, 0.75F)
        lblAccountMadeOf = Box("lblAccountMadeOf", 0, 1.0F)
        lblReferenceNr = Box("lblReferenceNr", 0, 2.0F) : lblBank = Box("lblBank", 0, 2.25F) : lblBicCode = Box("lblBicCode", 3.5F, 2.25F)
        lblDateSign = Box("lblDateSign", 0, 3.5F)
        Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {lblCodeHead, lblAccounterHead, lblAddress, lblAccountMadeOf, lblReferenceNr, lblBank, lblBicCode, lblDateSign})
        Sections.Add(Detail)
    End Sub

    Private Shared Function Box(ByVal name As String, ByVal left As Single, ByVal top As Single) As DataDynamics.ActiveReports.Label
        Return New DataDynamics.ActiveReports.Label() With {.Name = name, .Left = left, .Top = top, .Width = 3.0F, .Height = 0.2F}
    End Function
End Class
