' Builds a collective claim for one payment to HELFO and either saves it as an XML file or signs
' it with a smart card and sends it. The method keeps its state in class fields: the connection
' (Con), KravType, the practitioner's personal number, and the business's name, phones, address
' and bank account. It then fills a MsgHeadHandler and a BehandlerKravHandler in a fixed order:
' create the header, add the collective bill, append one bill per journal row, serialize, add
' targets, embed the claim, then sign. A lnkBetalingEDI row keyed by the message GUID is written
' before output and deleted again on each failure path that is caught, so it remains only after a
' successful save or send.
Option Strict Off
Option Explicit On

Imports Opus.Helfo.BizTalkReference
Imports System.ServiceModel


Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports Opus.DataAdaptor
Imports Helfo.XMLGeneric

Imports OPUS.OpusHelpersCS

Imports ADODB
Imports OPUS.UI.General

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Builds one collective claim for payment FaktID. It reads the business details for
    ''' practitioner license _BID and the business of _RID, appends every treatment bill linked to
    ''' FaktID for the given insurance system, and records the message GUID in lnkBetalingEDI. It
    ''' then either saves the XML to a file (_WriteToFile) or signs it with the smart card and sends
    ''' it. When signing, writing, sending or an unexpected error fails, the
    ''' lnkBetalingEDI row is deleted again.
    ''' </summary>
    Public Sub SkrivNoAlleRegn(ByVal FaktID As Integer, ByVal _RID As Integer, ByVal _BID As Integer, ByVal Dato As Date, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal _Con As ADODB.Connection, Optional ByVal _WriteToFile As Boolean = False)
        ' Starts at the enum's default of 0 and is only changed inside the loop below, when a
        ' row's Regningtype differs from the last one seen.
        Dim RefTypeId As OpusNRefType
        Dim RsTVR As ADODB.Recordset
        Dim SQLTVR As String = ""
        Dim PList As frm_Progress
        Dim MyMessageID As String
        ' Accumulates the claim. Every SkrivNoSamleregningNN and SkrivNoTrygdRegningNN call
        ' receives this handler and its return value replaces it, so the bills pile up in one
        ' object that is serialized after the loop.
        Dim cBK As New BehandlerKravHandler

        ' Con is a class field. After these two lines it refers to the caller's connection, and
        ' every query, insert and delete below runs on it.
        Con = New ADODB.Connection
        Con = _Con

        ' KravType is "TOM" in both modes. It goes to CreateMsgHead, and the same text is stored
        ' later as ApprecSource in lnkBetalingEDI.
        If _WriteToFile = True Then
            KravType = "TOM"
        Else
            KravType = "TOM"
        End If
        RsTVR = New ADODB.Recordset
        ' The two queries differ only in the name column. Project installations use
        ' MainActor.LastName as DisplayedName, and the others use MainActor.DisplayedName. Both
        ' return one business row for the practitioner license _BID linked to the business derived
        ' from _RID.
        If OPUS.Global.OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.Project Then
            SQLTVR = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.LastName AS DisplayedName, MainActor.Home, "
            SQLTVR = SQLTVR & "MainActor.[Work], MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber "
            SQLTVR = SQLTVR & "FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID INNER JOIN "
            SQLTVR = SQLTVR & "MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID LEFT OUTER JOIN "
            SQLTVR = SQLTVR & "Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID "
            SQLTVR = SQLTVR & "WHERE (EmployeeActor.EmployeeLicenseID = " & _BID & ") AND (lnkEmployeeBusiness.Business_ID = " & getBusinessIDfromRID(_RID) & ")"
        Else
            SQLTVR = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.DisplayedName, MainActor.Home, MainActor.[Work], "
            SQLTVR = SQLTVR & "MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber "
            SQLTVR = SQLTVR & "FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID INNER JOIN "
            SQLTVR = SQLTVR & "MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID LEFT OUTER JOIN "
            SQLTVR = SQLTVR & "Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID "
            SQLTVR = SQLTVR & "WHERE (EmployeeActor.EmployeeLicenseID = " & _BID & ") AND (lnkEmployeeBusiness.Business_ID = " & getBusinessIDfromRID(_RID) & ")"
        End If
        ' When no row matches, none of the organisation fields below are assigned, so they keep
        ' whatever values the class fields already held.
        RsTVR.Open(SQLTVR, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not RsTVR.EOF Then
            ' The practitioner's personal number is looked up only when writing to file. In send
            ' mode PersNr and PersNrIdent are left untouched.
            If _WriteToFile Then
                Dim RsEmp As New ADODB.Recordset
                RsEmp.Open("SELECT EmployeeActor.ActorID, EmployeeActor.EmployeeLicenseID, MainActor.BirthDate, MainActor.PersonalNo, MainActor.HasDNumber, MainActor.DisplayedPersonalNo FROM EmployeeActor INNER JOIN MainActor ON EmployeeActor.ActorID = MainActor.ActorID WHERE (EmployeeActor.EmployeeLicenseID = " & _BID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not RsEmp.EOF Then
                    ' A non-zero HasDNumber takes the DNR branch, where BuildDNumber turns the
                    ' birth date into the leading part. Otherwise the birth date is formatted
                    ' directly. Both branches reject the data unless Birthdate is a date and
                    ' PersonalNo is exactly 5 characters.
                    If RsEmp!HasDNumber <> 0 Then
                        ' On invalid data the user is told to fill in the full personal number on
                        ' the personnel card. Both recordsets are closed and the method returns
                        ' before any message or lnkBetalingEDI row exists.
                        If Not IsDate(RsEmp!Birthdate) Or Not Len(BStr(RsEmp!PersonalNo)) = 5 Then
                            UserMessage.ShowError("Behandlerens fulle personnummer må fylles ut på personaliakortet" & vbCrLf & "før innsending kan utføres!")
                            RsEmp.Close()
                            RsTVR.Close()
                            Exit Sub
                        End If
                        PersNr = BuildDNumber(RsEmp!BirthDate) & BStr(RsEmp!PersonalNo)
                        PersNrIdent = "DNR"
                    Else
                        If Not IsDate(RsEmp!Birthdate) Or Not Len(BStr(RsEmp!PersonalNo)) = 5 Then
                            UserMessage.ShowError("Behandlerens fulle personnummer må fylles ut på personaliakortet" & vbCrLf & "før innsending kan utføres!")
                            RsEmp.Close()
                            RsTVR.Close()
                            Exit Sub
                        End If
                        ' Example: a birth date of 7 March 1985 and PersonalNo "12345" give
                        ' "070385" & "12345" = "07038512345", tagged FNR.
                        PersNr = Format(RsEmp!BirthDate, "ddMMyy") & RsEmp!PersonalNo
                        PersNrIdent = "FNR"
                    End If
                Else
                    ' When no employee row exists for _BID, the number and its ident are cleared
                    ' rather than left from an earlier call.
                    PersNr = ""
                    PersNrIdent = ""
                End If
                RsEmp.Close()
            End If

            ' Each value is trimmed through LTStrTrim before it is stored in a class field for
            ' later use by the message builders.
            orgName = LTStrTrim(RsTVR!DisplayedName)
            orgNo = LTStrTrim(RsTVR!OrgNo)
            homePhone = LTStrTrim(RsTVR!Home)
            workPhone = LTStrTrim(RsTVR!Work)
            mobilePhone = LTStrTrim(RsTVR!Mobile)
            faxPhone = LTStrTrim(RsTVR!Fax)
            streetAdr = LTStrTrim(RsTVR!Address1)
            postBox = LTStrTrim(RsTVR!Address2)
            city = LTStrTrim(RsTVR!City)
            postalCode = LTStrTrim(RsTVR!PostalCode)
            If Not IsDBNull(RsTVR!AccountNumber) Then
                ' Dots and spaces are stripped, so "1234.56.78901" and "1234 56 78901" both become
                ' "12345678901". When AccountNumber is null, bankAccount is left as it was.
                bankAccount = Replace(RsTVR!AccountNumber, ".", "", 1, -1, CompareMethod.Text)
                bankAccount = Replace(bankAccount, " ", "", 1, -1, CompareMethod.Text)
            End If
        End If
        RsTVR.Close()

        Cursor.Current = Cursors.WaitCursor

        Dim RefNr As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        Dim cMsgHead As MsgHeadHandler
        ' The header is created before any bill is added. Whether it is Nothing is checked only
        ' after the loop, so the bills are gathered either way.
        cMsgHead = CreateMsgHead(KravType)


        ' Adds the collective-bill part for the payment through the builder matching the insurance
        ' system. Systems outside IS2009 to IS2026 match no case, and cBK then stays an empty new
        ' handler.
        Select Case InsuranceSystem
            Case OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010
                cBK = SkrivNoSamleregning09(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2011
                cBK = SkrivNoSamleregning11(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2012
                cBK = SkrivNoSamleregning12(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2013
                cBK = SkrivNoSamleregning13(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2014
                cBK = SkrivNoSamleregning14(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2015
                cBK = SkrivNoSamleregning15(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2016
                cBK = SkrivNoSamleregning16(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2017
                cBK = SkrivNoSamleregning17(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2018
                cBK = SkrivNoSamleregning18(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2019
                cBK = SkrivNoSamleregning19(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2020
                cBK = SkrivNoSamleregning20(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2021
                cBK = SkrivNoSamleregning21(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2022
                cBK = SkrivNoSamleregning22(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2023
                cBK = SkrivNoSamleregning23(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2024
                cBK = SkrivNoSamleregning24(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2025
                cBK = SkrivNoSamleregning25(cBK, FaktID, InsuranceSystem, True, "", False)
            Case OpusNInsuranceSystem.IS2026
                cBK = SkrivNoSamleregning26(cBK, FaktID, InsuranceSystem, True, "", False)

        End Select


        Dim strInsuranceSystem As String

        ' Builds the SQL filter on Journal.InsuranceSystem. 0 and IS2007 accept both of those
        ' values. IS2008 and later match exactly, for example IS2015 appends " AND
        ' Journal.InsuranceSystem = " followed by the enum's numeric value. Any other value adds
        ' no filter.
        Select Case InsuranceSystem
            Case 0, OpusNInsuranceSystem.IS2007
                strInsuranceSystem = " AND (Journal.InsuranceSystem=0 or Journal.InsuranceSystem=" & OpusNInsuranceSystem.IS2007 & ")"
            Case Is >= OpusNInsuranceSystem.IS2008
                strInsuranceSystem = " AND Journal.InsuranceSystem = " & InsuranceSystem
            Case Else
                strInsuranceSystem = ""
        End Select
        ' The check gets the same filter as the bill query. When it returns True the method stops
        ' before any lnkBetalingEDI row is written, so there is nothing to delete.
        If IsBlockedForEea(FaktID, strInsuranceSystem) Then
            Exit Sub
        End If

        ' The self-join on TVRID selects every Journal row whose treatment bill has a row with
        ' this FaktID and the same Kode. The ORDER BY groups rows by bill type, then refund, then
        ' free-card date (newest first), then patient name and journal ID, so bills of one type
        ' are appended together.
        SQLTVR = "SELECT Journal.ID, TKassen.Regningtype, TKassen.RefusjonOrto, TKassen.PasFrikortDato, Pasient.Navn + ' ' + Pasient.Fornavn AS Navn FROM ((Journal LEFT JOIN Journal AS Journal_1 ON Journal.TVRID = Journal_1.TVRID) LEFT JOIN TKassen ON Journal.TVRID = TKassen.ID) LEFT JOIN Pasient ON Journal.PID = Pasient.ID WHERE Journal_1.FaktID = " & FaktID & " AND Journal_1.Kode = Journal.Kode AND Journal.PID <> " & FinnTVRPID(-32000) & strInsuranceSystem & " ORDER BY TKassen.RegningType, TKassen.RefusjonOrto, TKassen.PasFrikortDato DESC, Pasient.Navn, Pasient.Fornavn, Journal.ID"
        RsTVR = New ADODB.Recordset
        ' A client-side cursor is used so that RecordCount returns the real row count. A
        ' forward-only server cursor in ADO reports -1, which would break the progress bar
        ' maximum.
        RsTVR.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTVR.Open(SQLTVR, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not RsTVR.EOF Then
            ' The progress form stays on top and DoEvents lets it paint before the loop starts. It
            ' is closed only on the path that has rows.
            PList = New frm_Progress
            PList.ProgressBar.Minimum = 0
            PList.ProgressBar.Maximum = RsTVR.RecordCount
            PList.TopMost = True
            PList.Show()
            PList.Text = "Henter bilag til samleregning"
            System.Windows.Forms.Application.DoEvents()

            Do While Not RsTVR.EOF
                ' Because rows come ordered by Regningtype, this value changes only at a group
                ' boundary. For example, rows with types 1,1,3 update it on the first and third
                ' row.
                If RefTypeId <> BNum(RsTVR!Regningtype) Then
                    RefTypeId = BNum(RsTVR!Regningtype)
                End If
                Dim iluf As Integer


                ' Picks the per-bill builder for the insurance system and passes Journal.ID. Each
                ' case calls the builder with the same year suffix as its case, and systems
                ' outside IS2009 to IS2026 append nothing for the row.
                Select Case InsuranceSystem

                    Case OpusNInsuranceSystem.IS2009, OpusNInsuranceSystem.IS2010
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        ' DoEvents before each builder call keeps the window responsive while a
                        ' long bill list is processed.
                        cBK = SkrivNoTrygdRegning09(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2011
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning11(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2012
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning12(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2013
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning13(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2014
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning14(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2015
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning15(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2016
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning16(cBK, RsTVR!ID, False, InsuranceSystem, False)

                    Case OpusNInsuranceSystem.IS2017
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning17(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2018
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning18(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2019
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning19(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2020
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning20(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2021
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning21(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2022
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning22(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2023
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning23(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2024
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning24(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2025
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning25(cBK, RsTVR!ID, False, InsuranceSystem, False)
                    Case OpusNInsuranceSystem.IS2026
                        Select Case RefTypeId
                            Case OpusNRefType.Orto 'Refusjon
                                iluf = BNum(RsTVR!RefusjonOrto)
                            Case OpusNRefType.Bidrag, OpusNRefType.PerioRehabImplantat
                            Case OpusNRefType.PerioRehab, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, 18
                                If IsDate(RsTVR!PasFrikortDato) Then
                                End If
                        End Select
                        System.Windows.Forms.Application.DoEvents()
                        cBK = SkrivNoTrygdRegning26(cBK, RsTVR!ID, False, InsuranceSystem, False)
                End Select

                ' AbsolutePosition is 1-based in ADO, so the last row sets the bar to RecordCount,
                ' which equals its Maximum.
                PList.ProgressBar.Value = RsTVR.AbsolutePosition
                System.Windows.Forms.Application.DoEvents()
                RsTVR.MoveNext() 'Neste tannbehandlingsregning.
            Loop
            PList.Close()
        Else
            ' With no matching bills the user is warned and the method returns. The cursor is
            ' restored here, and no lnkBetalingEDI row or output is produced.
            UserMessage.ShowWarning("Fant ikke bilag til samleregning")
            RsTVR.Close()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' On the loop path the recordset is still open, while the empty path has already closed
        ' and returned, so closing is guarded by its state.
        If RsTVR.State <> ObjectStateEnum.adStateClosed Then RsTVR.Close()
        RsTVR = Nothing
        PList = Nothing
        Cursor.Current = Cursors.Default

        ' When CreateMsgHead returned Nothing, the method ends here with no row, no file and no
        ' message to the user.
        If Not cMsgHead Is Nothing Then

            ' The GUID from the header is the key for the lnkBetalingEDI insert and for every
            ' later delete that rolls it back.
            MyMessageID = CheckGuid(cMsgHead.MessageId)

            RsTVR = New ADODB.Recordset
            ' A keyset cursor with optimistic locking is used because the recordset is written
            ' through AddNew and Update. When a row with this GUID already exists, nothing is
            ' added, so a repeated call does not duplicate it.
            RsTVR.Open("Select * From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If RsTVR.EOF Then
                RsTVR.AddNew()
                RsTVR!BetalingID = FaktID
                RsTVR!MessageGuid = MyMessageID
                RsTVR!ApprecSource = "TOM"
                If _WriteToFile = True Then
                    ' ToDisk is set only for file output. In send mode the column keeps its
                    ' database default.
                    RsTVR!ToDisk = 1
                End If

                RsTVR.Update()
            End If
            RsTVR.Close()

            ' The claim XML is serialized before the header targets are added and before getXml is
            ' read for embedding. The class fields FraDato and TilDato supply the period in the
            ' document target.
            cBK.SerializeMessage()
            cMsgHead.AddDocumentTarget(Nothing, _
                                       Nothing, _
                                       Nothing, _
                                       Nothing, _
                                       Nothing, _
                                       FraDato, _
                                       TilDato, _
                                       Nothing, _
                                       Nothing)
            cMsgHead.AddRefDocTarget(DateTime.Now, _
                                     "XML", _
                                     FaktID, _
                                     Nothing, _
                                     Nothing, _
                                     Nothing, _
                                     Nothing, _
                                     Nothing)
            ' The two StepOut calls come after the targets and before AddBehandlerKrav, so the
            ' claim is added only after the builder has stepped out twice.
            cMsgHead.StepOut()
            cMsgHead.StepOut()
            cMsgHead.AddBehandlerKrav(cBK.getXml)
            ' Only the send route is signed. The file route writes the unsigned serialized header.
            ' Signing comes after AddBehandlerKrav, so the claim is already in the message when it
            ' is signed.
            If Not _WriteToFile Then
                Try
                    cMsgHead.SignUsingSmartCard()
                Catch ex As Exception
                    ' A signing failure shows the full exception, removes the GUID row and returns
                    ' without sending anything.
                    UserMessage.ShowError("Signering med smartkort feilet. Sending avbrytes, prøv igjen!" & vbCrLf & vbCrLf & ex.ToString)
                    Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                    Exit Sub
                End Try
            End If

            ' This stream is what the file route writes. The send routes use cMsgHead.SignedXml
            ' instead.
            Dim retStream As System.IO.MemoryStream = cMsgHead.SerializeMessage()

            Try
                If _WriteToFile Then

                    ' The dialog suggests "Behandlerkrav_" plus EDIDato of today, and its filter
                    ' shows only files matching Behandlerkrav*.xml.
                    Dim SaveFileDialog1 As New SaveFileDialog()

                    SaveFileDialog1.Title = "Lagre HELFO xml til fil"

                    SaveFileDialog1.Filter = "HELFO xml fil|Behandlerkrav*.xml"
                    SaveFileDialog1.FileName = "Behandlerkrav_" & EDIDato(Today()) & ".xml"

                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

                        Try

                            ' Compares the last four characters case-insensitively. For example,
                            ' "C:\a\krav.XML" ends in ".XML" and is kept, while "C:\a\krav"
                            ' becomes "C:\a\krav.xml".
                            If Not Mid(SaveFileDialog1.FileName.ToUpper(), Len(SaveFileDialog1.FileName) - 3, 4) = ".xml".ToUpper() Then
                                SaveFileDialog1.FileName &= ".xml"
                            End If

                            ' FileMode.Create replaces an existing file of that name. WriteTo
                            ' copies the whole memory stream no matter where its current position
                            ' is.
                            Using fs As FileStream = New FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write)
                                retStream.WriteTo(fs)
                                fs.Flush()
                            End Using

                            UserMessage.ShowInformation("Samleregning skrevet til disk.")

                        Catch ex As Exception
                            ' A write failure shows the exception and deletes the GUID row, so the
                            ' payment carries no trace of a file that was never written.
                            UserMessage.ShowError("Feil ved skriving av xml til disk!" & vbCrLf & vbCrLf & ex.ToString)
                            Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                        End Try
                    Else
                        ' Cancelling the dialog also deletes the GUID row, so nothing records this
                        ' payment as saved.
                        Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                    End If
                Else
                    Dim _opusSetting As OPUS.General.Setting = Nothing

                    Dim _udi As String = ""
                    Dim _udiSource As String = ""
                    Dim _endpoint As String = ""
                    Dim _senderID As String = ""

                    Try

                        ' Setting group 9004 item 0 selects the route. Value 1 calls SendToGalbemex
                        ' with group 9005 items 0 to 3: udi, udi source, endpoint and sender id.
                        ' Value 2 posts to the web service whose address is group 9006 item 0.
                        _galbemexSettings = _opusSettings.GetSettingGroup(9004)
                        ' _galbemexSettings and _opusSettings are class fields. The group is
                        ' looked up again for each route, and _opusSetting is reused as the
                        ' current item.
                        _opusSetting = _galbemexSettings.Item(0)
                        'Sender via galbemex 
                        If BNum(_opusSetting.Value) = 1 Then
                            ' Each of the four items is copied only when it is not empty.
                            ' Otherwise its variable stays "" and is passed as such.
                            _galbemexSettings = _opusSettings.GetSettingGroup(9005)

                            _opusSetting = _galbemexSettings.Item(0)
                            If Not _opusSetting.IsValueEmpty Then
                                _udi = _opusSetting.Value
                            End If

                            _opusSetting = _galbemexSettings.Item(1)
                            If Not _opusSetting.IsValueEmpty Then
                                _udiSource = _opusSetting.Value
                            End If

                            _opusSetting = _galbemexSettings.Item(2)
                            If Not _opusSetting.IsValueEmpty Then
                                _endpoint = _opusSetting.Value
                            End If

                            _opusSetting = _galbemexSettings.Item(3)
                            If Not _opusSetting.IsValueEmpty Then
                                _senderID = _opusSetting.Value
                            End If

                            Dim _err As String = ""
                            _err = SendToGalbemex(_udi, _udiSource, _endpoint, _senderID, cMsgHead.SignedXml)

                            ' SendToGalbemex returns an empty string on success and error text
                            ' otherwise.
                            If _err <> "" Then
                                UserMessage.ShowError("Feil ved sending til HELFO" & vbCrLf & _err)
                                Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                                Exit Sub
                            End If

                        ElseIf BNum(_opusSetting.Value) = 2 Then

                            ' Group 9006 item 0 must hold the web service address. An empty or
                            ' blank value opens the settings form once before the method gives up.
                            _galbemexSettings = _opusSettings.GetSettingGroup(9006)
                            _opusSetting = _galbemexSettings.Item(0)

                            If _opusSetting.IsValueEmpty Or _opusSetting.Value = "" Then
                                UserMessage.ShowInformation("Innstillinger for Communicate web service ikke satt." & vbCrLf & _
                                             "Innstillinger vil vises nå.")

                                ' The settings form is shown modally, and the group is read again
                                ' afterwards, so a value entered there is used at once.
                                Dim _frm As New frm_Settings
                                _frm.ShowDialog()
                                _galbemexSettings = _opusSettings.GetSettingGroup(9006)
                                _opusSetting = _galbemexSettings.Item(0)

                                If _opusSetting.IsValueEmpty Or _opusSetting.Value = "" Then
                                    ' When the address is still missing after the form closes,
                                    ' sending is aborted and the GUID row is removed.
                                    UserMessage.ShowError("Innstillinger ikke angitt, sending avbrytes!")
                                    Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                                    Exit Sub
                                End If
                            End If

                            ' The signed XML is sent twice within one message object: as text in
                            ' XmlMessage, and as its UTF-8 bytes encoded in Base64. For example,
                            ' "<a/>" gives "PGEvPg==". The type is fixed to "BEHANDLERKRAV".
                            Dim im As Helfo.BizTalkReference.Message = New Helfo.BizTalkReference.Message()
                            im.XmlMessage = cMsgHead.SignedXml
                            Dim messageBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(im.XmlMessage)
                            im.MessageBase64 = System.Convert.ToBase64String(messageBytes)
                            im.MessageType = "BEHANDLERKRAV"

                            ' The address comes directly from the setting. A malformed value makes
                            ' the Uri constructor throw, and the outer handler below catches it
                            ' and deletes the GUID row.
                            Dim epa As EndpointAddress = New EndpointAddress(New Uri(_opusSetting.Value), New System.ServiceModel.Channels.AddressHeader() {})
                            ' A default BasicHttpBinding is used with no extra configuration, and
                            ' the proxy is built from this binding and endpoint rather than from a
                            ' configuration file.
                            Dim bha As BasicHttpBinding = New BasicHttpBinding()
                            Dim proxy As New Helfo.BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_PortClient(bha, epa)

                            Try
                                proxy.TransferMessage(im)

                            Catch ex As Exception
                                ' A transfer failure shows the exception and rolls back the GUID
                                ' row. The success message is reached only when TransferMessage
                                ' returns normally.
                                UserMessage.ShowError("Feil ved sending!" & vbCrLf & vbCrLf & ex.ToString)
                                Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                                Exit Sub
                            End Try
                        Else
                            ' Any route value other than 1 or 2, such as 0, is treated as missing
                            ' configuration. Nothing is sent and the GUID row is removed.
                            UserMessage.ShowError("Innstillinger ikke angitt, sending avbrytes!")
                            Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                            Exit Sub
                        End If

                    Catch ex As Exception
                        ' Catches failures from reading settings, building the endpoint or proxy,
                        ' and the route-1 call. Each one ends with the GUID row deleted and no
                        ' success message.
                        UserMessage.ShowError("Feil ved sending!" & vbCrLf & vbCrLf & ex.ToString)
                        Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
                        Exit Sub

                    End Try

                    ' Shown only when neither route exited early. The lnkBetalingEDI row inserted
                    ' above stays as the record of the sent message.
                    UserMessage.ShowInformation("Samleregning sendt til HELFO.")
                End If

            Catch ex As Exception
                ' The outermost handler covers both branches, catching anything the inner handlers
                ' do not, such as a failure creating or showing the save dialog. It also removes
                ' the GUID row.
                UserMessage.ShowError("Feil ved sending!" & vbCrLf & vbCrLf & ex.ToString)
                Con.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & MyMessageID & "'")
            End Try

        End If
    End Sub


End Class
End Namespace
