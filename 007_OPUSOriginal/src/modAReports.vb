Partial Module modAReports
    Public journal_rs As New ADODB.Recordset
    Public rs_Timekort As New ADODB.Recordset
    Public rs_RecallInnkalling As New ADODB.Recordset
    Public TimeKortType As Short

    Public dsOriginalText As New DataSet

    ''' <summary>
    ''' Reads one report text from rptTekster for the given type, using the current worker objWkr to
    ''' pick the rows. It returns the Tekst field of the first matching row, with null made safe by
    ''' DataKonv.IkkeNull, or an empty string when no row matches. ID is only read here.
    ''' </summary>
    Public Function HentRapportTekst(ByRef ID As Short) As String
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(GenerateReportTextQuery(ID, objWkr), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            HentRapportTekst = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
        Else
            HentRapportTekst = ""
        End If

        rs.Close()
        rs = Nothing
    End Function

    ''' <summary>
    ''' Picks which rptTekster rows apply. The worker's own RID is used when it keeps
    ''' company-specific texts, or when the app minor type is Opus_T and OpusLang is AllLanguages.
    ''' Otherwise the shared rows with RID 0 are used. For example, queryType 5 and RID 12 give
    ''' "SELECT * FROM rptTekster WHERE Type=5 AND RID=12".
    ''' </summary>
    Private Function GenerateReportTextQuery(ByVal queryType As Integer, ByVal selectedBusiness As Rome.Service.Worker)
        If selectedBusiness.UseCompanySpecificReportTexts OrElse
           ((Global.OPUS.Global.OpusGlobal.Instance().App.MinorType = Global.OPUS.Main.MinorApplicationType.Opus_T) AndAlso (OpusLang = OpusLanguages.AllLanguages)) Then

            Return (string.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID))
        End If

        Return (string.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType))
    End Function

    ''' <summary>
    ''' Loads one subscription with its patient, company and dentist details, fills a new
    ''' rptAbonnemang and prints it. Because of On Error Resume Next, a failing step is skipped and
    ''' the steps after it still run, so a form may print with blank fields.
    ''' </summary>
    Public Sub PrintAb(ByRef AbID As Integer)
        On Error Resume Next
        Dim rs As New ADODB.Recordset
        Dim sSQL As String
        Dim sToday As DateTime
        Dim eDate As DateTime
        Dim OneAbRepWak As New rptAbonnemang

        sSQL = "SELECT Abonnement.*, (Pasient.Navn + ' ' + Pasient.Fornavn) AS Namn, Pasient_2.Navn as wNavn, Pasient.Adr1 as pAdr1, "
        sSQL = sSQL & "Pasient.Postnr as pPostnr, Pasient.TlfPrivat, Pasient.FDato, Pasient.PersNr, Pasient_2.Adr1 as wAdr1, "
        sSQL = sSQL & "Pasient_2.Postnr as wPostnr, Pasient_2.TlfArbeid, Pasient_2.Fax, Company.Adr1 as cAdr1, Company.Navn as cNavn, Company.PostNr as cPostnr "
        ' Inner joins mean a missing company, patient, worker or archive row gives no result, so
        ' nothing is printed. Name, phone, fax and address for the dentist fields come from
        ' Pasient_2, the record linked via Worker.IDArkiv.
        sSQL = sSQL & "FROM ((((Abonnement INNER JOIN Company ON Abonnement.RID = Company.ID) INNER JOIN Pasient ON Abonnement.PID = Pasient.ID) INNER JOIN Worker ON Abonnement.BID = Worker.ID) INNER JOIN Pasient AS Pasient_1 ON Company.IDArkiv = Pasient_1.ID) INNER JOIN Pasient AS Pasient_2 ON Worker.IDArkiv = Pasient_2.ID "
        sSQL = sSQL & "Where Abonnement.AbID = " & AbID
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' Detaches the static client-side recordset from AdoCon; the fetched row stays readable
        ' while the form is filled.
        rs.ActiveConnection = Nothing

        ' Both dates start as today and are replaced by the subscription date once a row is found.
        sToday = Today
        eDate = sToday
        If Not rs.EOF Then
            With OneAbRepWak
                .fPasAdr.Text = DataKonv.IkkeNull(rs.Fields("PAdr1").Value)
                .fPasNavn.Text = DataKonv.IkkeNull(rs.Fields("Namn").Value)
                ' The postal line is the code, two spaces, then the place name that
                ' POST.FinnPoststed looks up for that code.
                .fPasPost.Text = DataKonv.IkkeNull(rs.Fields("pPostnr").Value) & "  " & POST.FinnPoststed(rs.Fields("pPostnr").Value)
                .fPasTel.Text = DataKonv.IkkeNull(rs.Fields("TlfPrivat").Value)
                .fPersNo.Text = Svensk.SkapaPnr(rs.Fields("FDato").Value, rs.Fields("persnr").Value, True, True)
                .fPris.Text = Format(rs.Fields("Belop").Value, "Standard")
                .fPasOrtDatum.Text = ""
                .fOrtDatum.Text = ""

                .fTandlakare.Text = rs.Fields("wNavn").Value
                .fTel.Text = DataKonv.IkkeNull(rs.Fields("TlfArbeid").Value)
                .fCompAdr.Text = DataKonv.IkkeNull(rs.Fields("cAdr1").Value)
                .fCompany.Text = DataKonv.IkkeNull(rs.Fields("cNavn").Value)
                ' The company postal line is set only when the company has a postal code, so
                ' otherwise the form keeps its default text.
                If Not IsDBNull(rs.Fields("cPostNr").Value) Then .fCompPost.Text = rs.Fields("cPostNr").Value & "  " & POST.FinnPoststed(rs.Fields("cPostNr").Value)
                sToday = CDate(rs.Fields("Abdato").Value)
                ' The printed period runs two years from Abdato. Each date is written as year,
                ' then two-digit month and day, so the fifth of March gives "0305" after the year.
                eDate = sToday.AddYears(2)
                .fDato.Text = sToday.Year & sToday.Month.ToString("00") & sToday.Day.ToString("00") & " - " & eDate.Year & eDate.Month.ToString("00") & eDate.Day.ToString("00")

                .fAdr.Text = DataKonv.IkkeNull(rs.Fields("wAdr1").Value)
                .fFax.Text = DataKonv.IkkeNull(rs.Fields("Fax").Value)

                OPUS.UI.General.PrintUI.PrintReport(OneAbRepWak, OPUS.UI.General.PrintType.Abonnement)

            End With
            OneAbRepWak = Nothing
        End If
        ' The recordset is closed whether or not a row was found.
        rs.Close()
        rs = Nothing
    End Sub

End Module
