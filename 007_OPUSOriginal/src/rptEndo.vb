' rptEndo, the endodontic (or, with Traume, trauma) epicrisis that modEndo.PrintEndo prints for one row of the rptEndo
' table. Its caller hands it that row (rs) and fills the referring specialist's block (S1-S4, FinnSpesialist), the
' clinic's print lines and logo (C1-C6, Logo), the clinician (wrkNavn, wrkTitle), the date, the patient (Pasientnr,
' lblCustomer, Telefon, Kommune, FDato), the tooth (tTann) and the treatment period (tDato), and says whether it is a
' trauma epicrisis (Traume). The row's own texts are the rptEndo table's text columns that 070's OpusUpdate names
' (Diagnose, Terapi, Behandling, Prognose); the report prints them under their column names, in a plain layout: the
' clinic's block and logo, the specialist's block, the patient, the tooth and period, the four texts, the clinician at
' the foot.
Public Class rptEndo
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public rs As ADODB.Recordset
    Public Traume As Boolean

    Private Shared ReadOnly TextColumns As String() = {"Diagnose", "Terapi", "Behandling", "Prognose"}

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public Logo As DataDynamics.ActiveReports.Picture
    Public C1 As DataDynamics.ActiveReports.Label
    Public C2 As DataDynamics.ActiveReports.Label
    Public C3 As DataDynamics.ActiveReports.Label
    Public C4 As DataDynamics.ActiveReports.Label
    Public C5 As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public S1 As DataDynamics.ActiveReports.Label
    Public S2 As DataDynamics.ActiveReports.Label
    Public S3 As DataDynamics.ActiveReports.Label
    Public S4 As DataDynamics.ActiveReports.Label
    Public Dato As DataDynamics.ActiveReports.TextBox
    Public Pasientnr As DataDynamics.ActiveReports.TextBox
    Public lblCustomer As DataDynamics.ActiveReports.Label
    Public Telefon As DataDynamics.ActiveReports.TextBox
    Public Kommune As DataDynamics.ActiveReports.TextBox
    Public FDato As DataDynamics.ActiveReports.TextBox
    Public tTann As DataDynamics.ActiveReports.TextBox
    Public tDato As DataDynamics.ActiveReports.TextBox
    Public wrkNavn As DataDynamics.ActiveReports.TextBox
    Public wrkTitle As DataDynamics.ActiveReports.TextBox
    Private ReadOnly _texts As New List(Of DataDynamics.ActiveReports.TextBox)

    Public Sub New()
        MyBase.New()
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 9.0F}
        C1 = Lbl("C1", 0, 0) : C2 = Lbl("C2", 0, 0.2F) : C3 = Lbl("C3", 0, 0.4F) : C4 = Lbl("C4", 0, 0.6F) : C5 = Lbl("C5", 0, 0.8F) : C6 = Lbl("C6", 0, 1.0F)
        Logo = New DataDynamics.ActiveReports.Picture() With {.Name = "Logo", .Left = 5.0F, .Top = 0, .Width = 1.5F, .Height = 1.0F}
        S1 = Lbl("S1", 0, 1.5F) : S2 = Lbl("S2", 0, 1.7F) : S3 = Lbl("S3", 0, 1.9F) : S4 = Lbl("S4", 0, 2.1F)
        Dato = Box("Dato", 5.0F, 1.5F)
        Pasientnr = Box("Pasientnr", 0, 2.6F) : FDato = Box("FDato", 2.0F, 2.6F)
        lblCustomer = Lbl("lblCustomer", 0, 2.8F) : lblCustomer.Height = 0.6F
        Telefon = Box("Telefon", 3.5F, 2.8F) : Kommune = Box("Kommune", 3.5F, 3.0F)
        tTann = Box("tTann", 0, 3.6F) : tDato = Box("tDato", 2.0F, 3.6F)
        Dim controls As New List(Of DataDynamics.ActiveReports.ARControl) From {C1, C2, C3, C4, C5, C6, Logo, S1, S2, S3, S4, Dato, Pasientnr, FDato, lblCustomer, Telefon, Kommune, tTann, tDato}
        For i As Integer = 0 To TextColumns.Length - 1
            Dim caption As DataDynamics.ActiveReports.Label = Lbl("lbl" & TextColumns(i), 0, 4.0F + i * 1.0F)
            caption.Text = TextColumns(i)
            Dim text As DataDynamics.ActiveReports.TextBox = Box("txt" & TextColumns(i), 0, 4.2F + i * 1.0F)
            text.Width = 6.5F : text.Height = 0.7F
            _texts.Add(text)
            controls.Add(caption) : controls.Add(text)
        Next
        wrkNavn = Box("wrkNavn", 0, 8.4F) : wrkTitle = Box("wrkTitle", 0, 8.6F)
        controls.Add(wrkNavn) : controls.Add(wrkTitle)
        Detail.Controls.AddRange(controls.ToArray())
        Sections.Add(Detail)
    End Sub

    ' The row's texts, from the rptEndo row the caller hands in.
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If rs Is Nothing OrElse rs.EOF Then Exit Sub
        For i As Integer = 0 To TextColumns.Length - 1
            _texts(i).Text = DataKonv.IkkeNull(rs.Fields(TextColumns(i)).Value)
        Next
    End Sub

    Private Shared Function Lbl(ByVal name As String, ByVal left As Single, ByVal top As Single) As DataDynamics.ActiveReports.Label
        Return New DataDynamics.ActiveReports.Label() With {.Name = name, .Left = left, .Top = top, .Width = 3.0F, .Height = 0.2F}
    End Function

    Private Shared Function Box(ByVal name As String, ByVal left As Single, ByVal top As Single) As DataDynamics.ActiveReports.TextBox
        Return New DataDynamics.ActiveReports.TextBox() With {.Name = name, .Left = left, .Top = top, .Width = 1.8F, .Height = 0.2F}
    End Function
End Class
