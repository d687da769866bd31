' Prints Swedish partial, final and patient-copy invoices and full invoices for the invoice held
' in the module-level prnFaktId, which callers set before calling; the PrintSFaktura overload sets
' it from its argument. The KI variants pass the ID to their report classes, which load the data,
' and then fill the header, company text and recipient. PrintSDelfaktura reads the Betaling row
' itself and sets up the WkrPrint worker for the treater. It then works out the header, recipient,
' invoice and due dates and OCR reference before printing. Recipient lines come from
' AddressHistory, which supplies patient and invoice addresses and whether a guardian or a minor
' applies. PrintSDelfaktura clears prnFaktId after printing and AKontoBelop on exit, so those
' values last for one call.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.Data.Main
Imports System.Globalization.CultureInfo
Imports OPUS.BusinessLogic.DA
Imports System.Data.SqlClient
Imports log4net
Imports OPUS.Utils

Partial Public Module modFaktura


    Public Sub PrintSDelFakturaKI(ByRef FType As Short, ByRef bShowSSN As Boolean, ByRef isCopy As Boolean)

        ' The report gets the invoice ID and copy flag and loads its own data in SetData; the
        ' assignments below then set the header, visibility and recipient lines.
        Dim sDelFaktura As New rptSDelfaktura_KI(prnFaktId, isCopy)
        sDelFaktura.SetData()
        With sDelFaktura

            .txtCompany.Text = GetFSkattesedelText

            ' FType 1 to 3 select the partial, final (resource 7073) or patient-copy (resource 33)
            ' header; 4 to 6 use the same headers and also show the copy label. Any other value
            ' leaves the header as the report set it.
            Select Case FType
                Case 1
                    .header.Text = "Delfaktura"
                Case 2
                    .header.Text = LoadResString(7073)
                Case 3
                    .header.Text = LoadResString(33)
                Case 4 'Utskrift av Del faktura Kopia
                    .header.Text = "Delfaktura"
                    .lblCopy.Visible = True
                Case 5 'Utskrift av Del faktura slut Kopia
                    .header.Text = LoadResString(7073)
                    .lblCopy.Visible = True
                Case 6 'Utskrift av Del faktura Patient Kopia
                    .header.Text = LoadResString(33)
                    .lblCopy.Visible = True
            End Select

            If bShowSSN = False Then
                .txtPatientPersonalNo.Visible = False
                .lblPatientPersonalNumber.Visible = False
            Else
                .txtPatientPersonalNo.Visible = True
                .lblPatientPersonalNumber.Visible = True
            End If

            ' The patient is looked up by the patientID the report exposes after SetData.
            Dim Patient As ICustomerSimple = PasVelgSimple(.patientID).DataSimple
            Dim InvPatient As IPatientSimple = Patient
            ' Assumes the Betaling row for prnFaktId exists, since its Dato is read from the first
            ' row.
            Dim rec As DataSet = DatabaseFactory.ExecuteDataSet("Select * from betaling where ID = " & prnFaktId)

            Dim invoiceDate As Nullable(Of DateTime)
            ' When the copy label is showing, AddressHistory is built with no date; otherwise it
            ' gets the invoice's Dato.
            If .lblCopy.Visible Then
                invoiceDate = Nothing
            Else
                invoiceDate = CType(rec.Tables(0).Rows(0).Item("Dato"), DateTime)
            End If

            Dim history As New AddressHistory(Patient, invoiceDate, AddressHistory.NameOrder.LastnameFirstname)

            ' The patient address set here is replaced by the lines that follow. Without the minor
            ' case below, the recipient is the invoice name, the invoice address lines, the
            ' invoice postal code and the invoice city.
            .strAddress1 = history.PatientAddress1
            .strAddress2 = history.PatientAddress2
            .strPostalcode = history.PatientPostalCode
            .strCity = history.PatientCity
            .strName = history.InvoiceRecipientName
            .strAddress1 = ""

            .strAddress2 = history.InvoiceAdress1
            .strPostalcode = history.InvoicePostalCode
            .strCity = history.InvoiceCity

            ' With or without a guardian, the name and both address lines come from the invoice
            ' side of the history.
            If history.HasGuardian Then
                .strName = history.InvoiceRecipientName
                .strAddress1 = history.InvoiceAdress1
                .strAddress2 = history.InvoiceAdress2
            Else
                .strName = history.InvoiceRecipientName
                .strAddress1 = history.InvoiceAdress1
                .strAddress2 = history.InvoiceAdress2
            End If

            ' Only a minor with no guardian is addressed to the parent. The parent-of text is put
            ' before the patient's name, and the patient's own address replaces the invoice
            ' address. Example: IsMinor True and HasGuardian False print the parent-of text and
            ' name over the patient's address.
            If history.IsMinor AndAlso Not history.HasGuardian Then
                .strName = ProjectResources.rpt_TextToParentOf & history.PatientName
                .strAddress1 = history.PatientAddress1
                .strAddress2 = history.PatientAddress2
                .strPostalcode = history.PatientPostalCode
                .strCity = history.PatientCity

            End If

        End With

        ' Partial invoices print with TYPE_7001; PrintSFakturaKI uses TYPE_7000.
        Call PrintReport(sDelFaktura, PrintType.TYPE_7001)

    End Sub


    ''' <summary>
    ''' OPUSCR-134, OPUSCR-2499 cases 4 to 6 for "Kopia av Delfaktura"	
    ''' </summary>	
    ''' <param name="FType"></param>	
    ''' <param name="bShowSSN"></param>	
    ''' <param name="isOriginal"></param>	
    ''' <remarks></remarks>	
    Public Sub PrintSDelfaktura(ByRef FType As Short, ByRef bShowSSN As Boolean, Optional ByVal isOriginal As Boolean = False)
        ' A failing statement below is skipped and execution goes on with the next one. A failed
        ' query or field read therefore leaves earlier values in place and does not stop the
        ' print.
        On Error Resume Next
        Dim ocrbetalning As String = ""
        Dim Bokf As String = ""
        Dim FullOCR8Digits As String = ""
        Dim strSQL As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim bFaktMain As Boolean
        Dim bStopp As Boolean
        Dim Pg As Boolean

        ' Without postgiro printing, the bank-giro variant does the whole job with the same
        ' arguments.
        If objWkr.UtsPG = False Then
            PrintSDelBankFaktura(FType, bShowSSN, isOriginal)
            Exit Sub
        End If

        ' Kept in the module field _isOriginal so it outlives this call.
        _isOriginal = isOriginal

        Dim rpt As New rptSDelfaktura(False)

        ' A non-zero AKontoBelop replaces the invoice ID with its numeric value. It is reset to 0
        ' at the end, so the override applies to one call.
        If AKontoBelop <> 0 Then
            prnFaktId = Val(AKontoBelop)
        End If

        Dim rsBett As ADODB.Recordset = Nothing
        ' An ID of 0 only shows message 4008. Positive and negative IDs both print, and each sign
        ' has its own branches further down.
        If prnFaktId <> 0 Then

            rsBett = New ADODB.Recordset
            rsBett.Open("SELECT NoX,[No],BID,PID,RID,PurreStatus,Forfall,ID,Dato,OCR,OriginalDueDate FROM Betaling WHERE ID=" & prnFaktId, AdoCon, 0, 1)
            If Not rsBett.EOF Then
                ' The worker is set up from the invoice's BID and RID, or from pubWID and pubCID
                ' when the row is missing. Its OCR setting, print lines and logo are read
                ' afterwards.
                WkrPrint.IniWorker(rsBett.Fields("BID").Value, rsBett.Fields("RID").Value)
            Else
                WkrPrint.IniWorker(pubWID, pubCID)
            End If
            If WkrPrint.UseOCR = True Then
                ' Dashes, dots and spaces are removed from the postgiro account before its length
                ' is checked. For example, 12-34.5 6 7 becomes 1234567: seven digits, which passes
                ' without a question.
                FullOCR8Digits = Replace(WkrPrint.PGkonto, "-", "")
                FullOCR8Digits = Replace(FullOCR8Digits, ".", "")
                FullOCR8Digits = Replace(FullOCR8Digits, " ", "")

                Select Case Len(FullOCR8Digits)
                    Case 7, 8
                    ' An empty or wrong-length account asks the user. Answering No sets bStopp,
                    ' which skips all printing, but the cleanup at the end still runs.
                    Case 0
                        If ShowQuestion("Postgirokonto är ej angett! Vill du fortsätta med utskriften?") = System.Windows.Forms.DialogResult.No Then
                            bStopp = True
                            Exit Select
                        End If
                    Case Else

                        If ShowQuestion("Det angivna postgirokontot är ej 7- eller 8-siffrigt! Vill du fortsätta med utskriften?") = System.Windows.Forms.DialogResult.No Then
                            bStopp = True
                            Exit Select
                        End If
                End Select
            End If
            If Not bStopp Then
                DelFakturaType = FType

                With rpt
                    'OPUSCR-134, OPUSCR-2499 cases 4 to 6 for "Kopia av Delfaktura"
                    Select Case DelFakturaType
                        Case 1  'Delfaktura
                            .lblHeader.Text = "Delfaktura"
                        Case 2  'Slutfaktura
                            .lblHeader.Text = LoadResString(7073)
                            ' Final invoices hide the invoice number and move the date label and
                            ' value down by 0.18 to fill the gap; case 5 does the same for its
                            ' copy.
                            .lblFakturanr.Visible = False
                            .Fakturanr.Visible = False
                            .lblFakturaDato.Top = .lblFakturaDato.Top + 0.18
                            .FakturaDato.Top = .FakturaDato.Top + 0.18
                        Case 3  'Patientkopie
                            .lblHeader.Text = LoadResString(33)
                        Case 4  'Delfakura Kopia
                            .lblHeader.Text = "Delfaktura"
                            .lKopia.Visible = True
                        Case 5  'Slutfakura Kopia
                            .lblHeader.Text = LoadResString(7073)
                            .lKopia.Visible = True
                            .lblFakturanr.Visible = False
                            .Fakturanr.Visible = False
                            .lblFakturaDato.Top = .lblFakturaDato.Top + 0.18
                            .FakturaDato.Top = .FakturaDato.Top + 0.18
                        Case 6  'Patient Kopia
                            .lblHeader.Text = LoadResString(33)
                            .lKopia.Visible = True
                    End Select

                    ' The term number NoX is shown only for a positive ID whose row holds a
                    ' non-zero NoX.
                    If rsBett.EOF = False Then
                        If IkkeNullTall(rsBett.Fields("NoX").Value) <> 0 Then
                            If prnFaktId > 0 Then
                                .lblTermin.Visible = True
                                .Termin.Text = CStr(rsBett.Fields("NoX").Value)
                            End If
                        End If
                    End If

                    ' The five letterhead lines come from the worker set up above.
                    .C1.Text = WkrPrint.PrintLine_Renamed(1)
                    .C2.Text = WkrPrint.PrintLine_Renamed(2)
                    .C3.Text = WkrPrint.PrintLine_Renamed(3)
                    .C4.Text = WkrPrint.PrintLine_Renamed(4)
                    .C5.Text = WkrPrint.PrintLine_Renamed(5)
                    .txtCompany.Text = GetFSkattesedelText()

                    If Not WkrPrint.LogoType Is Nothing Then
                        .Logo.Image = WkrPrint.LogoType
                    End If

                    If rsBett.EOF = False Then
                        prnDelFaktID = rsBett.Fields("ID").Value
                    End If

                    Dim Patient As ICustomerSimple = Nothing

                    ' A positive ID takes the patient from the invoice row and shows its invoice
                    ' number; any other ID uses the selected patient GLBPID.
                    If prnFaktId > 0 Then
                        Patient = PasVelgSimple(rsBett.Fields("PID").Value).DataSimple
                        .Fakturanr.Text = FinnFakturanr(prnFaktId)
                    Else
                        Patient = PasVelgSimple(GLBPID).DataSimple
                    End If


                    ' An ActorID of 0 leaves the SSN and name fields unset.
                    If Patient.ActorID <> 0 Then
                        If bShowSSN Then
                            .lblSSN.Visible = True
                            .lblSSNData.Visible = True
                            .lblSSNData.Text = PASIENT.CreatePersonalNumber(Patient.BirthDate, Patient.PasPersNr, False, True)
                        End If
                        .Pasientnr.Text = Patient.CustomerNumber
                        .PNavn.Text = Patient.DisplayedName
                        ' The printed name is the first name, a space, then the last name.
                        .PNavn.Text = Patient.FirstName & " " & Patient.LastName
                    End If
                    Dim BehDato As Date = CType(rsBett.Fields("Dato").Value, Date)

                    Dim InvPatient As IPatientSimple = Patient


                    Dim rec As New DataSet

                    Dim invoiceDate As Nullable(Of DateTime) = Nothing

                    ' Only an original passes its invoice date to AddressHistory; reprints and
                    ' copies pass Nothing.
                    If isOriginal Then
                        invoiceDate = CType(rsBett.Fields("Dato").Value, DateTime)
                    End If

                    Dim history As New AddressHistory(Patient, invoiceDate, AddressHistory.NameOrder.LastnameFirstname)

                    .Pasientnr.Text = Patient.CustomerNumber
                    ' PrintPatientDetails gets the same history that is used for the recipient
                    ' lines below.
                    PrintPatientDetails(rpt, history)
                    .strName = history.InvoiceRecipientName
                    .strAddress1 = ""

                    .strAddress2 = history.InvoiceAdress1
                    .strPostalcode = history.InvoicePostalCode
                    .strCity = history.InvoiceCity

                    ' Pg is set only when there is no guardian, so a minor with a guardian keeps
                    ' the invoice address.
                    If history.HasGuardian Then
                        .strName = history.InvoiceRecipientName
                        .strAddress1 = history.InvoiceAdress1
                        .strAddress2 = history.InvoiceAdress2
                    Else
                        .strName = history.InvoiceRecipientName
                        .strAddress1 = history.InvoiceAdress1
                        .strAddress2 = history.InvoiceAdress2

                        Pg = history.IsMinor
                    End If

                    If Pg Then
                        If history.PatientAddress2 = "" Then
                            .strName = ProjectResources.rpt_TextToParentOf
                            .strAddress1 = history.PatientName
                            .strAddress2 = history.PatientAddress1
                            .strPostalcode = history.PatientPostalCode
                            .strCity = history.PatientCity
                        Else
                            .strName = ProjectResources.rpt_TextToParentOf & history.PatientName
                            .strAddress1 = history.PatientAddress1
                            .strAddress2 = history.PatientAddress2
                            .strPostalcode = history.PatientPostalCode
                            .strCity = history.PatientCity
                        End If
                    End If
                    Dim fDate As Date = rsBett.Fields("Dato").Value
                    Dim fDueDate As Date = rsBett.Fields("Forfall").Value
                    ' An original uses the stored OriginalDueDate. Otherwise types 1, 3, 4 and 6
                    ' keep Forfall, while final invoices (2 and 5) fall due DgForfall days after
                    ' Dato and are dated today.
                    If isOriginal Then
                        fDueDate = rsBett.Fields("OriginalDueDate").Value
                    Else
                        If DelFakturaType = 1 Or DelFakturaType = 3 Or DelFakturaType = 4 Or DelFakturaType = 6 Then 'Delfaktura, Patientkopie
                            fDueDate = rsBett.Fields("Forfall").Value
                        Else 'Slutfaktura (fDueDate)
                            ' The due date is based on the stored Dato, so it must be worked out
                            ' before fDate becomes today. Example: Dato 1 March and DgForfall 30
                            ' give 31 March.
                            fDueDate = fDate.AddDays(objWkr.DgForfall)
                            fDate = Date.Today
                        End If
                    End If


                    If .FakturaDato.Text = "" Then
                        .FakturaDato.Text = fDate.ToShortDateString
                    End If
                    ' For positive and negative IDs these values are set again further down.
                    .strInvoiceDate = fDate.ToShortDateString
                    .strInterestDate = fDueDate.ToShortDateString

                    .Forfallsdato.Text = fDueDate.ToShortDateString
                    .FakturaDato.Text = fDate.ToShortDateString
                    ' Looks for Kode 22000 journal lines whose RefTBID points at this invoice's
                    ' own Kode 22000 line. Any match marks it as a main invoice, which skips the
                    ' OCR reference below.
                    strSQL = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"

                    rsData = New ADODB.Recordset
                    rsData.Open(strSQL, AdoCon, 0, 1)

                    If rsData.EOF = False Then
                        bFaktMain = True
                    End If

                    ' For a positive ID, the due date is printed only when its year is after 1980.
                    ' For a negative ID it comes from _dueDate when AKontoBelop is set, else today
                    ' plus DgForfall days. An ID that fits neither case keeps the value set above.
                    If prnFaktId > 0 And fDueDate.Year > 1980 Then
                        .Forfallsdato.Text = fDueDate
                    ElseIf prnFaktId < 0 Then
                        If AKontoBelop <> 0 Then
                            .Forfallsdato.Text = _dueDate.ToShortDateString
                        Else
                            .Forfallsdato.Text = Format(Microsoft.VisualBasic.DateAdd(DateInterval.Day, objWkr.DgForfall, Microsoft.VisualBasic.Now), "Short Date")
                        End If
                    End If

                    rsData.Close()
                    rsData = Nothing
                    If WkrPrint.UseOCR = True Then '######## OCR/Bankgiro ########
                        'OCR
                        If bFaktMain = False Then
                            ' Bokf is added to the end of the invoice number text, and the result
                            ' is passed to MakeOCR.
                            Bokf = MakeNoX(prnFaktId)
                            If rsBett.EOF = False Then
                                ocrbetalning = IkkeNull(rsBett.Fields("OCR").Value)
                            Else
                                ocrbetalning = ""
                            End If
                            ' A stored OCR reference is passed back through MakeOCR. A missing one
                            ' is generated and saved with SaveOCR, so later prints of this invoice
                            ' start from the stored value.
                            If Len(ocrbetalning) = 0 Then
                                ocrbetalning = MakeOCR(ocrbetalning, WkrPrint.OCRID, (.Fakturanr.Text & Bokf), Patient.BirthDate, Patient.CustomerNumber, Patient.ActorID)
                                SaveOCR(prnFaktId, ocrbetalning)
                            Else
                                ocrbetalning = MakeOCR(ocrbetalning, WkrPrint.OCRID, (.Fakturanr.Text & Bokf), Patient.BirthDate, Patient.CustomerNumber, Patient.ActorID)
                            End If

                            .strOCRRef = ocrbetalning
                        End If
                    End If
                    .bMainInvoice = bFaktMain

                    ' A positive ID prints the stored Dato as the invoice date, replacing the
                    ' today date a final invoice put in strInvoiceDate. A negative ID hides the
                    ' invoice number and uses today's date.
                    If prnFaktId > 0 Then
                        .strInvoiceDate = Format(rsBett.Fields("Dato").Value, "Short Date")
                        .strInterestDate = fDueDate.ToShortDateString
                    ElseIf prnFaktId < 0 Then
                        .bInvoiceNumberVisible = False
                        .strInvoiceDate = Format(Now, "Short Date")
                        If AKontoBelop <> 0 Then
                            .strInterestDate = _dueDate.ToShortDateString
                        Else
                            .strInterestDate = Format(Microsoft.VisualBasic.DateAdd(DateInterval.Day, objWkr.DgForfall, Microsoft.VisualBasic.Now), "Short Date")
                        End If
                    End If
                    If rsBett.EOF = False Then
                        ' The text is chosen by the invoice's reminder status, PurreStatus.
                        .Tekst.Text = FinnTekst(rsBett.Fields("PurreStatus").Value)
                    End If
                    Call PrintReport(rpt, PrintType.TYPE_7001)
                    rpt = Nothing
                    ' The invoice ID is cleared only after a print, so a stopped print leaves it
                    ' set.
                    prnFaktId = 0
                End With
            End If
        Else
            ShowInformation(LoadResString(4008))
        End If
        ' Closes the invoice recordset if it is still open. This runs whether or not the print was
        ' stopped.
        If Not rsBett Is Nothing Then
            If rsBett.State <> 0 Then rsBett.Close()
            rsBett = Nothing
        End If
        AKontoBelop = 0
    End Sub


    Public Sub PrintSFakturaKI(ByRef Spes As Boolean, ByRef isCopy As Boolean, ByRef showSSN As Boolean, ByRef useBank As Boolean, Optional ByVal showTreater As Boolean = False)

        ' The report gets the bank, copy and SSN flags and the invoice ID; the treater flag is set
        ' on it afterwards.
        Dim sFaktura As New rptSFaktura_KI(useBank, isCopy, showSSN, prnFaktId)
        sFaktura.showTreater = showTreater

        ' Loads every journal line of the invoice except Kode 22000 entries, oldest first. The
        ' treater's DisplayedName is joined by license ID, and a line whose BID matches no
        ' employee still appears.
        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("Select ID, Dato, BehDato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID,Takst,TidsDebTid,UtskTekst,Tekst,Hon,Kode,RefHon, RefTB, FkHon, FkHon2,InsuranceSystem, DisplayedName, MaterialText From Journal left join Employee ON Journal.BID = Employee.EmployeeLicenseID Where Kode <> 22000 And FaktID=" & prnFaktId & " Order By Dato")

        ' Surface is filled for each row by JOURNAL1.Flater from the tooth number (null treated as
        ' 0) and the five surface flags FL1 to FL5.
        ds.Tables(0).Columns.Add("Surface")
        For Each row As DataRow In ds.Tables(0).Rows
            row("Surface") = JOURNAL1.Flater(DataKonv.IkkeNullTall(row("Tann")), row("FL1"), row("FL2"), row("FL3"), row("FL4"), row("FL5"), 0, 0)
        Next
        sFaktura.SetData(ds, "Table", isCopy)
        sFaktura.txtCompany.Text = GetFSkattesedelText
        Call PrintReport(sFaktura, PrintType.TYPE_7000)

    End Sub

    Public Sub PrintSFaktura(ByVal FaktID As Integer, ByRef Spes As Boolean, ByRef kopia As Boolean, ByRef bShowSSN As Boolean, ByRef bank As Boolean, Optional ByRef Behdato As Boolean = False)
        ' Sets the module-level invoice ID from the argument, then calls the overload that reads
        ' it, passing False as its last argument.
        prnFaktId = FaktID
        PrintSFaktura(Spes, kopia, bShowSSN, bank, Behdato, False)
    End Sub
End Module
