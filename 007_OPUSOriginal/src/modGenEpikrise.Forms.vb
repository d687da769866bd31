' Left out: members moved unchanged out of modGenEpikrise.vb; they wait for the forms/reports rptGenEpikrise (issues 14, 15); members of left-out code CreatePersonalNumber, KommNavnAvKommnr, PASIENT, PrintEpicrisisGeneral, PrintReport.
Imports OPUS.UI.General

Partial Module modGenEpikrise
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

        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' The client-side cursor lets the recordset be detached from the connection while the
        ' report still reads it through .rs.
        rs.ActiveConnection = Nothing

        If Not rs.EOF Then
            'Vanlig pasient
            SSQLJournal = "SELECT Dato, BID, RID FROM Journal WHERE Kode = ? AND PID = " & rs.Fields("PID").Value & " AND RefTBID = " & ID
            cmdJournal = New ADODB.Command
            cmdJournal.ActiveConnection = AdoCon
            cmdJournal.CommandText = SSQLJournal
            cmdJournal.Parameters.Append(cmdJournal.CreateParameter("Kode", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, oKode))
            rsJournal = New ADODB.Recordset
            rsJournal.Open(cmdJournal, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' The first matching journal entry sets the worker and the letter date. Without one,
            ' the worker comes from the Perio row's BID and the current clinic.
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

                ' Fills the recipient block S1–S4 and gives this function its return value.
                PrintEpicrisis2 = FinnSpesialist(sID, rptEpicrisis)

                If Not rsJournal.EOF Then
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
                    If (objPas.PasAdr2 <> "") Then customerInformation.Add(objPas.PasAdr2)
                    customerInformation.Add(objPas.PasPostNr & " " & objPas.PasPostSted)
                    .lblCustomer.Text = String.Join(vbNewLine, customerInformation)

                    If Not objPas.PasTlfArbeid = "" Then
                        .Telefon.Text = objPas.PasTlfArbeid
                    Else
                        .Label1.Visible = False
                    End If
                    ' For OpusLang 1 and 4 the full personal number is printed. Other languages
                    ' print only the birth date.
                    If OpusLang = 1 Or OpusLang = 4 Then
                        .FDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, True, True)
                    Else
                        .FDato.Text = objPas.PasFDato
                    End If

                    If OpusLang <> 4 Then
                        ' A municipality number above zero is looked up directly. Otherwise the
                        ' municipality is derived from the postal code.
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
                    .Label1.Visible = False
                    .Label2.Visible = False
                    .Label3.Visible = False
                End If 'if patient wants to print name


                ' oKode must be numeric text, or CDbl raises here.
                If CDbl(oKode) = 22803 Then
                    .lblHeader.Text = LoadResString(1101)
                Else
                    .lblHeader.Text = LoadResString("strSurgeryEpicrisis")
                End If

                ' The print job title is always resource 1101, whatever header was chosen.
                PrintUI.PrintReport(rptEpicrisis, LoadResString(1101), PrintType.Report)
            End With

            rptEpicrisis = Nothing

            MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintEpicrisisGeneral, clsAudit.AuditSeverity.Low, "Print General Epicrisis PatientID " & GLBPID, False)
        End If ' Endif not eof

        ' rsJournal is still Nothing when no Perio row was found.
        If Not IsNothing(rsJournal) Then
            rsJournal.Close()
            rsJournal = Nothing
        End If

        rs.Close()
        rs = Nothing

    End Function
End Module
