' Prints a pre-request form from one SEPreRequest row and, when conditions hold, a second
' cost-estimate report. PrintSEPreRequest reads the row, loads provider data into WkrPrint and
' switches the shared current patient objPasRS to the row's patient. It then fills and prints the
' main report. Next it checks the patient's age at the request date and may call
' PrintSEPreRequestCost, which reads the same shared WkrPrint and objPasRS state, so it must run
' before the patient selection is switched back to GLBPID. SettX turns stored yes/no flags into
' tick marks, and each public step traps runtime errors with On Error and shows a message instead
' of raising them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports OPUS.UI.General
Partial Public Module Svensk

#Region "Private"



    ''' <summary>
    ''' Turns a yes/no column into the form's tick mark: "X" for True, empty text for False. Callers
    ''' pass raw field values, which Option Strict Off converts to Boolean implicitly, so a null
    ''' column cannot convert and sends the caller to its error handler.
    ''' </summary>
    Private Function SettX(ByVal Felt As Boolean) As String

        If Felt Then
            Return "X"
        Else
            Return ""
        End If
    End Function

#End Region


    ''' <summary>
    ''' Prints the pre-request with the given SEPreRequestID. If no row matches, nothing is printed
    ''' and the recordset is only closed. Any runtime error jumps to ErrErrNr, which closes the
    ''' recordset and shows the error instead of raising it.
    ''' </summary>
    Public Sub PrintSEPreRequest(ByVal lngPreRequestID As Integer)

        On Error GoTo ErrErrNr

        Dim rptSEpreReq As New rptSEPreRequest
        Dim rs As ADODB.Recordset
        Dim strSelectedTreatm As String
        Dim intDent As Integer
        Dim blnPrintEstimate As Boolean
        Dim datReqDate As Date
        Dim strPsFirstPart, strPsSecondPart As String

        rs = New ADODB.Recordset
        ' A client cursor lets the recordset keep its row after the connection is detached below.
        ' The row is read many times further down, including after the report has printed.
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open("SELECT * FROM SEPreRequest WHERE SEPreRequestID = " & lngPreRequestID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing
        If Not rs.EOF Then
            ' Loads the provider (BID, RID) into WkrPrint. Company, address, postcode, phone and
            ' supplier numbers on both reports come from it, so it must be set before either
            ' report is filled.
            WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
            Dim lngPID As Long
            lngPID = rs.Fields("PID").Value
            ' objPasRS is shared current-patient state. It is switched to the request's patient
            ' only when another patient is selected, and it is switched back to GLBPID at the end.
            If objPasRS.ActorID <> lngPID Then
                PasVelgRS(CInt(lngPID))
            End If

            With rptSEpreReq
                '-Skriv ut avdelningstext +Namn
                .txtProvName.Text = WkrPrint.CompName & " - " & WkrPrint.WkrFullName
                'Gateadress
                If WkrPrint.Adr1 <> "" Then
                    .txtProvAddress.Text = WkrPrint.Adr1
                Else
                    .txtProvAddress.Text = WkrPrint.Adr2
                End If
                'Postort och Postnummer
                If Not IsDBNull(WkrPrint.PostNo) And Trim(WkrPrint.PostNo) <> "" Then
                    ' The postcode is cut to its first five characters and shown with a space
                    ' after the third, e.g. "11122" gives "111 22". Without a postcode, the zip
                    ' and city boxes stay empty.
                    strPsFirstPart = Left(WkrPrint.PostNo, 5)
                    .txtProvZipCode.Text = Left(strPsFirstPart, 3) & " " & Right(strPsFirstPart, 2)
                    .txtProvCity.Text = WkrPrint.PostAdr
                End If

                '- Telenummer
                .txtTel.Text = WkrPrint.Tel1
                '- OrgNr
                .txtProvOrgData.Text = WkrPrint.OrgNo
                ' Skriv ut Patientinfo
                If objPasRS.ActorID > 0 Then
                    ' This block is reached only when a patient is selected (ActorID above zero).
                    ' The ID number box is filled only when PasPersNr is not empty.
                    If objPasRS.PasPersNr <> "" Then
                        .txtPatSSN.Text = SkapaPnr(objPasRS.PasFDato, objPasRS.PasPersNr, True, True)
                    End If
                    .txtPatName.Text = VB.Trim(objPasRS.PasFNavn & " " & objPasRS.PasENavn)
                End If

                ' Leverantörsnummer 
                .txtProvLevNo.Text = WkrPrint.LevNo

                'Ärendenummer
                .txtCaseNo.Text = DataKonv.IkkeNull(rs.Fields("CaseNo").Value)
                '- förbehandling 5101 ja/nej
                .txtInlay.Text = SettX(rs.Fields("Inlay").Value)
                '- fast protetik ja/nej
                .txtOrthodontics.Text = SettX(rs.Fields("Orthodontics").Value)
                '- Tandstatusbesiktning
                .txtPar16.Text = SettX(rs.Fields("Par16").Value)
                '- Utökad beh plan/koststnadsförslag
                .txtIncreasedComp.Text = SettX(rs.Fields("IncreasedComp").Value)
                '- Tidsersättning
                .txtAids.Text = SettX(rs.Fields("Aids").Value)
                '- Tidsersätning fast protetik
                .txtTimeCharge.Text = SettX(rs.Fields("TimeCharge").Value)
                '- enostegsförsök
                .txtImplant.Text = SettX(rs.Fields("Implant").Value)
                '- tvåstegsförsök
                .txtTwoStepTrial.Text = SettX(rs.Fields("TwoStepTrial").Value)
                '- frivillig vård tidsersättning
                .txtVoluntary.Text = SettX(rs.Fields("Voluntary").Value)
                '- högspecialisetad tandvård ja/nej
                .txtHighExpCover.Text = SettX(rs.Fields("HighExpCover").Value)
                'LAF
                .txtLAF.Text = SettX(rs.Fields("LAF").Value)
                'LSP
                .txtLSP.Text = SettX(rs.Fields("LSP").Value)
                'Fylla i ja/nej samt att det är komplicerat som tillstyrks
                .txtCompl.Text = SettX(rs.Fields("Compl").Value)
                'Behov av kostnadskalkyl
                .txtEstimateOfCost.Text = SettX(rs.Fields("EstimateOfCost").Value)
                'Antal röntgenbilder
                .txtNoOfXRay.Text = DataKonv.IkkeNull(rs.Fields("NoOfXRay").Value)
                '- antal opg
                .txtNoOfOPG.Text = DataKonv.IkkeNull(rs.Fields("NoOfOPG").Value)
                '- antal modeller
                .txtNoOfModels.Text = DataKonv.IkkeNull(rs.Fields("NoOfModels").Value)
                '- fotografier
                .txtNoOfPhoto.Text = DataKonv.IkkeNull(rs.Fields("NoOfPhoto").Value)
                '- intyg
                .txtNoOfCertificate.Text = DataKonv.IkkeNull(rs.Fields("NoOfCertificate").Value)
                '- skickas av (off / patienten)
                .txtSentBy.Text = DataKonv.IkkeNull(rs.Fields("SentBy").Value)
                'Anamnes
                .txtAnamnes.Text = DataKonv.IkkeNull(rs.Fields("Anamnes").Value)
                'Kostnadsberäkning 810
                .txtTimeEstimate81.Text = DataKonv.IkkeNull(rs.Fields("TimeEstimate81").Value)
                'Kostnadsberäkning Tekniker
                .txtTimeEstimateDentalTechnic.Text = DataKonv.IkkeNull(rs.Fields("TimeEstimateDentalTechnic").Value)
                'önskad behandling översta käken
                .txtPlanTreatmUJaw.Text = DataKonv.IkkeNull(rs.Fields("PlanTreatmUJaw").Value)
                'önskad behandling nedersta käken
                .txtPlanTreatmLJaw.Text = DataKonv.IkkeNull(rs.Fields("PlanTreatmLJaw").Value)
                'beh och ersättning tidigare behandling?markerade rutorna för denna

                intDent = 1
                ' Each of the five blocks below parses a field of the form "<name>value</name>..."
                ' and writes each value into the detail control named by a fixed prefix plus the
                ' tag name. Trace for "<16>ab</16>": at position 1 the first ">" is at 4, so the
                ' name is "16". The position moves to 5 and the next "</" is at 7, so the value is
                ' "ab" and goes to txtPrevDentalCare16.
                If Not IsDBNull(rs.Fields("PrevDentalCare").Value) Then
                    While intDent < Len(rs.Fields("PrevDentalCare").Value)
                        If Mid(rs.Fields("PrevDentalCare").Value, intDent, 1) = "<" And Mid(rs.Fields("PrevDentalCare").Value, intDent, 2) <> "</" Then
                            ' The tag name is the text between this "<" and the first ">" after
                            ' it.
                            strSelectedTreatm = Mid(rs.Fields("PrevDentalCare").Value, intDent + 1, InStr(intDent, rs.Fields("PrevDentalCare").Value, ">") - intDent - 1)
                            ' Skips the name and both brackets, so the position points at the
                            ' first value character.
                            intDent = intDent + Len(strSelectedTreatm) + 2
                            strPsSecondPart = Mid(rs.Fields("PrevDentalCare").Value, intDent, InStr(intDent, rs.Fields("PrevDentalCare").Value, "</") - intDent)

                            ' The control is looked up by the built name, so each tag name present
                            ' must match a text box in the report's detail section. The cast
                            ' expects an ActiveReports TextBox.
                            CType(.Detail.Controls("txtPrevDentalCare" & strSelectedTreatm), DataDynamics.ActiveReports.TextBox).Text = strPsSecondPart
                        End If
                        ' Advances one character per pass, and closing tags are passed over by the
                        ' "</" test. The loop stops before the last character, which in a
                        ' well-formed field is the closing ">".
                        intDent = intDent + 1
                    End While
                End If
                ' Same parse for Caries, into the txtCaries controls.
                intDent = 1
                If Not IsDBNull(rs.Fields("Caries").Value) Then
                    While intDent < Len(rs.Fields("Caries").Value)
                        If Mid(rs.Fields("Caries").Value, intDent, 1) = "<" And Mid(rs.Fields("Caries").Value, intDent, 2) <> "</" Then
                            strSelectedTreatm = Mid(rs.Fields("Caries").Value, intDent + 1, InStr(intDent, rs.Fields("Caries").Value, ">") - intDent - 1)
                            intDent = intDent + Len(strSelectedTreatm) + 2
                            strPsSecondPart = Mid(rs.Fields("Caries").Value, intDent, InStr(intDent, rs.Fields("Caries").Value, "</") - intDent)
                            CType(.Detail.Controls("txtCaries" & strSelectedTreatm), DataDynamics.ActiveReports.TextBox).Text = strPsSecondPart
                        End If
                        intDent = intDent + 1
                    End While
                End If
                ' Same parse for perio, into the txtPerio controls.
                intDent = 1
                If Not IsDBNull(rs.Fields("perio").Value) Then
                    While intDent < Len(rs.Fields("perio").Value)
                        If Mid(rs.Fields("perio").Value, intDent, 1) = "<" And Mid(rs.Fields("perio").Value, intDent, 2) <> "</" Then
                            strSelectedTreatm = Mid(rs.Fields("perio").Value, intDent + 1, InStr(intDent, rs.Fields("perio").Value, ">") - intDent - 1)
                            intDent = intDent + Len(strSelectedTreatm) + 2
                            strPsSecondPart = Mid(rs.Fields("perio").Value, intDent, InStr(intDent, rs.Fields("perio").Value, "</") - intDent)
                            CType(.Detail.Controls("txtPerio" & strSelectedTreatm), DataDynamics.ActiveReports.TextBox).Text = strPsSecondPart
                        End If
                        intDent = intDent + 1
                    End While
                End If
                ' Same parse for Apikal, into the txtApikal controls.
                intDent = 1
                If Not IsDBNull(rs.Fields("Apikal").Value) Then
                    While intDent < Len(rs.Fields("Apikal").Value)
                        If Mid(rs.Fields("Apikal").Value, intDent, 1) = "<" And Mid(rs.Fields("Apikal").Value, intDent, 2) <> "</" Then
                            strSelectedTreatm = Mid(rs.Fields("Apikal").Value, intDent + 1, InStr(intDent, rs.Fields("Apikal").Value, ">") - intDent - 1)
                            intDent = intDent + Len(strSelectedTreatm) + 2
                            strPsSecondPart = Mid(rs.Fields("Apikal").Value, intDent, InStr(intDent, rs.Fields("Apikal").Value, "</") - intDent)
                            CType(.Detail.Controls("txtApikal" & strSelectedTreatm), DataDynamics.ActiveReports.TextBox).Text = strPsSecondPart
                        End If
                        intDent = intDent + 1
                    End While
                End If
                ' Same parse for PlanTreatm, into the txtPlanTreatm controls.
                intDent = 1
                If Not IsDBNull(rs.Fields("PlanTreatm").Value) Then
                    While intDent < Len(rs.Fields("PlanTreatm").Value)
                        If Mid(rs.Fields("PlanTreatm").Value, intDent, 1) = "<" And Mid(rs.Fields("PlanTreatm").Value, intDent, 2) <> "</" Then
                            strSelectedTreatm = Mid(rs.Fields("PlanTreatm").Value, intDent + 1, InStr(intDent, rs.Fields("PlanTreatm").Value, ">") - intDent - 1)
                            intDent = intDent + Len(strSelectedTreatm) + 2
                            strPsSecondPart = Mid(rs.Fields("PlanTreatm").Value, intDent, InStr(intDent, rs.Fields("PlanTreatm").Value, "</") - intDent)
                            CType(.Detail.Controls("txtPlanTreatm" & strSelectedTreatm), DataDynamics.ActiveReports.TextBox).Text = strPsSecondPart
                        End If
                        intDent = intDent + 1
                    End While
                End If
                ' The main form prints before the age check, so it prints whether or not an
                ' estimate follows.
                PrintUI.PrintReport(rptSEpreReq, PrintType.Multifunksjon)
            End With
            ' Only the report reference is released here. rs stays open because the estimate call
            ' below still reads Notes and CaseNo from it.
            rptSEpreReq = Nothing
            ' The request date is fetched with its own query on the same ID and drives the age
            ' check below.
            datReqDate = modODBC.sqlGet("SELECT RegDate FROM SEPreRequest WHERE SEPreRequestID = " & lngPreRequestID, True, Nothing)
            'Kontroll av patientens ålder med hänsyn tag av datum för inskrivning. Om patienten fyllt 65 år före inskrivningsdagen så skall kostnadskalkyl skrivas ut.
            ' Only the birth year is used, counted from 1 January of that year. A patient born in
            ' year Y gets the estimate for requests dated after 1 January of Y + 65. A request
            ' dated on that day gives 0 and gets no estimate.
            If DateDiff("d", datReqDate, DateAdd("YYYY", 65, DataKonv.MakeDate(Year(objPasRS.PasFDato), "01", "01"))) < 0 Then
                blnPrintEstimate = True
            End If
            ' Passing the age check only makes the estimate a candidate, because
            ' PrintSEPreRequestCost still decides from the estimate rows. It runs while the
            ' request's patient is still selected, since it reads objPasRS.
            If blnPrintEstimate Then
                Call PrintSEPreRequestCost(DataKonv.IkkeNull(rs.Fields("Notes").Value), DataKonv.IkkeNull(rs.Fields("CaseNo").Value), lngPreRequestID)
            End If
            ' Puts the shared patient selection back to GLBPID, so later code sees the patient
            ' selected before this call.
            If objPasRS.ActorID <> GLBPID Then
                PasVelgRS(GLBPID)
            End If
        End If
        ' Also reached when no row matched.
        rs.Close()
        rs = Nothing
        Exit Sub
ErrErrNr:
        ' rs may be Nothing or already closed depending on where the error struck, so it is
        ' checked before closing.
        If Not rs Is Nothing Then
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
            rs = Nothing
        End If
        UserMessage.ShowError(Err.Number & " " & Err.Description & " Svensk.bas: PrintSERequest")
    End Sub

    ''' <summary>
    ''' Prints the cost-estimate report only when the request's estimate rows call for it.
    ''' Qualifying rows are run through TVRBasProtProt65 until that call sets blnReqMoved; if none
    ''' does, the sub returns without printing. Notes and case number come from the caller, while
    ''' provider and patient data come from the shared WkrPrint and objPasRS state.
    ''' </summary>
    Private Sub PrintSEPreRequestCost(ByVal strNotes As String, ByVal strCaseNo As String, ByVal lngPreRequestID As Integer)
        On Error GoTo ErrErrNr

        Dim rptSEpreReqCost As New rptSEPreRequestCost
        Dim rs2 As ADODB.Recordset
        Dim strPs As String
        Dim lngPatCharge, lngStudCharge, intSex As Double
        Dim blnReqMoved As Boolean
        ' 1) Patient
        rs2 = New ADODB.Recordset
        rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Grouping on every selected column merges rows that are identical in rate, code, debit,
        ' increased-compensation flag, count, amount and date into one row. SelectNoOf holds how
        ' many rows were merged.
        rs2.Open("SELECT Count(SEPreRequestEstimateRowsID) AS SelectNoOf, RateNo, InternalCode, Debit, IncrComp, NoOf, Amount, RegDate FROM SEPreRequestEstimateRows WHERE SEPreRequest_ID = " & lngPreRequestID & " GROUP BY RateNo, Amount, InternalCode, Debit, IncrComp, NoOf, RegDate", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rs2.ActiveConnection = Nothing
        If Not rs2.EOF Then
            ' Stops at the first row that sets blnReqMoved, so later rows are not examined.
            While Not rs2.EOF And Not blnReqMoved
                ' Only rows with Debit "Ä" and a non-zero RateNo reach the calculation; all others
                ' are skipped.
                If DataKonv.IkkeNull(rs2.Fields("Debit").Value) = "Ä" Then
                    blnReqMoved = False
                    If DataKonv.IkkeNullTall(rs2.Fields("RateNo").Value) <> 0 Then
                        ' The charge outputs and intSex are zeroed before each call, so values
                        ' from an earlier row do not carry over.
                        lngPatCharge = 0
                        lngStudCharge = 0
                        intSex = 0
                        ' Passes the patient's birth date and the row's rate, count, date and
                        ' debit code. blnReqMoved is the last argument, and its value after the
                        ' call decides both the loop exit and whether the report prints.
                        TVRBasProtProt65((objPasRS.PasFDato), 0, 0, 0, DataKonv.IkkeNullBool(rs2.Fields("IncrComp").Value), rs2.Fields("RateNo").Value, True, lngPatCharge, lngStudCharge, intSex, rs2.Fields("RegDate").Value, DataKonv.IkkeNull(rs2.Fields("Debit").Value), CInt(DataKonv.IkkeNullTall(rs2.Fields("RateNo").Value)), CInt(DataKonv.IkkeNullTall(rs2.Fields("NoOf").Value)), 0, blnReqMoved)
                    End If
                End If
                rs2.MoveNext()
            End While
        End If
        rs2.Close()
        rs2 = Nothing
        ' No qualifying row set the flag, so nothing is printed.
        If Not blnReqMoved Then
            Exit Sub
        End If

        ' Unlike the main report, the provider line shows only the company name, and no phone
        ' number is set.
        With rptSEpreReqCost
            '-Skriv ut avdelningstext +Namn
            .txtProvName.Text = WkrPrint.CompName
            'Gateadress
            If WkrPrint.Adr1 <> "" Then
                .txtProvAddress.Text = WkrPrint.Adr1
            Else
                .txtProvAddress.Text = WkrPrint.Adr2
            End If
            'Postort och Postnummer
            If Not IsDBNull(WkrPrint.PostNo) And Trim(WkrPrint.PostNo) <> "" Then
                ' Same five-character postcode formatting as the main report, e.g. "11122" shows
                ' as "111 22".
                strPs = Left(WkrPrint.PostNo, 5)
                .txtProvZipCode.Text = Left(strPs, 3) & " " & Right(strPs, 2)
                .txtProvCity.Text = WkrPrint.PostAdr
            End If

            '- OrgNr
            .txtProvOrgData.Text = WkrPrint.OrgNo
            ' Leverantörsnummer 
            .txtProvLevNo.Text = WkrPrint.LevNo
            '- skriv ut id-nummer och namn
            If objPasRS.ActorID > 0 Then
                If objPasRS.PasPersNr <> "" Then
                    .txtPatSSN.Text = SkapaPnr(objPasRS.PasFDato, objPasRS.PasPersNr, True, True)
                End If
                .txtPatName.Text = VB.Trim(objPasRS.PasFNavn & " " & objPasRS.PasENavn)
            End If
            '- Anteckningar
            .txtNotes.Text = strNotes
            '- Ärendenummer
            .txtCaseNo.Text = strCaseNo
            '- ID för förhandsprövning
            .lngPreRequestID = lngPreRequestID
        End With


        PrintUI.PrintReport(rptSEpreReqCost, PrintType.Multifunksjon)
        rptSEpreReqCost = Nothing

        Exit Sub
' Errors here are shown with their own label and not passed on. The caller therefore continues and
' still restores the patient selection.
ErrErrNr:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " Svensk.bas: PrintSERequestCost")
    End Sub
End Module
