' Builds and prints a payment reminder for one reminder item. It loads a header and body text for
' the reminder's status from rptTekster, then fills in the dates, the business's sender lines and
' logo, the customer and billing address and an optional OCR reference. The finished report goes
' to the shared print routine. GenerateReportTextQuery decides whether texts are read for the
' business RID or from the shared RID 0 rows. The module-level prnFaktId holds the reminder ID
' while printing and returns to 0 afterwards. On Error Resume Next means a failing statement is
' skipped and printing continues.
Option Strict Off
Option Explicit On

Imports ActiveReports.Export.Pdf
Imports OPUS.Resources
Imports OPUS.BUS.ERecept
Imports OPUS.Kasse
Imports OPUS.Data.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura

    ''' <summary>
    ''' If tmpAdoCon is Nothing, it is replaced through ByRef by UpgradeSupport.AdoCon, so the
    ''' caller sees the change. The item's OCR property is also written back.
    ''' </summary>
    Private Sub PrintSBankPurring(ByRef tmpAdoCon As ADODB.Connection, ByRef objReminderItem As clsReminderItem)
        Dim Kvittering As Object
        Dim strOCR As String
        Dim tmpNr As String
        Dim FindText As Boolean
        Dim bOR As Boolean
        Dim rptDataSource As ICustomerSimple

        Kvittering = New rptSPurring(True)
        On Error Resume Next
        tmpNr = ""
        strOCR = ""

        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset
        If tmpAdoCon Is Nothing Then tmpAdoCon = UpgradeSupport.AdoCon

        prnFaktId = objReminderItem.ID
        ' An ID of 0 or less prints nothing and shows resource message 4008 instead.
        If prnFaktId > 0 Then
            With Kvittering
                ' Cursor type 3 and lock type 3 are ADO's static cursor and optimistic locking.
                rsTemp.Open(GenerateReportTextQuery(objReminderItem.Status, objWkr), AdoCon, 3, 3)
                ' With no matching text row, the header and body keep the report's own defaults.
                bOR = Not rsTemp.EOF
                FindText = False
                ' Statuses 1 and 2 set the due date to today plus objWkr.DaysReminder days, so
                ' with 14 days it falls two weeks ahead. Status 3 reuses the stored due and
                ' invoice dates. Any other status leaves the dates unset and FindText false.
                Select Case objReminderItem.Status
                    Case 1
                        FindText = True
                        .Forfallsdato.Text = VB6.Format(Date.FromOADate(Date.Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(Date.Today, "Short Date")

                    Case 2
                        ' When Utg1 is 6, the status-2 header comes from resource 2725 and the
                        ' database header is not applied over it.
                        Select Case objNet.Utg1
                            Case 6
                                .lblHeader.Text = LoadResString(2725)
                            Case Else
                                FindText = True
                        End Select
                        .Forfallsdato.Text = VB6.Format(Date.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(Today, "Short Date")

                    Case 3
                        FindText = True
                        .Forfallsdato.Text = objReminderItem.DueDate
                        .FakturaDato.Text = VB6.Format(objReminderItem.InvoiceDate, "Short Date")

                End Select
                If bOR Then
                    If FindText Then
                        .lblHeader.Text = rsTemp.Fields("Overskrift").Value
                    End If
                    '            Skriver ut teksten:
                    .Tekst.Text = IkkeNull(rsTemp.Fields("Tekst").Value)
                End If
                rsTemp.Close()
                ' The worker is set to this reminder's BID and RID before its five sender lines
                ' and logo are read.
                WkrPrint.IniWorker(objReminderItem.BID, objReminderItem.RID)
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)

                .txtCompany.Text = GetFSkattesedelText()

                .tmpADOCon = tmpAdoCon
                If Not WkrPrint.LogoType Is Nothing Then .Logo.Image = WkrPrint.LogoType

                rptDataSource = PasVelgSimple(objReminderItem.PID).DataSimple

                ' Customer and recipient fields are filled only when the customer data carries an
                ' actor ID.
                If rptDataSource.ActorID <> Nothing Then
                    .Pasientnr.Text = rptDataSource.CustomerNumber
                    .PNavn.Text = rptDataSource.DisplayedName
                    .PAdr1.Text = rptDataSource.Address1
                    .PAdr2.Text = rptDataSource.Address2
                    .PPost.Text = settPostNr(rptDataSource.PostalCode)
                    .PSted.Text = rptDataSource.City

                    ' Without an economic responsible, anyone whose birth date plus 18 years is
                    ' still after today is addressed via the parent text. If the second address
                    ' line is empty, the patient's name and first address shift down one line;
                    ' otherwise the name is appended to the parent text.
                    If rptDataSource.EconomicResp_ID = 0 Then
                        If DateAdd(DateInterval.Year, 18, rptDataSource.BirthDate) > Today Then
                            If .PAdr2.Text = "" Then
                                .strName = ProjectResources.rpt_TextToParentOf
                                .strAddress1 = .PNavn.Text
                                .strAddress2 = .PAdr1.Text
                            Else
                                .strName = ProjectResources.rpt_TextToParentOf & .PNavn.Text
                                .strAddress1 = .PAdr1.Text
                                .strAddress2 = .PAdr2.Text
                            End If
                        Else
                            .strName = .PNavn.Text
                            .strAddress1 = .PAdr1.Text
                            .strAddress2 = .PAdr2.Text
                        End If

                        .strPostalcode = .PPost.Text
                        .strCity = .PSted.Text
                    Else
                        ' With an economic responsible, the customer data is read as a patient.
                        ' Guardian 1 is chosen when its actor ID matches, otherwise guardian 2,
                        ' and the first address line is left blank.
                        Dim pasientSimple As IPatientSimple = rptDataSource
                        If rptDataSource.EconomicResp_ID = pasientSimple.Guardian1ActorID Then
                            .strName = pasientSimple.Guardian1DisplayedName
                            .strAddress1 = ""
                            .strAddress2 = pasientSimple.Guardian1Address1
                            .strPostalcode = settPostNr(pasientSimple.Guardian1PostalCode)
                            .strCity = pasientSimple.Guardian1City
                        Else
                            .strName = pasientSimple.Guardian2DisplayedName
                            .strAddress1 = ""
                            .strAddress2 = pasientSimple.Guardian2Address1
                            .strPostalcode = settPostNr(pasientSimple.Guardian2PostalCode)
                            .strCity = pasientSimple.Guardian2City
                        End If
                    End If

                End If

                .strInvoiceNumber = objReminderItem.FaktNoName

                If WkrPrint.UseOCR = True Then
                    ' The MakeNoX result is appended to FaktNoName to form the reference input.
                    ' MakeOCR is called with the stored OCR whether or not it is empty.
                    tmpNr = MakeNoX(objReminderItem.FaktNo)
                    strOCR = IkkeNull(objReminderItem.OCR)
                    If Len(strOCR) = 0 Then
                        strOCR = MakeOCR(strOCR, WkrPrint.OCRID, objReminderItem.FaktNoName & tmpNr, rptDataSource.BirthDate, rptDataSource.CustomerNumber, rptDataSource.ActorID)
                    Else
                        strOCR = MakeOCR(strOCR, WkrPrint.OCRID, objReminderItem.FaktNoName & tmpNr, rptDataSource.BirthDate, rptDataSource.CustomerNumber, rptDataSource.ActorID)
                    End If
                    .strOCRRef = strOCR
                    ' lagre OCR referansen
                    objReminderItem.OCR = strOCR
                End If

                ' Copied from the labels only after the status branch has set them.
                .strInvoiceDate = .FakturaDato.Text
                .strInterestDate = .Forfallsdato.Text

                ' Utg1 4 relabels the customer number field.
                If objNet.Utg1 = 4 Then .lblPasientnr.Text = "Kundnummer:"

                .objReminderItem = objReminderItem
                Cursor.Current = Cursors.Default
                OPUS.UI.General.PrintUI.PrintReport(Kvittering, OPUS.UI.General.PrintType.SPurringReport)
                ' Cleared so later code does not see this reminder as still printing.
                prnFaktId = 0
            End With
            Kvittering = Nothing
        Else
            Cursor.Current = Cursors.Default
            OPUS.UI.General.UserMessage.ShowInformation(LoadResString(4008))
        End If
    End Sub

    ''' <summary>
    ''' Returns the SQL as a string typed Object. And binds tighter than OrElse, so the RID filter
    ''' applies when company-specific texts are on, or when the application is OPUSKunde and the
    ''' language is Norwegian. For example, type 2 with RID 5 yields "Type=2 AND RID=5".
    ''' </summary>
    Private Function GenerateReportTextQuery(ByVal queryType As Integer, ByVal selectedBusiness As OPUS.Rome.Service.Worker) As Object
        If selectedBusiness.UseCompanySpecificReportTexts OrElse OPUS.[Global].OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.OPUSKunde AndAlso OpusLang = Languages.Norwegian Then
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID)
        Else
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType)
        End If
    End Function

End Module
