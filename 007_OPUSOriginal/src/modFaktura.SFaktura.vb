' PrintSFaktura (the Swedish invoice on rptSFaktura, read by prnFaktId). modFaktura.SwedishInvoices' PrintSFaktura(FaktID,
' ...) hands on to it, and the callers of this form (BetAvt, frmUtskriftFakturor, the interest invoice) call it; without
' it both bound to modFaktura.SwedishInvoices' wrapper, which then called itself without end.
Imports OPUS.UI.General
Imports System.Linq

Partial Public Module modFaktura

    ' The contact type it compares MainOpus.IsTypeOfContact's result (-32000, 1 or the actor's ActorType) with: no other
    ' code gives it a number, so it is new, the next value after ActorType's highest (63).
    Private Enum TypeOfContact
        DentalReferer = 64
    End Enum

    ''' <summary>
    ''' Prints the invoice whose Betaling.ID the caller has put in the module's prnFaktId. It reads
    ''' that row and sets up the clinic lines through WkrPrint for the row's BID and RID. It then
    ''' fills rptSFaktura with the recipient, due date and OCR, prints it, and sets prnFaktId back
    ''' to 0. kopia shows the copy label, skips the dated address history and picks the copy's
    ''' due-date rule; Behdato is only handed on to the report.
    ''' </summary>
    Public Sub PrintSFaktura(ByRef Spes As Boolean, ByRef kopia As Boolean, ByRef bShowSSN As Boolean, ByRef bank As Boolean, Optional ByRef Behdato As Boolean = False, Optional ByRef SkipCustomerHistory As Boolean = False)
        Dim rpt As New rptSFaktura(bank)
        Dim strOCRKid, strOCR, strQuerry As String
        Dim rsG, rsJ As ADODB.Recordset
        Dim blnNoPgkonto As Boolean


        ' A failing statement moves on to the next one, so the report can still be printed with
        ' some fields left unset.
        On Error Resume Next
        ' Shared flag read further down to choose between the original due date and a copy's due
        ' date.
        _isOriginal = Not kopia
        If Behdato Then rpt.bBehDato = True

        ' A zero or negative prnFaktId, or an ID with no Betaling row, ends with message 4008 and
        ' prints nothing.
        If prnFaktId > 0 Then
            rsG = New ADODB.Recordset
            rsG.Open("Select * from betaling where ID = " & prnFaktId, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            If rsG.EOF Then
                UserMessage.ShowInformation(LoadResString(4008))
            Else
                WkrPrint.IniWorker(rsG.Fields("BID").Value, rsG.Fields("RID").Value)
                If WkrPrint.UseOCR Then
                    ' Separators are stripped before the length check, so "123-4567" becomes
                    ' "1234567", has length 7 and passes without a question.
                    strOCR = Replace(WkrPrint.PGkonto, "-", "")
                    strOCR = Replace(strOCR, ".", "")
                    strOCR = Replace(strOCR, " ", "")
                    Select Case Len(strOCR)
                        Case 7, 8 'ok, do nothing
                        ' Only an empty postal giro account asks the user. Answering No sets
                        ' blnNoPgkonto, which skips all filling and printing. Lengths other than
                        ' 0, 7 and 8 go on without asking.
                        Case 0
                            'ikke mulig å skage ut
                            If UserMessage.ShowQuestion("Postgirokonto är ej angett! Vill du fortsätta med utskriften?") = Windows.Forms.DialogResult.No Then
                                blnNoPgkonto = True
                            End If
                    End Select
                End If

                ' prnFaktId is only cleared inside this branch, so after a No to the postal giro
                ' question it keeps its value.
                If Not blnNoPgkonto Then
                    With rpt

                        .Fakturanr.Text = rsG.Fields("No").Value
                        If kopia Then
                            .lKopia.Visible = True
                        End If
                        .C1.Text = WkrPrint.PrintLine_Renamed(1)
                        .C2.Text = WkrPrint.PrintLine_Renamed(2)
                        .C3.Text = WkrPrint.PrintLine_Renamed(3)
                        .C4.Text = WkrPrint.PrintLine_Renamed(4)
                        .C5.Text = WkrPrint.PrintLine_Renamed(5)

                        .txtCompany.Text = GetFSkattesedelText()

                        .Spes = Spes
                        If WkrPrint.LogoType IsNot Nothing Then .Logo.Image = WkrPrint.LogoType

                        ' Looks for code-22000 journal lines whose RefTBID points at this
                        ' invoice's own 22000 line. Any such row makes this the main invoice,
                        ' which is handed to the report and gets no OCR below.
                        strQuerry = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
                        rsJ = New ADODB.Recordset
                        rsJ.Open(strQuerry, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Dim isMainInvoice As Boolean
                        If Not rsJ.EOF Then isMainInvoice = True
                        rsJ.Close()
                        rsJ = Nothing

                        .bMainInvoice = isMainInvoice

                        .FakturaDato.Text = CDate(rsG.Fields("Dato").Value).ToShortDateString

                        Dim cust As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(rsG.Fields("PID").Value).DataSimple
                        ' The address history is dated to the invoice date only for an original
                        ' print without SkipCustomerHistory. In every other case Nothing is
                        ' passed.
                        Dim historyDate As Date? = Nothing
                        If Not SkipCustomerHistory Then
                            If Not kopia Then
                                historyDate = rsG.Fields("Dato").Value
                            End If
                        End If
                        .Pasientnr.Text = cust.CustomerNumber

                        Dim aHistory As New AddressHistory(cust, historyDate, AddressHistory.NameOrder.LastnameFirstname)

                        ' The patient block is filled before the recipient fields, so the
                        ' recipient can differ from the patient.
                        Call PrintPatientDetails(rpt, aHistory)
                        .strName = aHistory.InvoiceRecipientName
                        .strAddress1 = ""
                        .strAddress2 = aHistory.InvoiceAdress1
                        .strPostalcode = aHistory.InvoicePostalCode
                        .strCity = aHistory.InvoiceCity

                        If aHistory.HasGuardian Then
                            .strName = aHistory.InvoiceRecipientName
                            .strAddress1 = aHistory.InvoiceAdress1
                            .strAddress2 = aHistory.InvoiceAdress2
                        Else
                            .strName = aHistory.InvoiceRecipientName
                            .strAddress1 = aHistory.InvoiceAdress1
                            .strAddress2 = aHistory.InvoiceAdress2
                        End If

                        ' A minor without a guardian is billed to the parent at the patient's
                        ' address. When PatientAddress2 is empty, the parent text takes the name
                        ' line and the patient's name drops to the first address line. Otherwise
                        ' the name is joined to the parent text and both address lines are kept.
                        If aHistory.IsMinor And Not aHistory.HasGuardian Then
                            If aHistory.PatientAddress2 = "" Then
                                .strName = ProjectResources.rpt_TextToParentOf
                                .strAddress1 = aHistory.PatientName
                                .strAddress2 = aHistory.PatientAddress1
                                .strPostalcode = aHistory.PatientPostalCode
                                .strCity = aHistory.PatientCity
                            Else
                                .strName = ProjectResources.rpt_TextToParentOf & aHistory.PatientName
                                .strAddress1 = aHistory.PatientAddress1
                                .strAddress2 = aHistory.PatientAddress2
                                .strPostalcode = aHistory.PatientPostalCode
                                .strCity = aHistory.PatientCity
                            End If
                        End If

                        If cust.ActorID <> 0 Then
                            ' For this contact type the report hides the fee and patient-share
                            ' labels.
                            If MainOpus.IsTypeOfContact(cust.CustomerNumber, cust.ActorID) = TypeOfContact.DentalReferer Then
                                .Label14.Visible = False
                                .Label17.Visible = False
                                .lblFKArvode.Visible = False
                                .lblPatAvg.Visible = False
                            End If
                            If bShowSSN Then 'print SSN if parameter is set
                                .lblSSN.Visible = True
                                .lblSSNData.Visible = True
                                ' The personal number shows only when the caller passes bShowSSN,
                                ' and only for a customer with a nonzero ActorID.
                                .lblSSNData.Text = PASIENT.CreatePersonalNumber(cust.BirthDate, cust.PasPersNr, False, True)
                            End If
                        End If

                        If WkrPrint.UseOCR Then
                            ' Only non-main invoices get an OCR. The KID is the printed invoice
                            ' number followed by MakeNoX(prnFaktId), and MakeOCR builds the OCR
                            ' from the business's OCRID.
                            If Not isMainInvoice Then
                                strOCRKid = MakeNoX(prnFaktId)
                                strOCR = IkkeNull(rsG.Fields("OCR").Value)

                                ' A new OCR is saved to Betaling.OCR only when the row has none. A
                                ' stored one is passed to MakeOCR as its first argument and is not
                                ' saved again.
                                If Len(strOCR) = 0 Then
                                    strOCR = MakeOCR(strOCR, WkrPrint.OCRID, .Fakturanr.Text & strOCRKid, cust.BirthDate, cust.CustomerNumber, cust.ActorID)
                                    SaveOCR(prnFaktId, strOCR)
                                Else
                                    strOCR = MakeOCR(strOCR, WkrPrint.OCRID, .Fakturanr.Text & strOCRKid, cust.BirthDate, cust.CustomerNumber, cust.ActorID)
                                End If
                                .strOCRRef = strOCR
                            End If
                        End If

                        .Tekst.Text = FinnTekst(0)

                        Dim forfall As Date = rsG.Fields("Forfall").Value
                        Dim fkDato As Date = rsG.Fields("Dato").Value

                        ' An original takes OriginalDueDate. A copy keeps Forfall for part-invoice
                        ' types 1, 3, 4 and 6; for every other type it is the invoice date plus
                        ' objWkr.DgForfall days, so 30 days after the invoice date when DgForfall
                        ' is 30.
                        If _isOriginal Then
                            forfall = rsG.Fields("OriginalDueDate").Value
                        Else
                            If (DelFakturaType = 1) Or (DelFakturaType = 3) Or (DelFakturaType = 4) Or (DelFakturaType = 6) Then
                                forfall = rsG.Fields("Forfall").Value
                            Else
                                forfall = fkDato.AddDays(objWkr.DgForfall)
                            End If
                        End If

                        If .FakturaDato.Text = "" Then .FakturaDato.Text = fkDato.ToShortDateString

                        ' The interest date shown is the same due date chosen above.
                        .strInvoiceDate = fkDato.ToShortDateString
                        .strInterestDate = forfall.ToShortDateString

                        .Forfallsdato.Text = forfall.ToShortDateString()
                        .FakturaDato.Text = fkDato.ToShortDateString

                        If objNet.Utg1 = 4 Then .lblPasientnr.Text = "Kundnummer:"
                        ' Galbemex Ekonomi is the default. A patient connected to a county uses the
                        ' county's export type instead.
                        .InvoiceExportType = Main.eInvoiceExportType.GALBEMEX_EKONOMI
                        Dim patNormal As OPUS.Global.PatientHandler
                        ' Only a PatientSimple customer is read again as a full patient. If that
                        ' patient is connected to a county, the county's export type replaces the
                        ' default.
                        If TypeOf cust Is Data.Main.PatientSimple Then
                            patNormal = PasVelgNormal(rsG.Fields("PID").Value)
                            If patNormal.Data.ConnectedToCounty Then
                                .InvoiceExportType = patNormal.Data.CountySetting.InvoiceExportType
                            End If
                        End If

                        Call PrintUI.PrintReport(rpt, PrintType.SFaktura)
                        ' Clearing prnFaktId means the next print call shows message 4008 unless a
                        ' new ID is set first.
                        prnFaktId = 0
                    End With
                    rpt = Nothing
                End If
            End If
            rsG.Close()
            rsG = Nothing
        Else
            UserMessage.ShowInformation(LoadResString(4008))
        End If

    End Sub
End Module
