Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modKjOrt.vb; they wait for the forms/reports frm_KjeveOrt, rptJournalLists, rptKjOrtBehAvtale, rptKjOrtTilbakemeld (issues 14, 15); members of left-out code CompanyName, ComputerID, CreatePersonalNumber, HentRapportTekst, PASIENT, PrintReport, TypeOfCoin; what stands nowhere: DoRefreshDentalForms, Kassa.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Kassa

Partial Module modKjOrt
    Public Sub StartKjeveOrt(ByRef kode As Short, ByRef Flipp As Short)

        Try
            Dim fKjeveOrt As frm_KjeveOrt = New frm_KjeveOrt
            fKjeveOrt.kode = kode
            fKjeveOrt.oID = Flipp
            fKjeveOrt.ShowDialog()
            ' Runs whenever the dialog closes, whether or not anything was saved.
            JOURNAL1.GLBJrOppdatert = True
            OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        Catch ex As Exception
            OPUS.UI.General.UserMessage.ShowError(ex.ToString())
        End Try


    End Sub

    Public Sub PrintTilbakeMeldF(sStr As String)

        Dim lR As rptKjOrtTilbakemeld
        Dim rsT As ADODB.Recordset

        On Error Resume Next
        lR = New rptKjOrtTilbakemeld
        With lR
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .fldTekst.Text = sStr

            Dim tmpct As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(objPas.ActorID).DataSimple
            Dim tmppat As OPUS.Data.Main.IPatientSimple = tmpct

            ' TFS69441
            If (tmpct.EconomicResp_ID > 0 AndAlso tmpct.EconomicResp_ID = tmppat.Guardian1ActorID) Then
                .S1.Text = tmppat.Guardian1DisplayedName
                .S2.Text = tmppat.Guardian1Address1
                .S3.Text = tmppat.Guardian1Address2
                .S4.Text = DataKonv.settPostNr(tmppat.Guardian1PostalCode) & tmppat.Guardian1City
            ElseIf (tmpct.EconomicResp_ID > 0 AndAlso tmpct.EconomicResp_ID = tmppat.Guardian2ActorID) Then
                .S1.Text = tmppat.Guardian2DisplayedName
                .S2.Text = tmppat.Guardian2Address1
                .S3.Text = tmppat.Guardian2Address2
                .S4.Text = DataKonv.settPostNr(tmppat.Guardian2PostalCode) & tmppat.Guardian2City
            Else
                .S1.Text = tmpct.DisplayedName
                .S2.Text = tmpct.Address1
                .S3.Text = tmpct.Address2
                .S4.Text = DataKonv.settPostNr(tmpct.PostalCode) & tmpct.City
            End If
            ' END TFS69441

            .lblForfall.Text = VB6.LoadResString(9)
            .lblPasientnr.Text = VB6.LoadResString(11)
            If IsDate(objPas.PasFDato) Then
                ' DateDiff in years counts calendar-year changes, not birthdays, so a patient
                ' turning 18 later this year already gets the adult header. A missing birth date
                ' also gives the adult header.
                If DateDiff(DateInterval.Year, objPas.PasFDato, Now) >= 18 Then
                    .lblHeader.Text = VB6.LoadResString(9349)
                Else
                    .lblHeader.Text = VB6.LoadResString(6352)
                End If
            Else
                .lblHeader.Text = VB6.LoadResString(9349)
            End If

            .Label1.Text = VB6.LoadResString(1134)
            .Label2.Text = VB6.LoadResString(1135)
            .Label3.Text = VB6.LoadResString(1136)

            .Label14.Text = VB6.LoadResString(1137)
            .Label12.Text = VB6.LoadResString(1138)

            .Tekst.Text = HentRapportTekst(203)

            .Logo.Image = WkrPrint.LogoType
            .Dato.Text = Format(Now, "Short Date")
            .Pasientnr.Text = objPas.Code1

            .PNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
            If Not IsDBNull(objPas.PasAdr1) Then .PAdr1.Text = objPas.PasAdr1
            If Not IsDBNull(objPas.PasAdr2) Then .PAdr2.Text = objPas.PasAdr2
            If Not IsDBNull(objPas.PasPostNr) Then .PPost.Text = objPas.PasPostNr
            .PSted.Text = objPas.PasPostSted
            If Not IsDBNull(objPas.PasTlfArbeid) Then .Telefon.Text = objPas.PasTlfArbeid

            .Kommune.Text = Norsk.FinnKommune(objPas.PasPostNr)

            If objPas.PasFDato > Nothing Then
                Select Case OpusLang
                    Case 1, 4
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case Else
                        .FDato.Text = objPas.PasFDato
                End Select
            End If
            .wrkNavn.Text = objWkr.WkrFullName

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)
        End With

    End Sub

    Public Sub PrintTilbakeMeld(ByRef sID As Integer, sStr As String)

        Dim lR As rptKjOrtTilbakemeld
        Dim rsT As ADODB.Recordset
        Dim sStr1 As String

        On Error Resume Next
        lR = New rptKjOrtTilbakemeld

        Dim lPasient As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(sID).DataSimple

        lR.S1.Text = lPasient.DisplayedName
        lR.S2.Text = lPasient.Address1
        lR.S3.Text = lPasient.Address2
        lR.S4.Text = lPasient.PostalCode & " " & lPasient.City

        rsT = PasVelgRS(sID)

        sStr1 = objPasRS.PasAdr1

        If Not String.IsNullOrWhiteSpace(objPasRS.PasAdr2) Then
            sStr1 = sStr1 & ", " & objPasRS.PasAdr2
        End If

        ' The address block set above is replaced here. The recipient is the actor loaded by sID,
        ' while the patient block below uses the current objPas.
        lR.S1.Text = DataKonv.IkkeNull(objPasRS.CompanyName)
        lR.S2.Text = DataKonv.IkkeNull(objPasRS.Title) & " " & DataKonv.IkkeNull(objPasRS.PasFNavn) & " " & DataKonv.IkkeNull(objPasRS.PasENavn)

        lR.S3.Text = sStr1
        lR.S4.Text = objPasRS.PasPostNr & " " & objPasRS.PasPostSted

        With lR
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .fldTekst.Text = sStr

            .lblForfall.Text = VB6.LoadResString(9)
            .lblPasientnr.Text = VB6.LoadResString(11)
            .lblHeader.Text = VB6.LoadResString(1133)

            .Label1.Text = VB6.LoadResString(1134)
            .Label2.Text = VB6.LoadResString(1135)
            .Label3.Text = VB6.LoadResString(1136)

            .Label14.Text = VB6.LoadResString(1139)
            .Label12.Text = VB6.LoadResString(1138)

            .Tekst.Text = HentRapportTekst(202)

            .Logo.Image = WkrPrint.LogoType
            .Dato.Text = Format(Now, "Short Date")
            .Pasientnr.Text = objPas.Code1

            .PNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
            If Not IsDBNull(objPas.PasAdr1) Then .PAdr1.Text = objPas.PasAdr1
            If Not IsDBNull(objPas.PasAdr2) Then .PAdr2.Text = objPas.PasAdr2
            If Not IsDBNull(objPas.PasPostNr) Then .PPost.Text = objPas.PasPostNr
            .PSted.Text = objPas.PasPostSted
            If Not IsDBNull(objPas.PasTlfArbeid) Then .Telefon.Text = objPas.PasTlfArbeid

            .Kommune.Text = Norsk.FinnKommune(objPas.PasPostNr)

            If objPas.PasFDato > Nothing Then
                Select Case OpusLang
                    Case 1, 4
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case Else
                        .FDato.Text = objPas.PasFDato
                End Select
            End If
            .wrkNavn.Text = objWkr.WkrFullName

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)
        End With

        lR = Nothing


    End Sub

    Public Sub PrintKasus(ByRef sID As Integer)

        Dim lR As rptKjOrtTilbakemeld
        Dim rsK As ADODB.Recordset

        On Error Resume Next

        lR = New rptKjOrtTilbakemeld

        Dim lPasient As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(glbPID).DataSimple

        lR.S1.Text = lPasient.DisplayedName
        lR.S2.Text = lPasient.Address1
        lR.S3.Text = lPasient.Address2
        lR.S4.Text = lPasient.PostalCode & " " & lPasient.City

        ' The patient block below reads objPasRS, not objPas.
        rsK = PasVelgRS(glbPID)

        With lR
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            ' The letter text is read from the open orthodontics form, so that form must have an
            ' instance.
            .fldTekst.Text = frm_KjeveOrt.DefInstance.txtKasus(1).Text
            .lblHenvistFra.Text = VB6.LoadResString(3042) & ":"
            .Label14.Text = VB6.LoadResString(3135)

            .Label12.Visible = False
            .Line3.Visible = False
            .wrkNavn.Visible = False

            .lblForfall.Text = VB6.LoadResString(9)
            .lblPasientnr.Text = VB6.LoadResString(11)
            .lblHeader.Text = VB6.LoadResString(6351)

            .Label1.Text = VB6.LoadResString(1134)
            .Label2.Text = VB6.LoadResString(1135)
            .Label3.Text = VB6.LoadResString(1136)

            .Tekst.Text = HentRapportTekst(202)

            .Logo.Image = WkrPrint.LogoType
            .Dato.Text = Format(Now, "Short Date")
            .Pasientnr.Text = objPasRS.Code1

            .PNavn.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
            If Not IsDBNull(objPasRS.PasAdr1) Then .PAdr1.Text = objPasRS.PasAdr1
            If Not IsDBNull(objPasRS.PasAdr2) Then .PAdr2.Text = objPasRS.PasAdr2
            If Not IsDBNull(objPasRS.PasPostNr) Then .PPost.Text = objPasRS.PasPostNr
            .PSted.Text = objPasRS.PasPostSted
            If Not IsDBNull(objPasRS.PasTlfArbeid) Then .Telefon.Text = objPasRS.PasTlfArbeid

            .Kommune.Text = Norsk.FinnKommune(objPasRS.PasPostNr)

            If objPasRS.PasFDato > Nothing Then
                Select Case OpusLang
                    Case 1, 4
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPasRS.PasFDato, objPasRS.PasPersNr, True, True)
                    Case Else
                        .FDato.Text = objPasRS.PasFDato
                End Select
            End If

            .wrkNavn.Text = objWkr.Name

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)
        End With

    End Sub

    Public Sub PrintBehAvtale(ByVal ID As Long, ByRef Temporary As Boolean, ByVal strDiagnose As String, ByVal strBehplan As String, ByVal Preview As Boolean, Optional ByVal UtenTerminer As Boolean = False)
        Dim lRH As rptKjOrtBehAvtale
        Dim rsT As ADODB.Recordset

        On Error Resume Next

        lRH = New rptKjOrtBehAvtale

        rsT = New ADODB.Recordset
        rsT.Open("Select * From kjoBehAvtale Where ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        WkrPrint.IniWorker(objWkr.ID, objWkr.RID)

        lRH.C1.Text = WkrPrint.PrintLine_Renamed(1)
        lRH.C2.Text = WkrPrint.PrintLine_Renamed(2)
        lRH.C3.Text = WkrPrint.PrintLine_Renamed(3)
        lRH.C4.Text = WkrPrint.PrintLine_Renamed(4)
        lRH.C5.Text = WkrPrint.PrintLine_Renamed(5)
        lRH.C6.Text = WkrPrint.PrintLine_Renamed(6)

        lRH.Logo.Image = WkrPrint.LogoType

        lRH.Dato.Text = VB6.Format(Now, "Short Date")

        lRH.Nr.Text = rsT.Fields("ID").Value

        lRH.Pasientnr.Text = objPas.Code1

        ' Patients under 18 are addressed to the guardian. When Adr2 is empty the name moves into
        ' the address lines so the block still fills three lines.
        If DateAdd(DateInterval.Year, 18, objPas.PasFDato) > Today Then
            If IsDBNull(objPas.PasAdr2) Then
                lRH.PNavn.Text = "Til foresatt for:"
                lRH.PAdr1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                lRH.PAdr2.Text = DataKonv.IkkeNull(objPas.PasAdr1)
            Else
                lRH.PNavn.Text = "Til foresatt for: " & objPas.PasFNavn & " " & objPas.PasENavn
                lRH.PAdr1.Text = DataKonv.IkkeNull(objPas.PasAdr1)
                lRH.PAdr2.Text = DataKonv.IkkeNull(objPas.PasAdr2)
            End If
        Else
            lRH.PNavn.Text = objPas.PasFNavn & " " & objPas.PasENavn
            lRH.PAdr1.Text = DataKonv.IkkeNull(objPas.PasAdr1)
            lRH.PAdr2.Text = DataKonv.IkkeNull(objPas.PasAdr2)
        End If

        lRH.PPost.Text = DataKonv.IkkeNull(objPas.PasPostNr)
        lRH.PSted.Text = objPas.PasPostSted

        ' In preview the stored diagnosis and plan replace the arguments.
        If Preview Then
            strDiagnose = BStr(rsT.Fields("Diagnose").Value)
            strBehplan = BStr(rsT.Fields("BehPlan").Value)
        End If

        lRH.strDiagnose = strDiagnose
        lRH.strBehPlan = strBehplan


        With lRH
            .gHode.Text = BStr(rsT.Fields("HeaderText").Value)

            If Temporary Then .Label4.Text = .Label4.Text & " (foreløpig)"
            .Behandlingstid.Text = VB6.LoadResString(5986) & " " & BStr(rsT.Fields("BehTid").Value) & " " & VB6.LoadResString(5985)
            .Honorar.Text = VB6.LoadResString(5984) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("Honorar").Value), "Fixed")

            ' The refund sentence is shown only for patients under 18 with a public fee above 0.
            If BNum(rsT.Fields("tHon").Value) > 0 Then
                If DateAdd(DateInterval.Year, 18, objPas.PasFDato) > Today Then
                    .Trygdekassen.Text = "Trygderefusjon vil dekke " & BNum(rsT.Fields("tPro").Value) & " " & VB6.LoadResString(5982) & _
                     " av offentlig takst. Offentlig takst beløper seg til ca. " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("tHon").Value), "Fixed")
                Else
                    .Trygdekassen.Visible = False
                End If
            Else
                .Trygdekassen.Visible = False
            End If

            .gBunn.Text = BStr(rsT.Fields("BottomText").Value)

            ' The payment sentence appears only when BeløpFra is 0.
            If BNum(rsT.Fields("BeløpFra").Value) = 0 Then
                If UtenTerminer Then
                    .HonInnbetaling.Text = "Pasientens andel av honoraret utgjør " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("AvtBel").Value), "Fixed")
                Else
                    .HonInnbetaling.Text = "Pasientens andel av honoraret utgjør " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & VB6.Format(BNum(rsT.Fields("AvtBel").Value), "Fixed") & " og forutsettes innbetalt etter følgende plan:"
                End If
            End If


            Dim lDataSet As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT TerminID, Date, Amount FROM kjoBehAvtaleTermin WHERE kjoBehAvtale_ID = " & rsT.Fields("ID").Value & " ORDER BY TerminID", Nothing, Nothing, Nothing, 30, CommandType.Text)

            .Termin1.Text = ""
            .Termin2.Text = ""

            ' Both columns are made visible even when the plan has no rows, and then they stay
            ' empty.
            If lDataSet.Tables.Count > 0 Then
                .Termin1.Visible = True
                .Termin2.Visible = True
                ' Count / 2 is rounded to even on assignment. With 7 terms lHalf is 4 (terms 1–4
                ' left, 5–7 right), and with 5 terms it is 2 (1–2 and 3–5). This assumes TerminID
                ' runs from 1 upward.
                Dim lHalf As Integer = lDataSet.Tables(0).Rows.Count / 2

                For Each lRow As DataRow In lDataSet.Tables(0).Rows
                    If lRow("TerminID") <= lHalf Then
                        .Termin1.Visible = True
                        .Termin1.Text = .Termin1.Text & LoadResString(6016) & " " & lRow("TerminID") & " " & Format(lRow("Date"), "Short Date") & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & Format(BNum(lRow("Amount")), "Standard") & Environment.NewLine
                    Else
                        .Termin2.Visible = True
                        .Termin2.Text = .Termin2.Text & LoadResString(6016) & " " & lRow("TerminID") & " " & Format(lRow("Date"), "Short Date") & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & Format(BNum(lRow("Amount")), "Standard") & Environment.NewLine
                    End If
                Next
            End If

            .TRegning.Visible = False

        End With

        lRH.Tannlege.Text = objWkr.Name

        If Preview Then
            OPUS.UI.General.PrintUI.PrintReportWithPreview(OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, lRH, LoadResString(5971), OPUS.UI.General.PrintType.Laser, False)
        Else
            OPUS.UI.General.PrintUI.PrintReport(lRH, OPUS.UI.General.PrintType.Laser)
        End If

        lRH = Nothing
    End Sub

    ''' <summary>
    ''' Prints only when SQL returns rows. For a new list (JID 0) it then writes a marker journal
    ''' with lngKode, which becomes the lower bound for the next list. Reprints write no marker.
    ''' </summary>
    Public Sub PrintJournalList(ByRef JID As Integer, ByRef strHeader As String, ByRef SQL As String, ByRef lngKode As Integer, ByRef strJournalText As String)
        Dim lR As rptJournalLists
        Dim rs As ADODB.Recordset

        On Error Resume Next

        lR = New rptJournalLists
        With lR
            .Field22.Text = strHeader
            WkrPrint.IniWorker(objWkr.ID, objWkr.RID)
            .C1.Text = WkrPrint.PrintLine_Renamed(1)
            .C2.Text = WkrPrint.PrintLine_Renamed(2)
            .C3.Text = WkrPrint.PrintLine_Renamed(3)
            .C4.Text = WkrPrint.PrintLine_Renamed(4)
            .C5.Text = WkrPrint.PrintLine_Renamed(5)
            .C6.Text = WkrPrint.PrintLine_Renamed(6)

            .Logo.Image = WkrPrint.LogoType

            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
            If Not IsDBNull(objPas.PasAdr1) Then .P2.Text = objPas.PasAdr1
            If Not IsDBNull(objPas.PasAdr2) Then .P3.Text = objPas.PasAdr2
            If Not IsDBNull(objPas.PasPostNr) Then .P4.Text = objPas.PasPostNr & " " & objPas.PasPostSted
            .Dato.Text = VB6.LoadResString(2960) & ": " & VB6.Format(Now, "Short Date")
            ' Nothing as a Date is the minimum date, so this tests that a birth date is set.
            If objPas.PasFDato > Nothing Then
                ' Add date on the list

                Select Case OpusLang
                    ' Languages 1 and 4 print the personal number instead of the plain birth date.
                    Case 1, 4
                        .Fodt.Text = VB6.LoadResString(3091) & ": " & PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Case Else
                        .Fodt.Text = VB6.LoadResString(5019) & ": " & objPas.PasFDato
                End Select
            End If

        End With

        rs = New ADODB.Recordset
        rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then

            OPUS.UI.General.PrintUI.PrintReport(lR, OPUS.UI.General.PrintType.Laser)

            If JID = 0 Then
                objJr.rs.AddNew()
                objJr.rs.Fields("Kode").Value = lngKode
                objJr.rs.Fields("Dato").Value = Now
                objJr.rs.Fields("BID").Value = pubWID
                objJr.rs.Fields("RID").Value = pubCID
                objJr.rs.Fields("PID").Value = GLBPID
                objJr.rs.Fields("Tekst").Value = strJournalText
                objJr.rs.Fields("Status").Value = "U"
                objJr.rs.Fields("Fakturert").Value = True
                objJr.rs.Update()

                'Varsle oppdatering av alle forms
                OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
            End If
        Else
            OPUS.UI.General.UserMessage.ShowInformation(LoadResString(4008))
        End If

        rs.Close()

    End Sub

    Public Sub PrintMatrListe(ByRef JID As Integer)

        Dim rs As ADODB.Recordset
        Dim FJID As Integer
        Dim SJID As Integer
        Dim strSQL As String
        Dim blnFound As Boolean

        On Error Resume Next

        If JID = 0 Then
            strSQL = "Select * From Journal Where Kode = " & 29398 & " Order By Dato;"
        Else
            strSQL = "Select * From Journal Where ID < " & JID & " And Kode = " & 29398 & " Order By Dato DESC;"
        End If
        rs = New ADODB.Recordset

        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        FJID = 0
        SJID = 0

        blnFound = False

        If JID = 0 Then

            If Not rs.EOF Then
                rs.MoveLast()
                FJID = rs.Fields("ID").Value
            Else
                FJID = 0
            End If

            strSQL = "SELECT Journal.* From Journal " & _
            "Where (((Journal.ID) > " & FJID & ") And ((Journal.Kode) = " & 29393 & " Or (Journal.Kode) = " & 29394 & " Or (Journal.Kode) = " & 29395 & " Or (Journal.Kode) = " & 29396 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
            "ORDER BY Journal.Dato;"

        Else
            If Not rs.EOF Then

                SJID = JID

                Do While Not (rs.EOF Or blnFound)
                    If rs.Fields("kode").Value = 29398 Then
                        FJID = rs.Fields("ID").Value
                        blnFound = True
                    End If
                    rs.MoveNext()
                Loop


                strSQL = "SELECT Journal.* From Journal " & _
                "Where (((Journal.ID) > " & FJID & " And (Journal.ID) < " & SJID & ") And ((Journal.Kode) = " & 29393 & " Or (Journal.Kode) = " & 29394 & " Or (Journal.Kode) = " & 29395 & " Or (Journal.Kode) = " & 29396 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                "ORDER BY Journal.Dato;"


            Else
                strSQL = "SELECT Journal.* From Journal " & _
               "Where (((Journal.ID) < " & JID & ") And ((Journal.Kode) = " & 29393 & " Or (Journal.Kode) = " & 29394 & " Or (Journal.Kode) = " & 29395 & " Or (Journal.Kode) = " & 29396 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
               "ORDER BY Journal.Dato;"
            End If

        End If
        ' The header and the marker journal text use different resource strings.
        PrintJournalList(JID, VB6.LoadResString(2293), strSQL, 29398, VB6.LoadResString(2396))

    End Sub

    Public Sub PrintTreatmList(ByRef JID As Integer)
        Dim rs As ADODB.Recordset
        Dim FJID As Integer
        Dim SJID As Integer
        Dim strSQL As String
        Dim blnFound As Boolean

        On Error Resume Next

        rs = New ADODB.Recordset
        If JID = 0 Then
            strSQL = "Select * From Journal Where Kode = " & 29388 & " Order By Dato;"

        Else
            strSQL = "Select * From Journal Where ID < " & JID & " And Kode = " & 29388 & " Order By Dato DESC;"
        End If
        rs = New ADODB.Recordset
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        FJID = 0
        SJID = 0

        blnFound = False

        If JID = 0 Then

            If Not rs.EOF Then
                rs.MoveLast()
                FJID = rs.Fields("ID").Value
            Else
                FJID = 0
            End If

            strSQL = "SELECT Journal.* From Journal " & _
            "Where (((Journal.ID) > " & FJID & ") And ((Journal.Kode) = " & 29350 & " Or (Journal.Kode) = " & 29300 & " Or (Journal.Kode) = " & 29310 & " Or (Journal.Kode) = " & 29320 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
            "ORDER BY Journal.Dato;"

        Else
            If Not rs.EOF Then

                SJID = JID

                Do While Not (rs.EOF Or blnFound)
                    If rs.Fields("Kode").Value = 29388 Then
                        FJID = rs.Fields("ID").Value
                        blnFound = True
                    End If
                    rs.MoveNext()
                Loop


                strSQL = "SELECT Journal.* From Journal " & _
                 "Where (((Journal.ID) > " & FJID & " And (Journal.ID) < " & SJID & ") And ((Journal.Kode) = " & 29350 & " Or (Journal.Kode) = " & 29300 & " Or (Journal.Kode) = " & 29310 & " Or (Journal.Kode) = " & 29320 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                 "ORDER BY Journal.Dato;"


            Else
                strSQL = "SELECT Journal.* From Journal " & _
                  "Where (((Journal.ID) < " & JID & ") And ((Journal.Kode) = " & 29350 & " Or (Journal.Kode) = " & 29300 & " Or (Journal.Kode) = " & 29310 & " Or (Journal.Kode) = " & 29320 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                  "ORDER BY Journal.Dato;"
            End If

        End If

        PrintJournalList(JID, VB6.LoadResString(2391), strSQL, 29388, VB6.LoadResString(2391))

    End Sub

    Public Sub PrintXRayList(ByRef JID As Integer)

        Dim rs As ADODB.Recordset
        Dim FJID As Integer
        Dim SJID As Integer
        Dim strSQL As String
        Dim blnFound As Boolean

        On Error Resume Next

        ' JID 0 prints entries since the newest list marker (29389). Otherwise it reprints the
        ' entries between JID and the marker before it.
        If JID = 0 Then
            strSQL = "Select * From Journal Where Kode = " & 29389 & " Order By Dato;"
        Else
            strSQL = "Select * From Journal Where ID < " & JID & " And Kode = " & 29389 & " Order By Dato DESC;"
        End If
        rs = New ADODB.Recordset
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        FJID = 0
        SJID = 0

        blnFound = False

        If JID = 0 Then
            If Not rs.EOF Then
                ' Rows are ordered by Dato, so the last row is the newest marker. With no marker
                ' FJID stays 0 and all entries qualify.
                rs.MoveLast()
                FJID = rs.Fields("ID").Value
            Else
                FJID = 0
            End If

            strSQL = "SELECT Journal.* From Journal " & _
            "Where (((Journal.ID) > " & FJID & ") And ((Journal.Kode) = " & 29330 & " ) And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
            "ORDER BY Journal.Dato;"

        Else

            If Not rs.EOF Then

                SJID = JID

                ' The query already limits rows to the marker code and sorts them newest first, so
                ' the first row is taken.
                Do While Not (rs.EOF Or blnFound)
                    If rs.Fields("kode").Value = 29389 Then
                        FJID = rs.Fields("ID").Value
                        blnFound = True
                    End If
                    rs.MoveNext()
                Loop

                strSQL = "SELECT Journal.* From Journal " & _
                "Where (((Journal.ID) > " & FJID & " And (Journal.ID) < " & SJID & ") And ((Journal.Kode) = " & 29330 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                "ORDER BY Journal.Dato;"

            Else
                ' With no earlier marker, everything before JID is listed.
                strSQL = "SELECT Journal.* From Journal " & _
                "Where (((Journal.ID) < " & JID & ") And ((Journal.Kode) = " & 29330 & ") And ((Journal.PID) = " & glbPID & ") And ((Journal.BID) = " & pubWID & ")) " & _
                "ORDER BY Journal.Dato;"
            End If

        End If
        PrintJournalList(JID, VB6.LoadResString(2392), strSQL, 29389, VB6.LoadResString(2392))

    End Sub
End Module
