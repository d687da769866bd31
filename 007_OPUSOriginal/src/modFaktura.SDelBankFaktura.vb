' Builds and prints two bank-slip reports: a partial invoice from one Betaling row, and a reminder
' from a reminder item. Both routines load the customer, fill the header, sender, recipient and
' date fields, and add an OCR reference when the worker settings ask for one. Each then passes the
' report to PrintUI with a prompt. The module-level prnFaktId holds the id being printed and is
' reset to 0 after printing; the partial-invoice routine also reads AKontoBelop and clears it on
' exit. Both routines run under On Error Resume Next, so a statement that fails is skipped and the
' fields it would have set keep their earlier values.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.[Global]
Imports log4net
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura



    ''' <summary>
    ''' Returns "P-" when the row's PL field is True and an empty string otherwise.
    ''' </summary>
    Private Function GetPrefixP(ByVal rs As ADODB.Recordset) As String
        GetPrefixP = ""
        If rs.Fields("PL").Value = True Then GetPrefixP = "P-"
    End Function

    ''' <summary>
    ''' FType picks one of six header layouts, held in the module-level DelFakturaType. bShowSSN
    ''' shows the personal number. isOriginal is copied to _isOriginal, which selects the original
    ''' due date and the dated address history.
    ''' </summary>
    Private Sub PrintSDelBankFaktura(ByRef FType As Short, ByRef bShowSSN As Boolean, Optional ByVal isOriginal As Boolean = False)
        Dim rptDelFaktS As rptSDelfaktura = New rptSDelfaktura(True) 'Report

        Dim rs As ADODB.Recordset = New ADODB.Recordset

        Dim tmpOCRRef As String = ""
        Dim tmpOCR As String = ""
        Dim InlevertFakturaNo As Boolean
        Dim rsTmp As ADODB.Recordset = Nothing
        Dim strSQL As String = ""
        ' Every failing statement from here on is skipped. For example, a field read on an empty
        ' recordset leaves the target variable at its previous or default value.
        On Error Resume Next

        ' A nonzero AKontoBelop replaces prnFaktId with its numeric value, so an on-account amount
        ' decides which id is printed.
        If AKontoBelop <> 0 Then
            prnFaktId = Val(CStr(AKontoBelop))
        End If
        _isOriginal = isOriginal

        ' Any nonzero id counts as a selection; zero goes straight to the information message in
        ' the Else branch. Positive and negative ids are handled separately further down.
        If prnFaktId Then

            rs.Open("SELECT NoX,[No],BID,PID,RID,PurreStatus,Forfall,ID,Dato,OCR,OriginalDueDate FROM Betaling WHERE ID=" & prnFaktId, AdoCon)
            DelFakturaType = FType

            With rptDelFaktS
                If Not rs.EOF Then
                    ' The print worker takes its business and location from the row when one
                    ' exists, otherwise from pubWID and pubCID. This supplies the sender lines,
                    ' logo and OCR settings used below.
                    Call WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                Else
                    Call WkrPrint.IniWorker(pubWID, pubCID)
                End If
                ' Types 1–3 set the header; 4–6 repeat them with the copy label. Types 2 and 5
                ' hide the invoice number and move the date label and field down 0.18 to close the
                ' gap.
                Select Case DelFakturaType 'MOD Finn alle
                    Case 1
                        .lblHeader.Text = "Delfaktura"
                    Case 2
                        .lblHeader.Text = LoadResString(7073)
                        .lblFakturanr.Visible = False
                        .Fakturanr.Visible = False
                        .lblFakturaDato.Top += 0.18
                        .FakturaDato.Top += 0.18
                    Case 3
                        .lblHeader.Text = LoadResString(33)
                    Case 4
                        .lblHeader.Text = "Delfaktura"
                        .lKopia.Visible = True
                    Case 5
                        .lblHeader.Text = LoadResString(7073)
                        .lKopia.Visible = True
                        .lblFakturanr.Visible = False
                        .Fakturanr.Visible = False
                        .lblFakturaDato.Top += 0.18
                        .FakturaDato.Top += 0.18
                    Case 6
                        .lblHeader.Text = LoadResString(33)
                        .lKopia.Visible = True
                End Select
            End With

            If Not rs.EOF Then
                ' The term number is shown only when NoX is non-null and nonzero and the id is
                ' positive.
                If DataKonv.IkkeNullTall(rs.Fields("NoX").Value) Then
                    If prnFaktId > 0 Then
                        rptDelFaktS.lblTermin.Visible = True
                        rptDelFaktS.Termin.Text = rs.Fields("NoX").Value
                    End If
                End If
            End If

            rptDelFaktS.C1.Text = WkrPrint.PrintLine_Renamed(1)
            rptDelFaktS.C2.Text = WkrPrint.PrintLine_Renamed(2)
            rptDelFaktS.C3.Text = WkrPrint.PrintLine_Renamed(3)
            rptDelFaktS.C4.Text = WkrPrint.PrintLine_Renamed(4)
            rptDelFaktS.C5.Text = WkrPrint.PrintLine_Renamed(5)

            rptDelFaktS.txtCompany.Text = GetFSkattesedelText()


            If Not WkrPrint.LogoType Is Nothing Then rptDelFaktS.Logo.Image = WkrPrint.LogoType
            If rs.EOF = False Then
                prnDelFaktID = rs.Fields("ID").Value
            End If
            ' Loads objPasRS for the row's PID (positive id) or for GLBPID (negative id).
            ' PasVelgRS is called only when a different actor is loaded, so an already current
            ' customer is not reloaded.
            If prnFaktId > 0 Then
                If objPasRS.ActorID <> rs.Fields("PID").Value Then
                    Call PasVelgRS(rs.Fields("PID").Value)
                End If
            Else
                If objPasRS.ActorID <> GLBPID Then
                    Call PasVelgRS((GLBPID))
                End If
            End If


            ' The whole recipient block runs only when a customer with a nonzero ActorID is
            ' loaded; otherwise the recipient fields keep their defaults.
            If objPasRS.ActorID Then
                If bShowSSN = True Then
                    rptDelFaktS.lblSSN.Visible = True
                    rptDelFaktS.lblSSNData.Visible = True
                    rptDelFaktS.lblSSNData.Text = PASIENT.CreatePersonalNumber((objPasRS.PasFDato), (objPasRS.PasPersNr), False, CBool(True))
                End If

                ' Pasientnr is written three times in this routine (Code1, then CustomerNumber,
                ' then Code1 again in the final With block), and the last write wins.
                rptDelFaktS.Pasientnr.Text = objPasRS.Code1

                If objNet.Utg1 = 4 Then 'vet_klinien
                    rptDelFaktS.PNavn.Text = objPasRS.YrkeArbeidssted
                Else
                    rptDelFaktS.PNavn.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
                End If

                Dim tmpDataSource As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(objPasRS.ActorID).DataSimple
                rptDelFaktS.Pasientnr.Text = tmpDataSource.CustomerNumber

                ' The history date is set only for originals, so the address valid on the invoice
                ' date is used for them; copies pass Nothing.
                Dim dDelfakturaDato As DateTime? = Nothing
                If (isOriginal) Then
                    dDelfakturaDato = CType(rs.Fields("Dato").Value, DateTime?)
                End If

                Dim history = New AddressHistory(tmpDataSource, dDelfakturaDato, AddressHistory.NameOrder.LastnameFirstname)
                PrintPatientDetails(rptDelFaktS, history)

                ' The recipient fields are assigned twice. The second set replaces the first,
                ' leaving Address1 and Address2 from the two invoice address lines, with postal
                ' code and city from the lines in between.
                rptDelFaktS.strName = history.InvoiceRecipientName ' e_resp navn
                rptDelFaktS.strAddress1 = "" ' = E-resp adresse 1 '
                rptDelFaktS.strAddress2 = history.InvoiceAdress1 ' = E-resp Adresse 2 '

                rptDelFaktS.strPostalcode = history.InvoicePostalCode ' E_resp postkode
                rptDelFaktS.strCity = history.InvoiceCity 'E_resp by

                rptDelFaktS.strName = history.InvoiceRecipientName  ' E-resp navn
                rptDelFaktS.strAddress1 = history.InvoiceAdress1 'E-resp adresse1 '
                rptDelFaktS.strAddress2 = history.InvoiceAdress2 '  E-resp adresse2
                ' The parent-of layout applies only when no guardian is registered and the history
                ' reports a minor.
                Dim isBetalingEnMindreaArig = False
                If Not history.HasGuardian Then
                    isBetalingEnMindreaArig = history.IsMinor
                End If

                If isBetalingEnMindreaArig Then
                    If (history.PatientAddress2 = "") Then
                        rptDelFaktS.strName = ProjectResources.rpt_TextToParentOf
                        rptDelFaktS.strAddress1 = history.PatientName
                        rptDelFaktS.strAddress2 = history.PatientAddress1
                        rptDelFaktS.strPostalcode = history.PatientPostalCode
                        rptDelFaktS.strCity = history.PatientCity
                    Else
                        rptDelFaktS.strName = ProjectResources.rpt_TextToParentOf + (history.PatientName)
                        rptDelFaktS.strAddress1 = history.PatientAddress1
                        rptDelFaktS.strAddress2 = history.PatientAddress2
                        rptDelFaktS.strPostalcode = history.PatientPostalCode
                        rptDelFaktS.strCity = history.PatientCity
                    End If
                End If
            End If

            ' If rs is at EOF these reads fail and are skipped, so both dates stay at DateTime's
            ' default (year 1). The year check further down relies on this.
            Dim dDato, dForfall As System.DateTime
            dDato = rs.Fields("Dato").Value
            dForfall = rs.Fields("Forfall").Value
            rptDelFaktS.Fakturanr.Text = rs.Fields("No").Value
            ' Originals use OriginalDueDate, and types 1, 3, 4 and 6 use Forfall. Types 2 and 5
            ' recompute the due date from the row date plus objWkr.DgForfall days and show today
            ' as the invoice date. Example: row date day 10 with DgForfall 14 gives a due date of
            ' day 24.
            If _isOriginal Then
                dForfall = rs.Fields("OriginalDueDate").Value
            Else
                If DelFakturaType = 1 Or DelFakturaType = 3 Or DelFakturaType = 4 Or DelFakturaType = 6 Then
                    dForfall = rs.Fields("Forfall").Value
                Else ' forfall duedate equal to duedate of open item
                    dForfall = dDato.AddDays(objWkr.DgForfall)
                    dDato = Date.Today
                End If
            End If
            'Ved menypåkjøring av utskrift Målgruppe/Gjentakende fakturaer
            If rptDelFaktS.FakturaDato.Text = "" Then
                rptDelFaktS.FakturaDato.Text = dDato.ToShortDateString()
            End If
            rptDelFaktS.strInvoiceDate = dDato.ToShortDateString()
            rptDelFaktS.strInterestDate = dForfall.ToShortDateString()

            rptDelFaktS.Forfallsdato.Text = dForfall.ToShortDateString()
            rptDelFaktS.FakturaDato.Text = dDato.ToShortDateString()


            ' A positive id shows the due date only when its year is after 1980, which skips the
            ' default date left by a missing row. A negative id shows _dueDate for on-account
            ' prints, or today plus DgForfall days.
            If prnFaktId > 0 And dForfall.Year > 1980 Then
                rptDelFaktS.Forfallsdato.Text = dForfall
            ElseIf prnFaktId < 0 Then
                If AKontoBelop <> 0 Then

                    rptDelFaktS.Forfallsdato.Text = _dueDate.ToShortDateString()
                Else
                    rptDelFaktS.Forfallsdato.Text = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                End If
            End If
            ' Finds whether another code-22000 journal row refers back to this invoice's own
            ' code-22000 row. If one exists, the invoice is flagged as main invoice and no OCR is
            ' produced.
            strSQL = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
            rsTmp = New ADODB.Recordset
            Call rsTmp.Open(strSQL, AdoCon)
            If Not rsTmp.EOF Then
                InlevertFakturaNo = True
            End If
            rsTmp.Close()
            rsTmp = Nothing

            ' The OCR is built from the invoice number joined with MakeNoX's reference. If no
            ' stored OCR exists, a new one is generated and saved with SaveOCR so later prints
            ' reuse it. An existing OCR is still passed through MakeOCR as its first argument.
            If WkrPrint.UseOCR Then
                If InlevertFakturaNo = False Then
                    tmpOCRRef = MakeNoX(prnFaktId)
                    If Not rs.EOF Then
                        tmpOCR = CType(DataKonv.IkkeNull(rs.Fields("OCR").Value), String) 'trnget ikke kolle returverdi?
                    End If
                    If Len(tmpOCR) = 0 Then
                        tmpOCR = MakeOCR(tmpOCR, WkrPrint.OCRID, CStr(FinnFakturanr(prnFaktId) & tmpOCRRef), objPasRS.PasFDato, objPasRS.Code1, objPasRS.ActorID)
                        Call SaveOCR(prnFaktId, tmpOCR)
                    Else
                        tmpOCR = MakeOCR(tmpOCR, WkrPrint.OCRID, CStr(FinnFakturanr(prnFaktId) & tmpOCRRef), objPasRS.PasFDato, objPasRS.Code1, objPasRS.ActorID)
                    End If
                    rptDelFaktS.strOCRRef = tmpOCR
                End If
            End If
            rptDelFaktS.bMainInvoice = InlevertFakturaNo
            With rptDelFaktS
                .Pasientnr.Text = objPasRS.Code1
                If Not rs.EOF Then
                    ' The body text comes from the row's PurreStatus through FinnTekst.
                    rptDelFaktS.Tekst.Text = FinnTekst(rs.Fields("PurreStatus").Value)
                End If


                If objNet.Utg1 = 4 Then 'vet_klinikken
                    .lblPasientnr.Text = "Kundnummer:"
                End If

                ' For a positive id, the report's invoice date is the row's raw Dato, not the
                ' adjusted dDato, so types 2 and 5 can show a different date here than in
                ' FakturaDato. For a negative id, the invoice number is hidden and dates are based
                ' on today.
                If prnFaktId > 0 Then
                    .strInvoiceDate = VB6.Format(rs.Fields("Dato").Value, "Short Date")
                    .strInterestDate = dForfall.ToShortDateString()
                Else
                    If prnFaktId < 0 Then
                        'Don't show 'Faktura dato' and 'Forfallsdato' on the original invoice
                        .bInvoiceNumberVisible = False
                        .strInvoiceDate = VB6.Format(Now, "Short Date")

                        If AKontoBelop <> 0 Then

                            .strInterestDate = _dueDate.ToShortDateString()
                        Else
                            .strInterestDate = VB6.Format(DateAdd(DateInterval.Day, objWkr.DgForfall, Now), "Short Date")
                        End If
                    End If
                End If

            End With

            ' prnFaktId is reset after printing so a later call without a new selection reaches
            ' the "no invoice" message. AKontoBelop is cleared below on both branches.
            PrintUI.PrintReport(rptDelFaktS, PrintType.Prompt)
            rptDelFaktS = Nothing

            prnFaktId = 0

        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If
        ' The recordset is closed only if it is still open, because an empty id never opens it.
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            Call rs.Close()
        End If
        rs = Nothing
        AKontoBelop = 0
    End Sub

    ''' <summary>
    ''' tmpAdoCon is ByRef, so when it is Nothing the caller's variable is also set to AdoCon. The
    ''' report text query runs on AdoCon, and tmpAdoCon is only handed to the report.
    ''' </summary>
    Private Sub PrintSBankPurringKI(ByRef tmpAdoCon As ADODB.Connection, ByRef objReminderItem As clsReminderItem)
        Dim rptDelKi As rptSPurring_KI = New rptSPurring_KI(True)
        On Error Resume Next
        Dim tmpOCRRef As String = ""
        Dim tmpOCR As String = ""
        Dim tmpRs As ADODB.Recordset
        tmpRs = New ADODB.Recordset

        If tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        ' prnFaktId takes the reminder's ID. Only positive ids are printed; zero or negative shows
        ' message 4008.
        prnFaktId = objReminderItem.ID 'viktig!
        If prnFaktId > 0 Then
            With rptDelKi
                .txtCompany.Text = GetFSkattesedelText()

                ' Loads the heading (Overskrift) and body text (Tekst) for the reminder status
                ' from GenerateReportTextQuery.
                tmpRs.Open(GenerateReportTextQuery(objReminderItem.Status, objWkr), AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                Dim tmpDataSource As OPUS.Data.Main.ICustomerSimple
                ' For the taken reminder and the first reminder, the due date is today's OLE
                ' serial plus objWkr.DaysReminder days, and the invoice date is today. For
                ' example, DaysReminder 10 gives a due date ten days from today. The second
                ' reminder reuses the item's own due and invoice dates.
                Select Case objReminderItem.Status
                    Case TypeAvRykk.PurringTatt 'Purring
                        .lblHeader.Text = tmpRs.Fields("Overskrift").Value
                        .Forfallsdato.Text = VB6.Format(Date.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(Today, "Short Date")
                    Case TypeAvRykk.FrstePurr 'forste purring
                        Select Case objNet.Utg1
                            Case 6
                                ' With Utg1 = 6, the queried heading is used only for KI; other
                                ' setups take resource 2725.
                                If OpusGlobal.Instance().IsKI() Then
                                    .lblHeader.Text = tmpRs.Fields("Overskrift").Value
                                Else
                                    .lblHeader.Text = LoadResString(2725)
                                End If
                            Case Else
                                .lblHeader.Text = tmpRs.Fields("Overskrift").Value
                        End Select

                        .Forfallsdato.Text = VB6.Format(Date.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(Today, "Short Date")
                    Case TypeAvRykk.AndrePurr 'andre purring
                        .lblHeader.Text = tmpRs.Fields("Overskrift").Value
                        .Forfallsdato.Text = objReminderItem.DueDate
                        .FakturaDato.Text = VB6.Format(objReminderItem.InvoiceDate, "Short Date")
                End Select
                .Tekst.Text = DataKonv.IkkeNull(tmpRs.Fields("Tekst").Value)

                ' Sender details come from the active business, and the print worker is set up for
                ' the reminder's business and location.
                Call WkrPrint.IniWorker(objReminderItem.BID, objReminderItem.RID)
                .lblBusinessName.Text = OpusGlobal.Instance().ActiveBusiness.CompanyName
                .lblBusinessAddress1.Text = OpusGlobal.Instance().ActiveBusiness.Address1
                .lblBusinessAddress2.Text = OpusGlobal.Instance().ActiveBusiness.Address2
                .lblBusinessPostalCode.Text = OpusGlobal.Instance().ActiveBusiness.PostalCode
                .lblBusinessCity.Text = OpusGlobal.Instance().ActiveBusiness.City
                .lblBusinessPhone.Text = OpusGlobal.Instance().ActiveBusiness.PhoneHome

                'For å hindre dobbeltvisning av ByrerNavn
                .txtCompany.Text = GetFSkattesedelText()

                .tmpADOCon = tmpAdoCon
                tmpDataSource = PasVelgSimple(objReminderItem.PID).DataSimple

                ' The recipient fields are filled only when the customer has a nonzero ActorID.
                If tmpDataSource.ActorID Then
                    .Pasientnr.Text = tmpDataSource.CustomerNumber
                    .txtPatientName.Text = tmpDataSource.DisplayedName
                    .txtPatientAddress1.Text = tmpDataSource.Address1
                    .txtPatientAddress2.Text = tmpDataSource.Address2
                    .txtPatientPostalCode.Text = DataKonv.settPostNr(tmpDataSource.PostalCode)
                    .txtPatientCity.Text = tmpDataSource.City
                    ' - factura al betalende si es’ menor, se arma fromato distinto y se pone cambia a padre, si no, direcci’n de pago

                    If tmpDataSource.EconomicResp_ID = 0 Then 'se paga a si mismo
                        ' A customer is a minor when birth date plus 18 years is after today. For
                        ' example, someone born 17 years ago reaches 18 next year, so they count
                        ' as a minor.
                        If CDate(DateAdd(DateInterval.Year, 18, tmpDataSource.BirthDate)) > Today Then

                            If .txtPatientAddress2.Text = "" Then
                                .strName = ProjectResources.rpt_TextToParentOf
                                .strAddress1 = .txtPatientName.Text
                                .strAddress2 = .txtPatientAddress1.Text
                            Else
                                'Se setean valores que se asignan las labels
                                .strName = ProjectResources.rpt_TextToParentOf + .txtPatientName.Text
                                .strAddress1 = .txtPatientAddress1.Text
                                .strAddress2 = .txtPatientAddress2.Text
                            End If
                        Else
                            .strName = .txtPatientName.Text
                            .strAddress1 = .txtPatientAddress1.Text
                            .strAddress2 = .txtPatientAddress2.Text
                        End If

                        .strPostalcode = .txtPatientPostalCode.Text
                        .strCity = .txtPatientCity.Text

                    Else 'se paga a tuteurs
                        Dim tmpTmpDataSource As OPUS.Data.Main.IPatientSimple
                        tmpTmpDataSource = tmpDataSource
                        If tmpDataSource.EconomicResp_ID = tmpTmpDataSource.Guardian1ActorID Then
                            .strName = tmpTmpDataSource.Guardian1DisplayedName
                            .strAddress1 = ""
                            .strAddress2 = tmpTmpDataSource.Guardian1Address1
                            .strPostalcode = DataKonv.settPostNr(tmpTmpDataSource.Guardian1PostalCode)
                            .strCity = tmpTmpDataSource.Guardian1City
                        Else
                            .strName = tmpTmpDataSource.Guardian2DisplayedName
                            .strAddress1 = ""
                            .strAddress2 = tmpTmpDataSource.Guardian2Address1
                            .strPostalcode = DataKonv.settPostNr(tmpTmpDataSource.Guardian2PostalCode)
                            .strCity = tmpTmpDataSource.Guardian2City
                        End If
                    End If
                End If

                .strInvoiceNumber = objReminderItem.FaktNoName

                If WkrPrint.UseOCR Then
                    ' The OCR reference comes from the invoice number, not the reminder ID. The
                    ' result is written back to objReminderItem.OCR rather than saved here.
                    Dim id As Integer = objReminderItem.FaktNo
                    tmpOCRRef = MakeNoX(id)
                    tmpOCR = CType(DataKonv.IkkeNull(objReminderItem.OCR), String) 'trnget ikke kolle returverdi?
                    If Len(tmpOCR) = 0 Then
                        tmpOCR = MakeOCR(tmpOCR, WkrPrint.OCRID, objReminderItem.FaktNoName + tmpOCRRef, tmpDataSource.BirthDate, CStr(tmpDataSource.CustomerNumber), tmpDataSource.ActorID)
                    Else
                        tmpOCR = MakeOCR(tmpOCR, WkrPrint.OCRID, objReminderItem.FaktNoName + tmpOCRRef, tmpDataSource.BirthDate, CStr(tmpDataSource.CustomerNumber), tmpDataSource.ActorID)
                    End If
                    .strOCRRef = tmpOCR
                    objReminderItem.OCR = tmpOCR
                End If

                ' The report's invoice and interest dates copy the texts already shown, so they
                ' match what each status case set.
                .strInvoiceDate = .FakturaDato.Text
                .strInterestDate = .Forfallsdato.Text

                If objNet.Utg1 = 4 Then 'vet_klinikken
                    .lblPasientnr.Text = "Kundnummer:"
                End If
                ' The reminder item is handed to the report together with the connection set
                ' above.
                .objReminderItem = objReminderItem
            End With
            If tmpRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
                Call tmpRs.Close()
            End If
            tmpRs = Nothing
            ' The wait cursor is reset before the print prompt opens, and prnFaktId is cleared
            ' afterwards.
            Cursor.Current = Cursors.Default
            PrintUI.PrintReport(rptDelKi, PrintType.Prompt)
            prnFaktId = 0
            rptDelKi = Nothing
        Else
            Cursor.Current = Cursors.Default
            UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub

End Module
