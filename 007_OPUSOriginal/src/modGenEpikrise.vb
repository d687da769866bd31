' Builds and prints a general epicrisis report for one treatment record. PrintEpicrisis2 loads the
' Perio row by ID and looks up a matching Journal entry to choose the worker whose header lines,
' name, title and logo are printed. It then has FinnSpesialist fill the specialist block, adds the
' date, patient details and header, prints the report and writes an audit record. FinnSpesialist
' reads a Customer row into report fields S1 to S4 and returns the name text, which becomes
' PrintEpicrisis2's result. Both rely on the shared AdoCon connection, and PrintEpicrisis2 also
' reads the current patient from objPas.
Imports OPUS.UI.General

Partial Module modGenEpikrise

    'En oppsummering av tennbehandlinger pasienten til nå har fått behandling for....


    Private Function FinnSpesialist(ByRef ID As Integer, ByRef rpt As rptGenEpikrise) As String
        ' Errors are skipped and execution goes on at the next statement, so a failed lookup gives
        ' an empty or partial result instead of an exception.
        On Error Resume Next
        Dim rs As ADODB.Recordset
        Dim sSQL As String
        Dim SpesN As String
        Dim SpesA1 As String

        ' ID is an integer, so the concatenated text is always a plain number.
        sSQL = "SELECT CompanyName, Title, FirstName, LastName, Address1, Address2, PostalCode, City FROM Customer WHERE ActorID = " & ID

        rs = AdoCon.Execute(sSQL)

        If Not rs.EOF Then
            SpesN = DataKonv.IkkeNull(rs.Fields("CompanyName").Value)

            ' With a company name, the company goes on S1, the person on S2, the joined address on
            ' S3 and postal code plus city on S4.
            If Not String.IsNullOrWhiteSpace(SpesN) Then
                SpesA1 = Trim(DataKonv.IkkeNull(rs.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs.Fields("FirstName").Value) _
                         & " " & DataKonv.IkkeNull(rs.Fields("LastName").Value))

                FinnSpesialist = SpesN
                If String.IsNullOrWhiteSpace(SpesN) Then
                    FinnSpesialist = SpesA1
                ElseIf Not String.IsNullOrWhiteSpace(SpesA1) Then
                    ' For example, company "Clinic" and person "Dr X" give the return value
                    ' "Clinic, Dr X".
                    FinnSpesialist = SpesN & ", " & SpesA1
                End If

                rpt.S1.Text = SpesN
                rpt.S2.Text = SpesA1
                Dim Row2 As String = ""

                If Not IsDBNull(rs.Fields("Address1").Value) Then Row2 = rs.Fields("Address1").Value
                ' Address2 is appended after ", " only when Address1 is present, so "Street 1" and
                ' "Floor 2" become "Street 1, Floor 2", while a lone Address2 stands alone.
                If Not IsDBNull(rs.Fields("Address2").Value) AndAlso CStr(rs.Fields("Address2").Value) <> "" Then Row2 = If(Row2 = "", "", Row2 & ", ") & rs.Fields("Address2").Value

                rpt.S3.Text = Row2
                If Not IsDBNull(rs.Fields("PostalCode").Value) Then rpt.S4.Text = rs.Fields("PostalCode").Value & " " & rs.Fields("City").Value
            Else 'Fylle opp på S2
                FinnSpesialist = Trim(DataKonv.IkkeNull(rs.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs.Fields("FirstName").Value) _
                         & " " & DataKonv.IkkeNull(rs.Fields("LastName").Value))
                rpt.S1.Text = FinnSpesialist
                If Not IsDBNull(rs.Fields("Address1").Value) Then rpt.S2.Text = rs.Fields("Address1").Value
                If Not IsDBNull(rs.Fields("Address2").Value) Then
                    rpt.S3.Text = rs.Fields("Address2").Value
                Else
                    ' When Address2 is null, S4 is moved up to S3's position so the postal line
                    ' leaves no blank gap.
                    rpt.S4.Top = rpt.S3.Top
                End If
                If Not IsDBNull(rs.Fields("PostalCode").Value) Then rpt.S4.Text = rs.Fields("PostalCode").Value & " " & rs.Fields("City").Value
            End If
        Else
            ' With no matching row the report's S fields are left untouched and an empty string is
            ' returned.
            FinnSpesialist = vbNullString
        End If

        rs.Close()
        rs = Nothing

    End Function

    ''' <summary>
    ''' ID selects the Perio row and sID the specialist's Customer ActorID. The result is
    ''' FinnSpesialist's text, or empty when no Perio row exists.
    ''' </summary>
    Function PrintEpicrisis2(ByRef ID As Integer, ByRef sID As Integer, oKode As String, printPatientName As Boolean) As String

        Dim rs As ADODB.Recordset
        Dim sSQL As String
        Dim rptEpicrisis As rptGenEpikrise
        Dim SSQLJournal As String
        Dim rsJournal As ADODB.Recordset
        Dim cmdJournal As ADODB.Command

        rptEpicrisis = New rptGenEpikrise
        rs = New ADODB.Recordset
        sSQL = vbNullString
        SSQLJournal = vbNullString
        rsJournal = Nothing
        PrintEpicrisis2 = vbNullString

        sSQL = "Select * From Perio Where ID=" & ID

        ' A client-side static cursor lets the recordset be detached from the connection and still
        ' be read later by the report, which receives it below.
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing

        If Not rs.EOF Then
            'Vanlig pasient
            SSQLJournal = "SELECT Dato, BID, RID FROM Journal WHERE Kode = ? AND PID = " & rs.Fields("PID").Value & " AND RefTBID = " & ID
            ' Only Kode is bound as a parameter; PID and RefTBID are concatenated from numeric
            ' values. Only the first returned row is used.
            cmdJournal = New ADODB.Command
            cmdJournal.ActiveConnection = AdoCon
            cmdJournal.CommandText = SSQLJournal
            cmdJournal.Parameters.Append(cmdJournal.CreateParameter("Kode", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, oKode))
            rsJournal = New ADODB.Recordset
            rsJournal.Open(cmdJournal, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' The worker comes from the journal's BID and RID when an entry exists, otherwise from
            ' the Perio row's BID and the current pubCID.
            If Not rsJournal.EOF Then
                WkrPrint.IniWorker(DataKonv.IkkeNullTall(rsJournal.Fields("BID").Value), DataKonv.IkkeNullTall(rsJournal.Fields("RID").Value))
            Else
                WkrPrint.IniWorker(rs.Fields("BID").Value, pubCID)
            End If
            With rptEpicrisis
                .rs = rs
                .C1.Text = WkrPrint.PrintLine_Renamed(1)
                .C2.Text = WkrPrint.PrintLine_Renamed(2)
                .C3.Text = WkrPrint.PrintLine_Renamed(3)
                .C4.Text = WkrPrint.PrintLine_Renamed(4)
                .C5.Text = WkrPrint.PrintLine_Renamed(5)
                .C6.Text = WkrPrint.PrintLine_Renamed(6)
                .wrkNavn.Text = WkrPrint.WkrFullName
                If Not WkrPrint.Employee.Profession.Length = 0 Then
                    .wrkTitle.Text = WkrPrint.Employee.Profession
                End If

                .Logo.Image = WkrPrint.LogoType()

                ' The specialist text returned here becomes this function's result.
                PrintEpicrisis2 = FinnSpesialist(sID, rptEpicrisis)

                If Not rsJournal.EOF Then
                    ' The journal entry's date is used when one was found, otherwise today's date.
                    .Dato.Text = Format(DataKonv.IkkeNull(rsJournal.Fields("Dato").Value), "Short Date")
                Else
                    .Dato.Text = Format(Now(), "Short Date")
                End If

                .Pasientnr.Text = objPas.Code1

                If printPatientName = True Then
                    'Add patient name on printing
                    Dim customerInformation = New List(Of String)
                    customerInformation.Add(objPas.PasFNavn & " " & objPas.PasENavn)
                    customerInformation.Add(objPas.PasAdr1)
                    ' An empty second address line is left out, and the remaining lines are joined
                    ' with line breaks.
                    If (objPas.PasAdr2 <> "") Then customerInformation.Add(objPas.PasAdr2)
                    customerInformation.Add(objPas.PasPostNr & " " & objPas.PasPostSted)
                    .lblCustomer.Text = String.Join(vbNewLine, customerInformation)

                    If Not objPas.PasTlfArbeid = "" Then
                        .Telefon.Text = objPas.PasTlfArbeid
                    Else
                        .Label1.Visible = False
                    End If
                    ' For OpusLang 1 or 4 a personal number is built from birth date and person
                    ' number; other languages show the birth date alone.
                    If OpusLang = 1 Or OpusLang = 4 Then
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Else
                        .FDato.Text = objPas.PasFDato
                    End If

                    If OpusLang <> 4 Then
                        ' A municipality number above zero is looked up by number, otherwise the
                        ' municipality is found from the postal code.
                        If Val(objPas.Kommune) > 0 Then
                            .Kommune.Text = POST.KommNavnAvKommnr(objPas.Kommune)
                        Else
                            .Kommune.Text = Norsk.FinnKommune(objPas.PasPostNr)
                        End If
                    Else
                        .Kommune.Text = ""
                        .Label2.Visible = False
                    End If
                Else  'Pasienten ikke ønsker noen personinfo på uttrykket...
                    ' Without patient details, Label1 to Label3 are hidden; the patient number is
                    ' still printed.
                    .Label1.Visible = False
                    .Label2.Visible = False
                    .Label3.Visible = False
                End If 'if patient wants to print name


                ' oKode must convert to a number. Code 22803 gets resource 1101 as header, any
                ' other code the surgery epicrisis text.
                If CDbl(oKode) = 22803 Then
                    .lblHeader.Text = LoadResString(1101)
                Else
                    .lblHeader.Text = LoadResString("strSurgeryEpicrisis")
                End If

                ' The print job title is resource 1101 whatever header was chosen.
                PrintUI.PrintReport(rptEpicrisis, LoadResString(1101), PrintType.Report)
            End With

            rptEpicrisis = Nothing

            ' The audit record is written only when a Perio row was found, after printing.
            MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintEpicrisisGeneral, clsAudit.AuditSeverity.Low, "Print General Epicrisis PatientID " & GLBPID, False)
        End If ' Endif not eof

        ' rsJournal stays Nothing when no Perio row was found, hence the check before closing.
        If Not IsNothing(rsJournal) Then
            rsJournal.Close()
            rsJournal = Nothing
        End If

        rs.Close()
        rs = Nothing

    End Function
End Module
