Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modKjOrt.vb; they wait for PasVelgRS, a Sub where PrintTilbakeMeld/PrintKasus take its value (re-checked s6-e: PrintBehAvtale, PrintJournalList and the three list prints compile and stand in modKjOrt.vb again; s7-p: StartKjeveOrt too, with the form frm_KjeveOrt).
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: PrintTilbakeMeld, PrintKasus: BC30491 Expression does not produce a value.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Kassa

Partial Module modKjOrt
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
End Module
