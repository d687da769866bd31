' Prints a payment reminder for one reminder item by filling an rptSPurring_KI report with header
' text, dates, business details, the recipient's address and, if enabled, an OCR reference, then
' passing it to PrintUI. WkrPrint is first initialised from the item's BID and RID, and when its
' UtsPG flag is false the whole job goes to PrintSBankPurringKI instead. Header and body text come
' from a recordset that GenerateReportTextQuery builds for the item's Status. The module-level
' prnFaktId holds the item's ID while the report prints and is reset to 0 afterwards. On Error
' Resume Next lets any failing step leave its fields empty while printing continues.
Option Strict Off
Option Explicit On

Imports ADODB
Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.Data
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Module modFaktura



    ''' <summary>
    ''' Both parameters are ByRef, so a missing connection is replaced by AdoCon in the caller's
    ''' variable, and the item's OCR value is written back when OCR is used.
    ''' </summary>
    Public Sub PrintSPurringKI(ByRef tmpAdoCon As Connection, ByRef objReminderItem As clsReminderItem)
        Dim rptSPurring As New rptSPurring_KI(True)
        On Error Resume Next
        Dim tmpFakturaNr As String = ""
        Dim tmpOCRNr As String = ""
        Dim clsPasVelg As OPUS.Data.Main.ICustomerSimple
        Dim rs As ADODB.Recordset = New ADODB.Recordset

        ' Must run before UtsPG, UseOCR and OCRID are read below, since those values come from the
        ' worker initialised here.
        WkrPrint.IniWorker(objReminderItem.BID, objReminderItem.RID)

        If Not WkrPrint.UtsPG Then
            PrintSBankPurringKI(tmpAdoCon, objReminderItem)
        Else
            If tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon

            prnFaktId = objReminderItem.ID

            ' An ID of zero or less skips printing and shows resource message 4008 instead.
            If prnFaktId > 0 Then           'Hvis faktura finnes i tabellen

                With rptSPurring
                    .txtCompany.Text = GetFSkattesedelText
                    ' The query depends on the reminder Status; its "Overskrift" and "tekst"
                    ' fields supply the header and body text.
                    rs.Open(modFaktura.GenerateReportTextQuery(objReminderItem.Status, objWkr), AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    'Generere rapportteksten ettr Purretypen
                    Select Case objReminderItem.Status

                        ' For statuses 1 and 2 the due date is today plus objWkr.DaysReminder,
                        ' added as OLE Automation date units where 1 unit is one day, so
                        ' DaysReminder = 14 gives a due date two weeks from today.
                        Case 1 ' Sommerferie

                            .lblHeader.Text = rs.Fields("Overskrift").Value
                            .Forfallsdato.Text = VB6.Format(System.DateTime.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")
                            .FakturaDato.Text = VB6.Format(Today, "Short Date")

                        Case 2
                            Select Case objNet.Utg1
                                ' When objNet.Utg1 is 6, resource string 2725 replaces the header
                                ' from the query.
                                Case 6 'VPS
                                    .lblHeader.Text = LoadResString(2725)
                                Case Else
                                    .lblHeader.Text = rs.Fields("Overskrift").Value
                            End Select
                            .Forfallsdato.Text = VB6.Format(System.DateTime.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")
                            .FakturaDato.Text = VB6.Format(Today, "Short Date")

                        ' Status 3 keeps the item's own due and invoice dates. Any other status
                        ' leaves the header and both dates unset.
                        Case 3
                            .lblHeader.Text = rs.Fields("Overskrift").Value
                            .Forfallsdato.Text = objReminderItem.DueDate
                            .FakturaDato.Text = VB6.Format(objReminderItem.InvoiceDate, "Short Date")


                    End Select

                    .Tekst.Text = DataKonv.IkkeNull(rs.Fields("tekst"))
                    rs.Close()

                    .lblBusinessName.Text = OpusGlobal.Instance.ActiveBusiness.CompanyName
                    .lblBusinessAddress1.Text = OpusGlobal.Instance.ActiveBusiness.Address1
                    .lblBusinessAddress2.Text = OpusGlobal.Instance.ActiveBusiness.Address2
                    .lblBusinessPostalCode.Text = OpusGlobal.Instance.ActiveBusiness.PostalCode
                    .lblBusinessCity.Text = OpusGlobal.Instance.ActiveBusiness.City
                    .lblBusinessPhone.Text = OpusGlobal.Instance.ActiveBusiness.PhoneHome
                    .txtCompany.Text = GetFSkattesedelText

                    .tmpADOCon = tmpAdoCon

                    clsPasVelg = PasVelgSimple(objReminderItem.PID).DataSimple


                    ' With Option Strict Off the ActorID number is tested as a Boolean, so only a
                    ' nonzero ID fills the patient and recipient fields.
                    If clsPasVelg.ActorID Then   ' Hvis pasienten er i basen
                        .Pasientnr.Text = clsPasVelg.CustomerNumber
                        .txtPatientName.Text = clsPasVelg.DisplayedName
                        .txtPatientAddress1.Text = clsPasVelg.Address1
                        .txtPatientAddress2.Text = clsPasVelg.Address2
                        .txtPatientPostalCode.Text = DataKonv.settPostNr(clsPasVelg.PostalCode)
                        .txtPatientCity.Text = clsPasVelg.City

                        ' With no economic responsible party set, the patient is the recipient.
                        ' Adding 18 years to the birth date and comparing with today flags minors:
                        ' someone born 17 years ago gets a date one year ahead, so the letter goes
                        ' to the parents.
                        If clsPasVelg.EconomicResp_ID = 0 Then
                            If DateAdd(Microsoft.VisualBasic.DateInterval.Year, 18, clsPasVelg.BirthDate) > Today Then
                                ' With no second address line, the "to parents of" text gets a
                                ' line of its own and the name and first address line move down
                                ' one slot.
                                If .txtPatientAddress2.Text = "" Then
                                    .strName = ProjectResources.rpt_TextToParentOf            '  Til foreldre til
                                    .strAddress1 = .txtPatientName.Text
                                    .strAddress2 = .txtPatientAddress1.Text
                                Else
                                    .strName = ProjectResources.rpt_TextToParentOf & .txtPatientName.Text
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
                        Else
                            ' The cast assumes the customer object also implements IPatientSimple,
                            ' so the guardian fields can be read.
                            Dim clsPasPatient As OPUS.Data.Main.IPatientSimple = CType(clsPasVelg, OPUS.Data.Main.IPatientSimple)

                            ' Guardian 1 is used only on an ID match. Every other responsible ID
                            ' falls through to guardian 2, whose first address line goes into the
                            ' second address slot.
                            If clsPasVelg.EconomicResp_ID = clsPasPatient.Guardian1ActorID Then
                                .strName = clsPasPatient.Guardian1DisplayedName
                                .strAddress1 = ""
                                .strAddress2 = clsPasPatient.Guardian1Address1
                                .strPostalcode = DataKonv.settPostNr(clsPasPatient.Guardian1PostalCode)
                                .strCity = clsPasPatient.Guardian1City
                            Else
                                .strName = clsPasPatient.Guardian2DisplayedName
                                .strAddress1 = ""
                                .strAddress2 = clsPasPatient.Guardian2Address1
                                .strPostalcode = DataKonv.settPostNr(clsPasPatient.Guardian2PostalCode)
                                .strCity = clsPasPatient.Guardian2City
                            End If
                        End If


                    End If

                    .strInvoiceNumber = objReminderItem.FaktNoName

                    If WkrPrint.UseOCR Then
                        ' The invoice part of the OCR input is FaktNoName followed by
                        ' MakeNoX(FaktNo). Any OCR already on the item is passed to MakeOCR as its
                        ' first argument.
                        tmpFakturaNr = modFaktura.MakeNoX(objReminderItem.FaktNo)
                        tmpOCRNr = DataKonv.IkkeNull(objReminderItem.OCR)
                        If Len(tmpOCRNr) = 0 Then
                            tmpOCRNr = MakeOCR(tmpOCRNr, WkrPrint.OCRID, .strInvoiceNumber & tmpFakturaNr, clsPasVelg.BirthDate, clsPasVelg.CustomerNumber, clsPasVelg.ActorID)
                        Else
                            tmpOCRNr = MakeOCR(tmpOCRNr, WkrPrint.OCRID, .strInvoiceNumber & tmpFakturaNr, clsPasVelg.BirthDate, clsPasVelg.CustomerNumber, clsPasVelg.ActorID)
                        End If

                        objReminderItem.OCR = tmpOCRNr


                        .strOCRRef = tmpOCRNr
                    End If

                    ' Copied from the visible text boxes, so these fields match whatever dates the
                    ' Status branch set.
                    .strInvoiceDate = .FakturaDato.Text
                    .strInterestDate = .Forfallsdato.Text

                    .objReminderItem = objReminderItem

                    Cursor.Current = System.Windows.Forms.Cursors.Default

                    PrintUI.PrintReport(rptSPurring, PrintType.PurrePrint)

                    ' Cleared only after PrintReport returns, so prnFaktId holds the item ID for
                    ' the whole print.
                    prnFaktId = 0

                End With
                rptSPurring = Nothing

            Else        ' Fakturanr finnes ikke
                Cursor.Current = System.Windows.Forms.Cursors.Default
                UserMessage.ShowInformation((LoadResString(4008))) 'Purringsfakturan kunne ikke dannes!
            End If

        End If
    End Sub

End Module
