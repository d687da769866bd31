' rptKvittering, the card payment receipt that modCAT prints on the 80 mm receipt printer (CAT_SKRIV_UT);
' rptIsKvittering, the Icelandic receipt, has most of its fields but its own captions and rows. Its caller fills the
' clinic's print lines and logo (C1-C7, Logo), the date, receipt number and payment kind (Dato, KvittoNr, Label4), the
' patient (PasNr, P1-P4), the patient's share (lblPatAvg), shows lKopia on a copy, and passes the terminal's receipt
' text (CardReceipt, with CardOK), the terminal kind (IsVerifoneTerminal) and Spes; it sets fldKortInfo's font. The
' report has a plain layout for that: the clinic's block and logo, the receipt's number, date and kind, the patient's
' block, the share, and the terminal's receipt text, which it prints only when CardOK is set (as rptIsKvittering does:
' "Kvittering blir ikke skrevet ut uten denne linjen").
Public Class rptKvittering
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Spes As Boolean
    Public CardOK As Boolean
    Public CardReceipt As String
    Public IsVerifoneTerminal As Boolean

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public Logo As DataDynamics.ActiveReports.Picture
    Public C1 As DataDynamics.ActiveReports.Label
    Public C2 As DataDynamics.ActiveReports.Label
    Public C3 As DataDynamics.ActiveReports.Label
    Public C4 As DataDynamics.ActiveReports.Label
    Public C5 As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public C7 As DataDynamics.ActiveReports.Label
    Public lKopia As DataDynamics.ActiveReports.Label
    Public Label4 As DataDynamics.ActiveReports.Label
    Public KvittoNr As DataDynamics.ActiveReports.TextBox
    Public Dato As DataDynamics.ActiveReports.TextBox
    Public PasNr As DataDynamics.ActiveReports.TextBox
    Public P1 As DataDynamics.ActiveReports.TextBox
    Public P2 As DataDynamics.ActiveReports.TextBox
    Public P3 As DataDynamics.ActiveReports.TextBox
    Public P4 As DataDynamics.ActiveReports.TextBox
    Public lblPatAvg As DataDynamics.ActiveReports.Label
    Public fldKortInfo As DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 5.0F}
        Logo = New DataDynamics.ActiveReports.Picture() With {.Name = "Logo", .Left = 2.0F, .Top = 0, .Width = 0.9F, .Height = 0.6F}
        C1 = Lbl("C1", 0, 0) : C2 = Lbl("C2", 0, 0.15F) : C3 = Lbl("C3", 0, 0.3F) : C4 = Lbl("C4", 0, 0.45F)
        C5 = Lbl("C5", 0, 0.6F) : C6 = Lbl("C6", 0, 0.75F) : C7 = Lbl("C7", 0, 0.9F)
        lKopia = Lbl("lKopia", 2.0F, 0.9F) : lKopia.Text = "KOPI" : lKopia.Visible = False
        Label4 = Lbl("Label4", 0, 1.15F)
        KvittoNr = Box("KvittoNr", 0, 1.3F) : Dato = Box("Dato", 1.5F, 1.3F)
        PasNr = Box("PasNr", 0, 1.55F) : P1 = Box("P1", 0, 1.7F) : P2 = Box("P2", 0, 1.85F) : P3 = Box("P3", 0, 2.0F) : P4 = Box("P4", 0, 2.15F)
        lblPatAvg = Lbl("lblPatAvg", 1.5F, 2.4F)
        fldKortInfo = Box("fldKortInfo", 0, 2.7F) : fldKortInfo.Height = 2.0F
        Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Logo, C1, C2, C3, C4, C5, C6, C7, lKopia, Label4, KvittoNr, Dato, PasNr, P1, P2, P3, P4, lblPatAvg, fldKortInfo})
        Sections.Add(Detail)
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If CardOK Then
            fldKortInfo.Visible = True
            fldKortInfo.Text = CardReceipt
        Else
            fldKortInfo.Visible = False
        End If
    End Sub

    Private Shared Function Lbl(ByVal name As String, ByVal left As Single, ByVal top As Single) As DataDynamics.ActiveReports.Label
        Return New DataDynamics.ActiveReports.Label() With {.Name = name, .Left = left, .Top = top, .Width = 2.8F, .Height = 0.15F}
    End Function

    Private Shared Function Box(ByVal name As String, ByVal left As Single, ByVal top As Single) As DataDynamics.ActiveReports.TextBox
        Return New DataDynamics.ActiveReports.TextBox() With {.Name = name, .Left = left, .Top = top, .Width = 1.4F, .Height = 0.15F}
    End Function
End Class
