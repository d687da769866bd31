' Builds one combined insurance claim for the payment record FaktID and then either signs it with
' a smart card and sends it through the messaging client, or saves it as an XML file chosen by the
' user. It first reads the practice's name, contact and bank details into class-level fields. For
' disk output it also reads the practitioner's personal number. A year-specific writer then adds
' the claim body, and a second year-specific writer appends each journal row linked to the
' payment. Before output it stores a lnkBetalingEDI row keyed by the header's message GUID. That
' row is deleted again if signing, writing or sending fails, or if the save dialog is cancelled.
Imports ADODB
Imports WK.Libraries.SharpZipLib.Zip
Imports System.Text '4.09.2015
Imports ActiveReports6

Imports System.IO

Imports OPUS.UI
Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Samhandling.KomClient.ClientCore
Imports Galbemex.Unique.Common.Libraries.Samhandling

Namespace GalbemexLink
Partial Public Class cls_HELFO

#Region "Samleregning"
    'Samleregning check markert system henvender seg til
    Public Sub SkrivNoAlleRegn(ByVal FaktID As Integer, ByVal _RID As Integer, ByVal _BID As Integer, ByVal Dato As Date, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal _Con As ADODB.Connection, Optional ByVal _WriteToFile As Boolean = False)

        Dim ErOrto As OpusNRefType
        Dim FNR As String = ""
        Dim rs As ADODB.Recordset
        Dim ProgressFrm As frm_Progress
        Dim SQL As String

        'Benytter MsgHead for header og legger til samleregning for hver gruppe
        Dim msg As New Messages.BehandlerKrav.BehandlerKravHandler

        ' The caller's connection replaces the fresh one, so Con is the caller's open connection.
        ' Every query, insert and delete below runs on it, and this method never closes it.
        Con = New ADODB.Connection
        Con = _Con
        ' Either branch sets KravType to "TOM". That value goes to CreateMsgHead when the header
        ' is built, so disk and send output get the same header type.
        If _WriteToFile Then
            Me.KravType = "TOM"
        Else
            Me.KravType = "TOM"
        End If

        rs = New ADODB.Recordset
        SQL = ""
        ' Dental installations read the practice name from MainActor.LastName and others from
        ' DisplayedName. Both queries alias it as DisplayedName, so the field reads further down
        ' work for either.
        If OPUS.[Global].OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.dental Then
            SQL = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.LastName AS DisplayedName, MainActor.Home, " _
                & "MainActor.[Work], MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber " _
                & "FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID INNER JOIN " _
                & "MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID LEFT OUTER JOIN " _
                & "Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID "
            ' The row must link the practitioner license _BID to the business that
            ' getBusinessIDfromRID finds for _RID. With no such link the recordset is empty and
            ' the practice fields below are simply not assigned.
            SQL &= "WHERE (EmployeeActor.EmployeeLicenseID = " & _BID & ") AND (lnkEmployeeBusiness.Business_ID = " & getBusinessIDfromRID(_RID) & ")"
        Else
            SQL = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.DisplayedName, MainActor.Home, MainActor.[Work], " _
                & "MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber " _
                & "FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID INNER JOIN " _
                & "MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID LEFT OUTER JOIN " _
                & "Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID "
            SQL &= "WHERE (EmployeeActor.EmployeeLicenseID = " & _BID & ") AND (lnkEmployeeBusiness.Business_ID = " & getBusinessIDfromRID(_RID) & ")" 'Bruker employee id som ligger i executant
        End If
        ' The query is opened with a keyset, optimistic cursor, but the rows are only read and
        ' never updated here.
        rs.Open(SQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        ' With no matching row, OrgName, the phone and address fields, BankAccount and PersNr keep
        ' whatever values they already held, and generation carries on.
        If Not rs.EOF Then

            ' The practitioner's personal number is only looked up for file output. When sending,
            ' PersNr and PersNrIdent are left as they were.
            If _WriteToFile Then
                Dim rsEmp As New ADODB.Recordset
                ' The employee is found by license number alone, not by business, and only the
                ' first row returned is read.
                rsEmp.Open("SELECT EmployeeActor.ActorID, EmployeeActor.EmployeeLicenseID, MainActor.BirthDate, MainActor.PersonalNo, MainActor.HasDNumber, MainActor.DisplayedPersonalNo FROM EmployeeActor INNER JOIN MainActor ON EmployeeActor.ActorID = MainActor.ActorID WHERE (EmployeeActor.EmployeeLicenseID = " & _BID & ")", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not rsEmp.EOF Then
                    ' A nonzero HasDNumber takes the D-number branch. Both branches require a
                    ' valid BirthDate and a PersonalNo of exactly five characters before anything
                    ' is built.
                    If rsEmp.Fields("HasDNumber").Value <> 0 Then
                        '' #Fnr <> D-nummer
                        If Not IsDate(rsEmp.Fields("Birthdate").Value) Or Not Len(BStr(rsEmp.Fields("PersonalNo").Value)) = 5 Then
                            ' Stopping here closes both recordsets and exits before any header,
                            ' body or lnkBetalingEDI row exists, so nothing has to be undone.
                            UserMessage.ShowError("Behandlerens fulle personnummer må fylles ut på personaliakortet" & vbNewLine & "før innsending kan utføres!")
                            rsEmp.Close()
                            rs.Close()
                            Exit Sub
                        End If
                        ' The D-number is BuildDNumber's result for the birth date followed by the
                        ' five-character PersonalNo, and it is tagged "DNR".
                        PersNr = BuildDNumber(rsEmp.Fields("BirthDate").Value) & BStr(rsEmp.Fields("PersonalNo").Value)
                        PersNrIdent = "DNR"
                    Else
                        If Not IsDate(rsEmp.Fields("Birthdate").Value) Or Not Len(BStr(rsEmp.Fields("PersonalNo").Value)) = 5 Then
                            UserMessage.ShowError("Behandlerens fulle personnummer må fylles ut på personaliakortet" & vbNewLine & "før innsending kan utføres!")
                            rsEmp.Close()
                            rs.Close()
                            Exit Sub
                        End If
                        ' The birth date is formatted as ddMMyy and joined to the five digits. For
                        ' example, a birth date of 3 July 1985 with PersonalNo "12345" gives
                        ' "030785" & "12345" = "03078512345", tagged "FNR".
                        PersNr = Format(rsEmp.Fields("BirthDate").Value, "ddMMyy") & rsEmp.Fields("PersonalNo").Value
                        PersNrIdent = "FNR"
                    End If
                Else
                    ' If no employee row exists for the license, the number and its tag are
                    ' cleared and generation continues without them.
                    PersNr = ""
                    PersNrIdent = ""
                End If
                rsEmp.Close()
            End If

            ' Each practice field is passed through LTStrTrim into class-level fields that are not
            ' declared in this method, so they stay set after the method returns.
            OrgName = LTStrTrim(rs.Fields("DisplayedName").Value)
            OrgNo = LTStrTrim(rs.Fields("OrgNo").Value)
            HomePhone = LTStrTrim(rs.Fields("Home").Value)
            WorkPhone = LTStrTrim(rs.Fields("Work").Value)
            MobilePhone = LTStrTrim(rs.Fields("Mobile").Value)
            FaxPhone = LTStrTrim(rs.Fields("Fax").Value)
            StreetAdr = LTStrTrim(rs.Fields("Address1").Value)
            PostBox = LTStrTrim(rs.Fields("Address2").Value)
            City = LTStrTrim(rs.Fields("City").Value)
            PostalCode = LTStrTrim(rs.Fields("PostalCode").Value)
            ' A null account number leaves BankAccount unchanged. Otherwise dots and spaces are
            ' removed, so "1234.56 78901" becomes "12345678901".
            If Not IsDBNull(rs.Fields("AccountNumber").Value) Then
                BankAccount = Replace(rs.Fields("AccountNumber").Value, ".", "", , , CompareMethod.Text)
                BankAccount = Replace(BankAccount, " ", "", , , CompareMethod.Text)
            End If
        End If
        ' The practice recordset is closed whether or not a row was found, and rs is reused for
        ' the journal query further down.
        rs.Close()


        ' The wait cursor stays until the no-voucher exit or the point after the journal loop
        ' resets it.
        Cursor.Current = Cursors.WaitCursor '15.08.2022
        FNR = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
        ' The header is created before the body. Its MessageId later becomes the GUID that keys
        ' the lnkBetalingEDI row.
        Dim msgHeader As Messages.MsgHead.MsgHeadHandler = CreateMsgHead(Me.KravType) '28.10.2008 skal gå på trygd inne på samleregningsblanketten!

        ' The header's year-specific writer receives the empty handler and returns it with the
        ' combined-claim part added, and the returned handler replaces msg. Every year gets the
        ' same fixed arguments. A system value with no case here, such as IS2007, leaves msg as
        ' the empty handler.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010
                msg = SkrivNoSamleregning09(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2011
                msg = SkrivNoSamleregning11(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2012
                msg = SkrivNoSamleregning12(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2013 '09.04.2013
                msg = SkrivNoSamleregning13(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2014 '09.04.2013
                msg = SkrivNoSamleregning14(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2015 '09.01.2015
                msg = SkrivNoSamleregning15(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2016 '16.01.2016
                msg = SkrivNoSamleregning16(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2017 '12.01.2018
                msg = SkrivNoSamleregning17(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2018
                msg = SkrivNoSamleregning18(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2019
                msg = SkrivNoSamleregning19(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2020 '20.01.2020
                msg = SkrivNoSamleregning20(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2021
                msg = SkrivNoSamleregning21(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2022
                msg = SkrivNoSamleregning22(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2023
                msg = SkrivNoSamleregning23(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2024
                msg = SkrivNoSamleregning24(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2025 '13.01.2025
                msg = SkrivNoSamleregning25(msg, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2026 '12.01.2026
                msg = SkrivNoSamleregning26(msg, FaktID, InsuranceSystem, True, "", False)
        End Select


        Dim strInsystem As String
        ' This builds the journal filter shared by the EEA check and the voucher query. IS2007 or
        ' 0 matches rows stored with either value, and any value from 200801 up matches exactly.
        ' For example, IS2015 gives " AND Journal.InsuranceSystem = " followed by its integer
        ' value. Anything else adds no filter.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2007, 0
                strInsystem = " AND (Journal.InsuranceSystem=0 or Journal.InsuranceSystem=" & OpusNInsuranceSystem.IS2007 & ")"
            Case Is >= 200801
                strInsystem = " AND Journal.InsuranceSystem = " & CInt(InsuranceSystem)
            Case Else
                strInsystem = ""
        End Select

        ' When IsBlockedForEea returns True for this payment and filter, the whole block is
        ' skipped, so nothing is recorded, saved or sent.
        If Not IsBlockedForEea(FaktID, strInsystem) Then
            'Skriver samleregning - Type meldingsdytter, tjeneste, omsorgsnivå.
            'Journal subquery for pasienter knyttet til regningen
            SQL = "SELECT Journal.ID, TKassen.Regningtype, TKassen.RefusjonOrto, TKassen.PasFrikortDato, Pasient.Navn + ' ' + Pasient.Fornavn AS Navn " _
                & "FROM ((Journal LEFT JOIN Journal AS Journal_1 ON Journal.TVRID = Journal_1.TVRID) LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID) LEFT JOIN Pasient ON Journal.PID = Pasient.ID " _
                & "WHERE Journal_1.FaktID = " & FaktID & " " _
                & "AND Journal_1.Kode = Journal.Kode " _
                & "AND Journal.PID <> " & FinnTVRPID(-32000) & strInsystem _
                & " ORDER BY TKassen.RegningType, TKassen.RefusjonOrto, TKassen.PasFrikortDato DESC, Pasient.Navn, Pasient.Fornavn, Journal.ID"
            ' The self-join on TVRID returns every journal row that shares a TVRID and Kode with a
            ' row billed on FaktID, leaving out the PID that FinnTVRPID(-32000) returns. Rows are
            ' sorted by bill type, orthodontic refund, free-card date (newest first), patient name
            ' and journal ID, so rows of the same type arrive together.
            rs = New ADODB.Recordset
            'Rask på svake maskiner:
            rs.CursorLocation = CursorLocationEnum.adUseClient
            ' A client-side cursor makes RecordCount and AbsolutePosition available, and both are
            ' needed for the progress bar. A forward-only server cursor may not report them.
            rs.Open(SQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then
                Dim refType As OpusNRefType
                ' The progress form is kept on top. Its maximum is the row count, and DoEvents
                ' lets it paint before the loop starts.
                ProgressFrm = New frm_Progress
                ProgressFrm.ProgressBar.Minimum = 0
                ProgressFrm.ProgressBar.Maximum = rs.RecordCount
                ProgressFrm.TopMost = True
                ProgressFrm.Show()
                ProgressFrm.Text = "Henter bilag til samleregning"
                System.Windows.Forms.Application.DoEvents()
                Do While Not rs.EOF
                    ' refType holds the current row's Regningtype and is only reassigned when the
                    ' value changes from the previous row.
                    If refType <> BNum(rs.Fields("Regningtype").Value) Then
                        refType = BNum(rs.Fields("Regningtype").Value)
                    End If
                    ' This must pick the same year as the header dispatch above, so that the rows
                    ' and the combined claim come from the same year's format. A system value with
                    ' no case here adds no rows, although the loop still walks them all.
                    Select Case InsuranceSystem
                        Case OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ' For orthodontic rows, ErOrto takes the row's RefusjonOrto
                                    ' value.
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            ' Each journal ID is appended through the year's row writer, and the
                            ' returned handler replaces msg so that the rows build up in query
                            ' order.
                            msg = SkrivNoTrygdRegning09(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2011
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning11(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2012 '07.03.2012
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning12(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2013 '09.04.2013
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning13(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2014 '09.04.2013
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning14(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2015 '09.01.2015
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning15(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2016 '16.01.2016
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning16(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2017 '12.01.2018
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning17(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2018  'New 2018
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning18(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2019 '13.01.2020
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning19(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2020 '04.01.2021
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning20(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2021 '13.01.2022
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning21(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False) 'This is a place to edit when xsd file is updated, just remove the unwanted reftype-condition
                        Case OpusNInsuranceSystem.IS2022 '16.01.2023
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning22(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2023 '05.02.2024
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning23(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False)
                        Case OpusNInsuranceSystem.IS2024
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning24(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False) '28.02.2013
                        Case OpusNInsuranceSystem.IS2025
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning25(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False) '04.02.2025
                        Case OpusNInsuranceSystem.IS2026
                            Select Case refType
                                Case OpusNRefType.Orto
                                    ErOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                                Case OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, 18
                                    If IsDate(rs.Fields("PasFrikortDato").Value) Then
                                    End If
                            End Select
                            System.Windows.Forms.Application.DoEvents()
                            msg = SkrivNoTrygdRegning26(msg, CInt(rs.Fields("ID").Value), False, InsuranceSystem, False) '12.01.2026
                    End Select
                    ' AbsolutePosition starts at 1. With 40 rows, the last one sets the value to
                    ' 40, which equals the maximum set from RecordCount.
                    ProgressFrm.ProgressBar.Value = rs.AbsolutePosition
                    System.Windows.Forms.Application.DoEvents()
                    rs.MoveNext()

                Loop
                ' The progress form is closed after the last row. Its reference is cleared once
                ' the recordset is closed.
                ProgressFrm.Close()
            Else
                ' With no vouchers, nothing is recorded, saved or sent.
                UserMessage.ShowWarning("Fant ikke bilag til samleregning")
                ' This exit happens before anything is stored, and the cursor is reset here
                ' because the shared reset further down is never reached.
                rs.Close()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' After the loop the recordset is still open, and a nonzero State closes it before the
            ' reference is dropped.
            If rs.State Then rs.Close()
            rs = Nothing
            ProgressFrm = Nothing
            Cursor.Current = Cursors.Default '20.02.2024

            ' HasError is a class-level flag read after all writers have run. It is reset before
            ' exiting so the next claim starts clear. No lnkBetalingEDI row exists yet at this
            ' point.
            If HasError Then
                UserMessage.ShowError("Behandlerkrav feilet, generering avbrytes!")
                HasError = False
                Exit Sub
            End If

            ' Without a header, nothing is stored, saved or sent, and the method ends silently.
            If Not msgHeader Is Nothing Then
                ' The GUID returned by CheckGuid for the header's MessageId is the key for the
                ' tracking row and for every delete that undoes it below.
                Dim msgGuid As String = CheckGuid(msgHeader.MessageId)

                ' A row is only added if none exists for this GUID, so the same GUID never creates
                ' a duplicate. ToDisk is set to 1 only for file output.
                SQL = "Select * From lnkBetalingEDI Where MessageGuid='" & msgGuid & "'"
                rs = New ADODB.Recordset
                rs.Open(SQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("BetalingID").Value = FaktID
                    rs.Fields("MessageGuid").Value = msgGuid
                    rs.Fields("ApprecSource").Value = "TOM"
                    If _WriteToFile Then rs.Fields("ToDisk").Value = 1
                    rs.Update()
                End If
                rs.Close()

                'Serialiser meldinger til FileStream og legg ved melding/signer melding
                Dim bStream As MemoryStream = msg.SerializeMessage

                ' The body was serialized into bStream just above. Targets, payload and the two
                ' StepOut calls all come before signing and the header's own serialization, so the
                ' payload is part of what gets signed and written.
                msgHeader.AddDocumentTarget(Nothing, Nothing, Nothing, Nothing, Nothing, FraDato, TilDato, Nothing, Nothing)
                msgHeader.AddRefDocTarget(DateTime.Now, "XML", FaktID, Nothing, Nothing, Nothing, Nothing)

                'Legg dokument til meldingen
                msgHeader.AddPayload(bStream)

                'Gå ut av targeting
                msgHeader.StepOut()
                msgHeader.StepOut()

                ' Only messages that are sent get signed. If the smart card fails, the tracking
                ' row is deleted and the method exits, so the payment can be generated again.
                If Not _WriteToFile Then '13.05.2010
                    Try
                        msgHeader.SignUsingSmartCard()
                    Catch ex As Exception
                        UserMessage.ShowError("Signering med smartkort feilet. Sending avbrytes, prøv igjen!" & vbNewLine & vbNewLine & ex.ToString)
                        Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & msgGuid & "'")
                        Exit Sub
                    End Try
                End If

                ' Serialization comes after signing, so the stream that is written or sent already
                ' carries the signature.
                Dim aStream As MemoryStream = msgHeader.SerializeMessage

                Try

                    ' In file mode the signed-free header stream is written to a file the user
                    ' picks. Cancelling or failing removes the tracking row.
                    If _WriteToFile Then
                        Dim saveAs As New SaveFileDialog
                        saveAs.Title = "Lagre HELFO xml til fil"
                        saveAs.Filter = "HELFO xml fil|Behandlerkrav*.xml"
                        ' The suggested file name is "Behandlerkrav_" followed by EDIDato of today
                        ' and ".xml".
                        saveAs.FileName = "Behandlerkrav_" & mod_Misc.EDIDato(Today()) & ".xml"

                        If (saveAs.ShowDialog = Windows.Forms.DialogResult.OK) Then
                            Try
                                ' The last four characters are compared in upper case. "krav.XML"
                                ' is kept as it is, while "krav" becomes "krav.xml".
                                If Not (Mid(saveAs.FileName.ToUpper, Len(saveAs.FileName) - 3, 4)) = ".xml".ToUpper Then
                                    saveAs.FileName &= ".xml"
                                End If
                                ' FileMode.Create overwrites an existing file of the same name.
                                Using fileStream As New IO.FileStream(saveAs.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                                    aStream.WriteTo(fileStream)
                                    fileStream.Flush()
                                End Using
                                UserMessage.ShowInformation("Samleregning skrevet til disk.")
                            Catch ex As Exception
                                UserMessage.ShowError("Feil ved skriving av xml til disk!" & vbNewLine & vbNewLine & ex.ToString)
                                ' If the write fails, the tracking row is removed, since no file
                                ' was saved.
                                Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & msgGuid & "'")
                            End Try
                        Else
                            ' If the user cancels the dialog, the tracking row is removed as well,
                            ' because nothing was saved.
                            Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & msgGuid & "'")
                        End If
                    Else
                        ' Settings 0 to 3 supply the server app, port, host and name, and an empty
                        ' setting leaves its value "". Any exception while reading is swallowed,
                        ' which leaves the later values blank.
                        Dim setting As OPUS.General.Setting = Nothing
                        Dim serverApp As String = ""
                        Dim serverPort As String = ""
                        Dim serverHost As String = ""
                        Dim serverName As String = ""
                        Try
                            setting = _galbemexSettings(0)
                            If Not setting.IsValueEmpty Then
                                serverApp = CStr(setting.Value)
                            End If
                            setting = _galbemexSettings(1)
                            If Not setting.IsValueEmpty Then
                                serverPort = CStr(setting.Value)
                            End If
                            setting = _galbemexSettings(2)
                            If Not setting.IsValueEmpty Then
                                serverHost = CStr(setting.Value)
                            End If
                            setting = _galbemexSettings(3)
                            If Not setting.IsValueEmpty Then
                                serverName = CStr(setting.Value)
                            End If
                        Catch ex As Exception
                        End Try

                        Dim oSet As New Galbemex.Samhandling.KomClient.ClientCore.ApplicationInterface
                        ' A blank port makes CInt throw. That exception lands in the outer Catch,
                        ' which deletes the tracking row.
                        oSet.SetServerURL(serverApp, CInt(serverPort), serverHost, serverName, 20000, False, Nothing, 0, Nothing, Nothing)
                        ' The header goes to HOrgNr with "ENH". The success message only appears
                        ' if SendMessage returns without throwing.
                        oSet.SendMessage(Me.HOrgNr, "ENH", Nothing, Nothing, msgHeader)
                        UserMessage.ShowInformation("Samleregning sendt til HELFO.")
                    End If

                Catch ex As Exception
                    ' Any exception in the file or send path, except those already caught during
                    ' the file write, ends here and removes the tracking row so the payment is not
                    ' left marked as sent.
                    UserMessage.ShowError("Feil ved sending!" & vbNewLine & vbNewLine & ex.ToString)
                    Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & msgGuid & "'")
                End Try

            End If
        End If

    End Sub
#End Region

End Class
End Namespace
