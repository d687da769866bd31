Option Strict Off
Option Explicit On
' The language names frmJrLinje's members compare
' UpgradeSupport.OpusLang with, given the values OpusLang gives (Denmark 0, Norway 1, Sweden 2, Finland 3, every other
' country 5, "uk"). Iceland has no OpusLang index in this version: IS_Renamed takes the same new value as
' RallavikLangType.IS and Norsk.eLanguage.Island (6), so the Icelandic branches wait for such an index.
Partial Public Class frmJrLinje

    ' Translate, ClearFields, ShowToothTechnique, CalcAmount, ShowDebit, txtPat_TextChanged
    Private Const DK As Short = 0
    Private Const SE As Short = 2
    Private Const FI As Short = 3
    Private Const IS_Renamed As Short = 6 ' new: Iceland (see above)

    ' SettAvListe, HideOptionalElements, txtDKSFU_TextChanged: the language by culture name; en_GB is "uk".
    Private Enum SupportedLanguages As Short
        da_DK = 0
        sv_SE = 2
        fi_FI = 3
        en_GB = 5
    End Enum

    ' SettDeb
    Private Enum Språkkod As Short
        Norsk = 1
        Svenska = 2
    End Enum

    ' ShowSpecialist, SetDebit, ShowInvoiced, ShowJaw, txtTandTeknik_TextChanged: Swedish-speaking Finland is Finland's
    ' index (ShowSpecialist's Kela insurance code and specialist rate). InsuranceNo (ShowJaw, dgvTreatments_Click and
    ' _SelectionChanged): its callers set Norway's coverage lock under it, yet ShowJaw tells it from Norwegian; the
    ' RALLAVIK/Original copy of the same three members tests RallavikLang 0 in its place, so it is index 0.
    Private Enum UsedLanguage As Short
        InsuranceNo = 0
        Norwegian = 1
        Swedish = 2
        Finnish = 3
        SwedishFinland = 3
    End Enum

    ' SettPriser, for its callers (SettAvListe once a treatment row is chosen: "prices must be set
    ' before the language block below, because that block reads TakstVerdiL and tBel"; SaveData per tooth; the Swedish
    ' conditions and the Icelandic refund handlers), as the code beside it reads: the chosen row's price levels go into
    ' lblPriceType1-4 as frmEndreJrBel fills them from the same price columns (Rate3 high, Rate2 medium, Rate1 low, Rate4
    ' own share; SetTreatmentsDataGridView shows the same), the checked level gives the fee as choosing it does
    ' (optPriceType_CheckedChanged: blank, " " or "0" is no price), and the country's own pricing runs on it (Norway
    ' SettNoNavPriser, Denmark SettDkPriser, Finland SettFiPriser, Sweden's compensation check UpdateSio10T). The hourly
    ' level keeps the fee SettDeb works out from the minutes.
    Private Sub SettPriser()
        If _selectedRow Is Nothing Then Exit Sub
        lblPriceType1.Text = CStr(DataKonv.IkkeNullTall(_selectedRow("Rate3")))
        lblPriceType2.Text = CStr(DataKonv.IkkeNullTall(_selectedRow("Rate2")))
        lblPriceType3.Text = CStr(DataKonv.IkkeNullTall(_selectedRow("Rate1")))
        lblPriceType4.Text = CStr(DataKonv.IkkeNullTall(_selectedRow("Rate4")))
        Dim levels() As RadioButton = {optPriceType1, optPriceType2, optPriceType3, optPriceType4}
        Dim labels() As Label = {lblPriceType1, lblPriceType2, lblPriceType3, lblPriceType4}
        For n As Integer = 0 To 3
            If levels(n).Checked Then
                Dim sPris As String = labels(n).Text
                tBel.Text = IIf(sPris = "" OrElse sPris = " " OrElse sPris = "0", "", sPris)
            End If
        Next
        Select Case OpusLang
            Case UsedLanguage.Norwegian
                SettNoNavPriser()
            Case DK
                SettDkPriser()
            Case FI
                SettFiPriser(IIf(IsNumeric(tBel.Text), BNum(tBel.Text), 0))
            Case SE
                UpdateSio10T()
        End Select
    End Sub

    ' HentNoTrRef, for its callers (cboTid_SelectedIndexChanged, the refund-rate and frikort handlers: the reference
    ' rate of the shown tariff code looked up again), picks by insurance system, as CheckInsurance does, among the yearly
    ' lookups of this form (HentNoTrRef2015 for 2015-2018, HentNoTrRef2019 for 2019-2021,
    ' HentNoTrRef2022 from 2022), the earliest of them, HentNoTrRef2012, for the years before 2015.
    Private Function HentNoTrRef(ByRef sTakstNr As String) As Integer
        Select Case InsuranceSystem
            Case Is >= Norsk.OpusNInsuranceSystem.IS2022
                Return HentNoTrRef2022(sTakstNr)
            Case Is >= Norsk.OpusNInsuranceSystem.IS2019
                Return HentNoTrRef2019(sTakstNr)
            Case Is >= Norsk.OpusNInsuranceSystem.IS2015
                Return HentNoTrRef2015(sTakstNr)
            Case Else
                Return HentNoTrRef2012(sTakstNr)
        End Select
    End Function

End Class
