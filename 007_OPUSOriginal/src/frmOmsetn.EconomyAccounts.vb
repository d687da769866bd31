' Supports this part of the form with four pieces: column indexes for the SS grid, a card or Swish
' caption chosen by year, a check on whether a journal row's invoice date falls inside a period,
' and the economy accounts to use for each installation type. SetSwishLabel reads the date pickers
' and the chkTOM checkbox, and it writes only to the SS column captions. IsInvoiceWithinPeriod
' gets all of its data from the Journal and Betaling tables. GetAccountListForEconomy depends only
' on the export flag and on configuration checks.
Imports OPUS.Global.OpusGlobal
Imports OPUS.Main
Imports Rallavik.BusinessLogic
Imports Rallavik.BusinessLogic.DA

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Column indexes into the SS grid. Both cCol and cEcoExportId are 37, so cCol is the highest
    ''' column index and not a count: a loop from 0 to cCol inclusive visits 38 columns.
    ''' </summary>
    Private Enum GridCons As Integer
        cPID = 0
        cPasNr = 1
        cDato = 2
        cNavn = 3
        cHon = 4
        cFKHon = 5
        cKontant = 6
        cKort = 7
        cKkort = 8
        cUtes = 9
        cBank = 10
        cPost = 11
        cFinInnt = 12
        cTap = 13
        cTekn = 14
        cSalg = 15
        cHonSpecialCounty = 16
        cUtesSpecialCounty = 17
        cFakturertSpecialCounty = 18
        cDiscount = 19
        cHonRedGrpD = 20
        cHonRedGrpG = 21
        cFK = 22
        cRenta = 23
        cCashKort = 24
        cFakturert = 25
        cSentrInnb = 26
        cMVA1 = 27
        cMVA2 = 28
        cAnBet = 29
        cInnbMotFakt = 30
        cFaktFK = 31
        cBetFK = 32
        cTapFK = 33
        cAdmBid = 34
        cRounding = 35
        cCorFK = 36
        cEcoExportId = 37
        cCol = 37
    End Enum


    ''' <summary>
    ''' Sets the caption of the cCashKort column from the year of the chosen date. When chkTOM is
    ''' checked the end date (cboDato_1) decides; otherwise the start date (cboDato_0) decides.
    ''' </summary>
    Private Sub SetSwishLabel()
        Dim compareYear As Integer

        If chkTOM.CheckState = CheckState.Unchecked Then
            compareYear = cboDato_0.Value.Year
        Else
            compareYear = cboDato_1.Value.Year
        End If

        ' With chkTOM checked and a range from December 2022 to January 2023, compareYear is 2023,
        ' so the column shows the Swish caption. With chkTOM unchecked, the same range uses 2022
        ' and shows resource string 3331 instead.
        If compareYear < 2023 Then
            SS.Columns(GridCons.cCashKort).Caption = LoadResString(3331)
        Else
            SS.Columns(GridCons.cCashKort).Caption = ProjectResources.FAKTKVIT_Swish
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when the invoice date behind a journal row falls inside the period,
    ''' counting both boundary days. The invoice date comes either from the Betaling row named by
    ''' FaktID or from the Journal row named by BetID.
    ''' </summary>
    Private Function IsInvoiceWithinPeriod(ByVal journalID As Integer, ByVal FraDato As Date, ByVal TilDato As Date) As Boolean
        Dim RS As DataSet
        Dim paramList As List(Of SqlClient.SqlParameter)

        'Faktura kan vara betald flera ggr och fordelas pa olika perioder.
        'Oc den sista betalningsgangen kan ligga inom periodsgraenserna, trots att BetID pa denna betalning ar for gammal som inkluderas i peridosummeringen.
        paramList = New List(Of SqlClient.SqlParameter)
        paramList.Add(New SqlClient.SqlParameter("@ID", journalID))
        RS = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT FaktID, BetID FROM Journal WHERE ID = @ID ", Nothing, paramList, Nothing, 30, CommandType.Text)

        ' journalID must match an existing Journal row, because Rows(0) on an empty result table
        ' throws. Each ID is tested against 0 below, so only positive values lead to a second
        ' lookup.
        Dim FaktID As Integer = IkkeNullTall(RS.Tables(0).Rows(0)("FaktID"))
        Dim BetID As Integer = IkkeNullTall(RS.Tables(0).Rows(0)("BetID"))

        Dim invoiceDate As Date
        ' When both IDs are positive, FaktID wins and BetID is never read. The date is then taken
        ' from Betaling, not from Journal.
        If FaktID > 0 Then
            paramList = New List(Of SqlClient.SqlParameter)
            paramList.Add(New SqlClient.SqlParameter("@FaktID", FaktID))
            RS = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Dato FROM Betaling WHERE ID = @FaktID ", Nothing, paramList, Nothing, 30, CommandType.Text)

            ' If the referenced Betaling row is missing, the result is False rather than a
            ' comparison against an unset date.
            If RS.Tables(0).Rows.Count > 0 Then
                invoiceDate = IkkeNullDato(RS.Tables(0).Rows(0)("Dato"))
            Else
                Return False
            End If
        ElseIf BetID > 0 Then
            paramList = New List(Of SqlClient.SqlParameter)
            paramList.Add(New SqlClient.SqlParameter("@BetID", BetID))
            ' Here BetID points to another Journal row, and that row's Dato serves as the invoice
            ' date.
            RS = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Dato FROM Journal WHERE ID = @BetID ", Nothing, paramList, Nothing, 30, CommandType.Text)

            If RS.Tables(0).Rows.Count > 0 Then
                invoiceDate = IkkeNullDato(RS.Tables(0).Rows(0)("Dato"))
            Else
                Return False
            End If
        Else
            ' A row with neither a positive FaktID nor a positive BetID never counts as inside the
            ' period.
            Return False
        End If

        ' Every comparison uses .Date, so times of day are ignored. For example, an invoice dated
        ' 31 March 23:59 still counts when TilDato is 31 March 08:00.
        Return invoiceDate.Date >= FraDato.Date AndAlso invoiceDate.Date <= TilDato.Date

    End Function
    ''' <summary>
    ''' Returns the account codes for the current economy setup. The branches are tested in order
    ''' and the first match wins, so an Agresso export overrides every installation type. A setup
    ''' that matches no branch gets the three-account list at the end.
    ''' </summary>
    Private Function GetAccountListForEconomy() As List(Of EconomiAccountInternNo)
        If performingAgressoExport Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.AgressoForsikring, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.AgressoOtherProvider, EconomiAccountInternNo.AgressoAccountCredits, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.Bank_Svenska, EconomiAccountInternNo.AgressoConsultingRoom}
        ElseIf IsBellaren() Then
            ' The two lists differ in one entry only. With OpusLang 0 the list has NyGorr;
            ' otherwise that place holds PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola.
            If OpusLang = 0 Then
                Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.NyGorr, EconomiAccountInternNo.Eiendeler, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.Metall, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Legekreditt, EconomiAccountInternNo.Tapte_Konstatert, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Bank_Svenska}
            Else
                Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.Eiendeler, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.Metall, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Legekreditt, EconomiAccountInternNo.Tapte_Konstatert, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Bank_Svenska}
            End If
        ElseIf IsEconomyTypePresident() Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.PresidentOmsetning_Diagnostikk_forsikring, EconomiAccountInternNo.PresidentTannbehandling5, EconomiAccountInternNo.PresidentTapte_Kontant2, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell}
        ElseIf IsEconomyTypeSie() And objNet.Utg1 = 6 Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.Ando}
        ElseIf IsEconomyTypeSie() And Not OPUS.Global.OpusGlobal.Instance().App.MinorType = MinorApplicationType.Ingen Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.PresidentInnmeldtOvrig, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.PresidentOmsetning_Diagnostikk_forsikring, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.PresidentBytning_Att_Bet, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Metall, EconomiAccountInternNo.PresidentBankkort_Cashkort, EconomiAccountInternNo.PresidentKundekort, EconomiAccountInternNo.PresidentCreditsCards, EconomiAccountInternNo.PresidentBank_Renta, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Kundelager, EconomiAccountInternNo.Omsetning_Tannl, EconomiAccountInternNo.Omsetning_Materiell, EconomiAccountInternNo.Ando}
        ElseIf ProgRegn10() OrElse ProgRegn11() Then
            Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.BUN, EconomiAccountInternNo.Kundelagerboksen, EconomiAccountInternNo.NyGorr, EconomiAccountInternNo.KrAgBu, EconomiAccountInternNo.Ando, EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola, EconomiAccountInternNo.Metall, EconomiAccountInternNo.Debet, EconomiAccountInternNo.Diskonto, EconomiAccountInternNo.Kreditt, EconomiAccountInternNo.Eiendeler, EconomiAccountInternNo.PresidentInnmeldtSentrKort, EconomiAccountInternNo.PresidentInnmeldtSentrCash, EconomiAccountInternNo.Bank_Svenska}
        End If
        ' Default list, reached when no branch above matched.
        Return New List(Of EconomiAccountInternNo) From {EconomiAccountInternNo.Bank, EconomiAccountInternNo.Plass, EconomiAccountInternNo.PresidentOmsetning_Tannl_Avtale_Forening_Firma_Skola}
    End Function
End Class
