' Left out: members moved unchanged out of modAReports.vb; they wait for members of left-out code FinnPoststed, PrintReport, modAReports; what stands nowhere: Day.

Partial Module modAReports
    Public Sub PrintAb(ByRef AbID As Integer)
        ' Any failing step is skipped and the sub keeps going. If Abdato cannot be converted, the
        ' period starts today.
        On Error Resume Next
        Dim rs As New ADODB.Recordset
        Dim sSQL As String
        Dim sToday As DateTime
        Dim eDate As DateTime
        Dim OneAbRepWak As New rptAbonnemang

        sSQL = "SELECT Abonnement.*, (Pasient.Navn + ' ' + Pasient.Fornavn) AS Namn, Pasient_1.Navn as wNavn, Pasient.Adr1 as pAdr1, "
        sSQL = sSQL & "Pasient.Postnr as pPostnr, Pasient.TlfPrivat, Pasient.FDato, Pasient.PersNr, Pasient_1.Adr1 as wAdr1, "
        sSQL = sSQL & "Pasient_1.Postnr as wPostnr, Pasient_1.TlfArbeid, Pasient_1.Fax, Company.Adr1 as cAdr1, Company.Navn as cNavn, Company.PostNr as cPostnr "
        ' Inner joins mean a missing company, patient, worker or archive row gives no result, so
        ' nothing is printed. Name, phone, fax and address for the dentist fields come from
        ' Pasient_1, the record linked via Company.IDArkiv.
        sSQL = sSQL & "FROM ((((Abonnement INNER JOIN Company ON Abonnement.RID = Company.ID) INNER JOIN Pasient ON Abonnement.PID = Pasient.ID) INNER JOIN Worker ON Abonnement.BID = Worker.ID) INNER JOIN Pasient AS Pasient_1 ON Company.IDArkiv = Pasient_1.ID) INNER JOIN Pasient AS Pasient_2 ON Worker.IDArkiv = Pasient_2.ID "
        sSQL = sSQL & "Where Abonnement.AbID = " & AbID
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' The static client-side recordset stays readable after being detached from the
        ' connection.
        rs.ActiveConnection = Nothing

        sToday = Today
        eDate = sToday
        If Not rs.EOF Then
            With OneAbRepWak
                .fPasAdr.Text = DataKonv.IkkeNull(rs.Fields("PAdr1").Value)
                .fPasNavn.Text = DataKonv.IkkeNull(rs.Fields("Namn").Value)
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
                If Not IsDBNull(rs.Fields("cPostNr").Value) Then .fCompPost.Text = rs.Fields("cPostNr").Value & "  " & POST.FinnPoststed(rs.Fields("cPostNr").Value)
                sToday = CDate(rs.Fields("Abdato").Value)
                ' Validity is exactly two years, and a 29 February start ends on 28 February.
                eDate = sToday.AddYears(2)
                ' Printed as "yyyyMMdd - yyyyMMdd".
                .fDato.Text = sToday.Year & sToday.Month.ToString("00") & sToday.Day.ToString("00") & " - " & eDate.Year & eDate.Month.ToString("00") & eDate.Day.ToString("00")

                .fAdr.Text = DataKonv.IkkeNull(rs.Fields("wAdr1").Value)
                .fFax.Text = DataKonv.IkkeNull(rs.Fields("Fax").Value)

                OPUS.UI.General.PrintUI.PrintReport(OneAbRepWak, OPUS.UI.General.PrintType.Abonnement)

            End With
            OneAbRepWak = Nothing
        End If
        rs.Close()
        rs = Nothing
    End Sub
End Module
