' Prints a reminder letter for one reminder item by filling an rptSPurring report and passing it
' to PrintUI.PrintReport. The heading and body text come from rptTekster through the query built
' by GenerateReportTextQuery. The due and invoice dates depend on the item's Status. The sender
' lines and logo come from WkrPrint, and the recipient address comes from the customer or a
' guardian. The module-level prnFaktId holds the item's ID while the report is built and printed,
' and is set back to 0 afterwards. When the connection argument is Nothing, it is replaced by the
' shared AdoCon, which the caller then sees because it is passed ByRef.
Imports OPUS.Rome.Service
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.Data
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modFaktura

#Region " Statistikk utskrifter "
    '--------------------------------------------------
    'Purpose:   Forholder seg til utskrivning av forskjellige
    '           typer purringer for Sthlm bank.
    'Arguments: tmpAdoCon  en referanse til en connection slik at den kan
    '                tilegnes og benyttes utenfor modulen.
    '           objReminderItem  den aktuelle purringen.
    '
    'Returns:   none.
    '--------------------------------------------------
    Private Sub PrintSBankPurring(ByRef tmpAdoCon As ADODB.Connection, ByRef objReminderItem As clsReminderItem)

        Dim objReport As Object = New rptSPurring(True)

        ' From here on, a runtime error does not stop the method; execution simply continues with
        ' the next statement.
        On Error Resume Next

        Dim NoX As String = ""
        Dim OCR As String = ""

        Dim DataSet As New ADODB.Recordset

        If tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        prnFaktId = objReminderItem.ID

        ' An ID of zero or less counts as no reminder, so the user gets an information message
        ' instead of a report.
        If prnFaktId > 0 Then
            With objReport

                DataSet.Open(GenerateReportTextQuery(objReminderItem.Status, objWkr), AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                'Add data to the report header
                Dim HeaderIsValid As Boolean = Not DataSet.EOF
                ' The database heading is applied only when a Status case sets ShowHeader. For
                ' Status 2 with Utg1 equal to 6, the label gets a resource string instead, which
                ' the database heading does not overwrite.
                Dim ShowHeader As Boolean = False

                Select Case objReminderItem.Status
                    Case 1
                        ShowHeader = True
                        ' The due date is today plus DaysReminder days, added as OLE Automation
                        ' date numbers. For example, DaysReminder = 14 gives a due date 14 days
                        ' after today, shown as a short date.
                        .Forfallsdato.Text = VB6.Format(Date.FromOADate(Date.Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(Date.Today, "Short Date")

                    Case 2
                        Select Case objNet.Utg1
                            Case 6
                                .lblHeader.Text = LoadResString(2725) 'Purring
                            Case Else
                                ShowHeader = True
                        End Select
                        .Forfallsdato.Text = VB6.Format(Date.FromOADate(Today.ToOADate + objWkr.DaysReminder), "Short Date")
                        .FakturaDato.Text = VB6.Format(Today, "Short Date")

                    Case 3
                        ShowHeader = True
                        ' For Status 3, both dates come from the reminder item itself rather than
                        ' from today. DueDate is assigned without formatting.
                        .Forfallsdato.Text = objReminderItem.DueDate
                        .FakturaDato.Text = VB6.Format(objReminderItem.InvoiceDate, "Short Date")
                End Select

                ' When no rptTekster row matched, the heading and body keep whatever text the
                ' report already holds.
                If HeaderIsValid Then
                    If ShowHeader Then
                        .lblHeader.Text = DataSet.Fields("Overskrift").Value
                    End If
                    .Tekst.Text = DataKonv.IkkeNull(DataSet.Fields("Tekst").Value)
                End If
                DataSet.Close()

                WkrPrint.IniWorker(objReminderItem.BID, objReminderItem.RID)

                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)

                .txtCompany.Text = GetFSkattesedelText()

                .tmpADOCon = tmpAdoCon

                If Not WkrPrint.LogoType Is Nothing Then
                    .Logo.Image = WkrPrint.LogoType
                End If

                Dim pasientSimple As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(objReminderItem.PID).DataSimple

                ' The address block is filled only when ActorID is non-zero. Otherwise the
                ' recipient fields are left unset.
                If pasientSimple.ActorID Then
                    .Pasientnr.Text = pasientSimple.CustomerNumber
                    .PNavn.Text = pasientSimple.DisplayedName
                    If .PNavn.Text = "" Then .PNavn.Text = pasientSimple.FirstName & " " & pasientSimple.LastName
                    .PAdr1.Text = pasientSimple.Address1
                    .PAdr2.Text = pasientSimple.Address2
                    .PPost.Text = DataKonv.settPostNr(pasientSimple.PostalCode)
                    .PSted.Text = pasientSimple.City

                    ' With no economically responsible actor, the letter goes to the customer.
                    ' Otherwise it goes to guardian 1 when that guardian's ID matches
                    ' EconomicResp_ID, and to guardian 2 for any other ID.
                    If pasientSimple.EconomicResp_ID = 0 Then
                        ' Hvis pasienten er under 18 år, adresseres brevet til foresatte av pasienten,
                        ' ellers til pasienten selv.

                        If DateAdd(DateInterval.Year, 18, pasientSimple.BirthDate) > Today Then
                            ' For a customer under 18 with no second address line, the 'parent of'
                            ' text fills the name line, and the name and first address each move
                            ' down one line. This keeps the block at three lines.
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

                        ' The guardian data is read through IPatientSimple. The guardian's address
                        ' goes into strAddress2, and strAddress1 is left empty.
                        Dim pasient As OPUS.Data.Main.IPatientSimple = CType(pasientSimple, OPUS.Data.Main.IPatientSimple)

                        If pasientSimple.EconomicResp_ID = pasient.Guardian1ActorID Then
                            .strName = pasient.Guardian1DisplayedName
                            .strAddress1 = ""
                            .strAddress2 = pasient.Guardian1Address1
                            .strPostalcode = DataKonv.settPostNr(pasient.Guardian1PostalCode)
                            .strCity = pasient.Guardian1City
                        Else
                            .strName = pasient.Guardian2DisplayedName
                            .strAddress1 = ""
                            .strAddress2 = pasient.Guardian2Address1
                            .strPostalcode = DataKonv.settPostNr(pasient.Guardian2PostalCode)
                            .strCity = pasient.Guardian2City
                        End If

                    End If
                End If

                .strInvoiceNumber = objReminderItem.FaktNoName

                ' The reference is built by MakeOCR from the stored OCR, the OCR id, the invoice
                ' name followed by MakeNoX's result, the birth date, the customer number and the
                ' actor ID. It is written back to objReminderItem.OCR, so the caller's item keeps
                ' it.
                If WkrPrint.UseOCR Then
                    NoX = MakeNoX(objReminderItem.FaktNo)
                    OCR = DataKonv.IkkeNull(objReminderItem.OCR)
                    If Len(OCR) = 0 Then
                        OCR = MakeOCR(OCR, WkrPrint.OCRID, objReminderItem.FaktNoName & NoX, pasientSimple.BirthDate, pasientSimple.CustomerNumber, pasientSimple.ActorID)
                    Else
                        OCR = MakeOCR(OCR, WkrPrint.OCRID, objReminderItem.FaktNoName & NoX, pasientSimple.BirthDate, pasientSimple.CustomerNumber, pasientSimple.ActorID)
                    End If

                    .strOCRRef = OCR
                    objReminderItem.OCR = OCR
                End If

                ' The report reads these fields, so the displayed dates are copied into them;
                ' strInterestDate receives the due date.
                .strInvoiceDate = .FakturaDato.Text
                .strInterestDate = .Forfallsdato.Text

                If objNet.Utg1 = 4 Then
                    .lblPasientnr.Text = "Kundnummer:"
                End If

                .objReminderItem = objReminderItem

                Cursor.Current = Cursors.Default
                ' prnFaktId is set back to 0 only after PrintReport returns, so it still holds the
                ' item's ID while the report prints.
                PrintUI.PrintReport(objReport, PrintType.Reminder)

                'Resets the prnFaktId
                prnFaktId = 0
            End With
            objReport = Nothing
        Else
            Cursor.Current = Cursors.Default
            UserMessage.ShowInformation(LoadResString(4008))
        End If

    End Sub

    ''' <summary>
    ''' Builds the SQL text for the rptTekster rows of the given Type. Rows for the worker's own RID
    ''' are chosen when UseCompanySpecificReportTexts is set, or when MinorType is Veterinærapp and
    ''' OpusLang is 0. Otherwise the shared rows with RID = 0 are chosen. For example, type 2 with
    ''' RID 7 gives "SELECT * FROM rptTekster WHERE Type=2 AND RID=7".
    ''' </summary>
    Private Function GenerateReportTextQuery(queryType As Integer, selectedBusiness As Worker) As Object
        Dim strCriteria As Object

        If selectedBusiness.UseCompanySpecificReportTexts OrElse (OPUS.Global.OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.Veterinærapp AndAlso OpusLang = 0) Then
            strCriteria = String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID)
        Else
            strCriteria = String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType)
        End If

        Return strCriteria

    End Function

#End Region

End Module
