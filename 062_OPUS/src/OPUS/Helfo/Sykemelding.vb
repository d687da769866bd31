' Builds a sick-leave message for one stored form row, wraps it in a MsgHead envelope, and then
' either saves it unsigned to an XML file or signs it with a smart card and sends it to HELFO over
' one of two configured routes. CreateSykemelding picks the 2019 or the 2011 builder from codeX.
' Each builder opens the form row into rsNAV, calls CreateSykMeldMsgHead (which loads the sender
' fields and then runs CreateMsgHead), records the message id in the database, builds the body
' with a Chilkat node cursor and attaches it to the envelope. Much state lives in class fields
' that one step sets and a later step reads: rsNAV, SykmeldingVersion, the sender contact fields,
' receiverName and receiverOrgNo, _employeePersonalNo, Gjelder and the message documents. An
' instance therefore carries values from one call into the next. SjekkStatus and the ID lookup
' helpers read the same tables to report how far a form has got.
Option Explicit On

Imports System
Imports System.Collections
Imports System.Xml
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Drawing.Text
Imports RALLAVIK.Helfo.GalbemexHelper
Imports RALLAVIK.Helfo.GalbemexHelper.SykmeldingHandler
Imports RALLAVIK.Helfo.GalbemexHelper.DialogmeldingHandler

Imports Galbemex.Samhandling.KomClient.ClientCore

Namespace OPUS.Helfo
Public Class Sykemelding

    Private bytSykemelding As Byte()
    Private strSykemelding As String = ""
    ''' <summary>
    ''' Signed envelope, set only by SignUsingSmartCard; on an instance that has only taken the file
    ''' route it stays Nothing.
    ''' </summary>
    Private xmlSykemeldingSigned As XmlDocument
    ''' <summary>
    ''' The whole MsgHead message as a Chilkat document. Each builder replaces it with the unsigned
    ''' envelope, SignUsingSmartCard then overwrites its Content with the signed text, and
    ''' SaveToFile and the web-service route both read it.
    ''' </summary>
    Private xmlSykemelding As Chilkat.Xml
    Private xmlMsgInfo As Chilkat.Xml
    ''' <summary>
    ''' Cursor into the body document. NewChild results are assigned back to it to step down, and
    ''' GetParent2 moves the same object up, so its position at any line depends on every earlier
    ''' call in the builder.
    ''' </summary>
    Private xmlMsgDoc As Chilkat.Xml
    Private xmlSigned As SignedXml
    Private V As New Volven
    Private tag As String()
    ''' <summary>
    ''' The form row being sent. The active builder opens it with a keyset cursor and optimistic
    ''' locking so MsgId can be written back. CreateMsgHead and BuildSenderXml read it too, so it
    ''' must be open before they run.
    ''' </summary>
    Private rsNAV As ADODB.Recordset
    Private adoCon As ADODB.Connection
    ''' <summary>
    ''' CreateSykemelding2011 sets it from the first true Field_0_x flag to 1, 2 or 3. When no flag
    ''' is true it keeps the value of an earlier call, starting at 0, and 0 skips every block gated
    ''' on Select Case Gjelder.
    ''' </summary>
    Private Gjelder As Integer = 0
    ''' <summary>
    ''' Settings source created in the constructor; both the constructor and SendToPartner pull
    ''' setting groups from it.
    ''' </summary>
    Private _rallavikSettings As OPUS.Global.OpusSetting = Nothing
    Private _galbemexSettings As OPUS.General.GroupSetting = Nothing
    ''' <summary>
    ''' Health professional's personal number with dashes removed, set by CreateMsgHead from the
    ''' Journal-linked employee row. The 2019 builder stops when it is still blank, and it keeps any
    ''' value from an earlier call on the same instance.
    ''' </summary>
    Private _employeePersonalNo As String = ""
    ''' <summary>
    ''' Copied from orgName and orgNo in CreateMsgHead, or from the Business row in BuildSenderXml.
    ''' </summary>
    Private senderOrgNo As String = ""
    Private senderName As String = ""
    ''' <summary>
    ''' Filled by CreateMsgHead's receiver lookup or by BuildReceiverXml. The instance
    ''' SendToGalbemex addresses the message with them, using the org number as the single ENH
    ''' receiver ident.
    ''' </summary>
    Private receiverOrgNo As String = ""
    Private receiverName As String = ""
    Private ConversationID As String = ""
    Private xmlEncoding As String = "UTF-8"
    ''' <summary>
    ''' Prolog that SignUsingSmartCard prepends when the text lacks it. It is built once from
    ''' xmlEncoding when the field initialisers run, so changing xmlEncoding later does not change
    ''' it.
    ''' </summary>
    Private xmlHeader As String = "<?xml version=""1.0"" encoding=""" & xmlEncoding & """?>"
    Private orgName As String = ""
    Private orgNo As String = ""
    ''' <summary>
    ''' Identity number and its type (DNR or FNR). CreateSykMeldMsgHead may fill them for the
    ''' sender, and CreateMsgHead first reads them for the sender ident test and then overwrites
    ''' them with the patient's.
    ''' </summary>
    Private PersNr As String = ""
    Private PersNrIdent As String = ""
    ''' <summary>
    ''' Sender address and phone fields, filled from the business row by CreateSykMeldMsgHead and
    ''' consumed by CreateMsgHead. When that lookup finds no row they keep their previous values,
    ''' which are empty on a fresh instance.
    ''' </summary>
    Private streetAdr As String = ""
    Private postalCode As String = ""
    Private city As String = ""
    Private postBox As String = ""
    Private country As String = ""
    Private homePhone As String = ""
    Private workPhone As String = ""
    Private mobilePhone As String = ""
    Private faxPhone As String = ""

    ''' <summary>
    ''' Keeps the caller's connection for every query in the class and reads the SykMeldSettings
    ''' group up front; no database work happens here.
    ''' </summary>
    Public Sub New(_adoCon As ADODB.Connection)
        adoCon = _adoCon
        _rallavikSettings = New OPUS.Global.OpusSetting(False)
        _galbemexSettings = _rallavikSettings.GetSettingGroup(OPUS.Global.SettingStructureType.SykMeldSettings)
    End Sub

    ''' <summary>
    ''' Signs the current xmlSykemelding in place. The text is cut from the first "&lt;MsgHead" to
    ''' the end, which drops any prolog or leading text, and the header is added back before
    ''' parsing. When "&lt;MsgHead" is absent, InStr gives 0 and Mid throws, and the builders' Try
    ''' blocks turn that into the signing-failure path.
    ''' </summary>
    Public Sub SignUsingSmartCard()
        Dim doc As New XmlDocument
        doc.PreserveWhitespace = False
        Dim strDocument As String
        strDocument = Mid(xmlSykemelding.GetXml().ToString(), InStr(xmlSykemelding.GetXml().ToString(), "<MsgHead".ToString, CompareMethod.Binary), Len(xmlSykemelding.GetXml().ToString))
        ' The prolog test uses CompareMethod.Text, so a prolog that differs only in letter case
        ' still counts as present and is not added twice.
        If InStr(strDocument, xmlHeader, CompareMethod.Text) = 0 Then
            strDocument = xmlHeader + strDocument
        End If
        doc.LoadXml(strDocument)

        ' The smart-card class returns the signed document as a string, which is parsed again
        ' without preserved whitespace. Any exception from the card or reader propagates to the
        ' caller.
        Dim smartCard As New BuyPass()
        xmlSykemeldingSigned = New XmlDocument
        xmlSykemeldingSigned.PreserveWhitespace = False
        xmlSykemeldingSigned.LoadXml(smartCard.SignDocument(doc))

        strDocument = xmlSykemeldingSigned.OuterXml

        If InStr(strDocument, xmlHeader, CompareMethod.Text) = 0 Then
            strDocument = xmlHeader + strDocument
        End If
        ' Both Content and LoadXml receive the signed text with the prolog. The web-service route
        ' reads Content, so it sends this exact string.
        xmlSykemelding.Content = strDocument
        xmlSykemelding.LoadXml(strDocument)
    End Sub
    ''' <summary> Creates the header part of the message </summary>
    ''' <returns>MsgHeadHandler</returns>
    Private Function CreateMsgHead(ByVal kravType As String, ByVal navRowId As Integer) As MsgHeadHandler
        ' Builds the envelope in three sections: sender, receiver and patient. The sender values
        ' come from fields that CreateSykMeldMsgHead has just filled, so this must run after that
        ' lookup. It returns Nothing when the patient's identity number cannot be built, and any
        ' exception reaches the caller's Try.
        Dim organizationalName As String = ""
        Dim fornavn As String = ""
        Dim etternavn As String = ""
        Dim receiverOrgNumber As String = ""
        Dim recs As ADODB.Recordset
        'msghead
        Dim msgHead As New MsgHeadHandler
        ' The handler's generated id is passed as both message id and its paired reference. The
        ' builders later store it, through CheckGuid, in MsgId and in lnkBetalingEDI.
        Dim messageGuid As String = msgHead.MessageId

        'SENDER
        If GetSetting("Rallavik", "Helfo", "Opplæring", "0") = "1" Then
            msgHead.AddMsgInfoTarget(kravType, "T", "N", "F", messageGuid, messageGuid)
        Else
            msgHead.AddMsgInfoTarget(kravType, "P", "N", "F", messageGuid, messageGuid)
        End If

        msgHead.TargetSender()
        msgHead.AddComMethod("EDI")
        senderName = orgName
        senderOrgNo = orgNo
        ' The same Opplæring flag switches the organisation code: 999 when it is "1", 110
        ' otherwise.
        If GetSetting("Rallavik", "Helfo", "Opplæring", "0") = "1" Then
            msgHead.AddOrganisationTarget(orgName, "999")
        Else
            msgHead.AddOrganisationTarget(orgName, "110")
        End If
        If orgNo <> "" Then
            msgHead.AddOrgIdent(orgNo, "ENH")
        End If
        ' PersNr here holds what CreateSykMeldMsgHead set in its writeToFile branch, or a value
        ' left by an earlier call. The LOK ident with value 1 is added only when both PersNr and
        ' orgNo are empty; with PersNr set and orgNo empty, the organisation gets no ident here.
        If PersNr = "" And orgNo = "" Then
            msgHead.AddOrgIdent("1", "LOK")
        End If
        msgHead.AddAddress("H", streetAdr, postalCode, city, postBox, Nothing, Nothing)
        ' Spaces are stripped before the empty test, so "22 33 44 55" becomes "22334455" and a
        ' number made only of spaces becomes empty and is left out.
        workPhone = Replace(workPhone, " ", "", 1, -1, CompareMethod.Text)
        faxPhone = Replace(faxPhone, " ", "", 1, -1, CompareMethod.Text)

        If workPhone <> "" Then
            msgHead.AddTeleCom_SYKMELD("HP", workPhone, "tel")
        End If

        If faxPhone <> "" Then
            msgHead.AddTeleCom_SYKMELD("F", faxPhone, "fax")
        End If

        Dim employeeRecord As New ADODB.Recordset
        ' SykmeldingVersion, set by the builder before this call, selects the Journal row: CodeX
        ' NULL for the 2011 form and CodeX 2019 for the newer one. Both queries also require
        ' RefTBID = navRowId and Kode 22910.
        Select Case SykmeldingVersion
            Case _SykmeldingVersion.Version2011
                employeeRecord.Open("SELECT Employee.FirstName, Employee.LastName, Employee.Title, Employee.DisplayedPersonalNo, Employee.DisplayedName, Employee.EmailExtranet FROM Employee INNER JOIN Journal ON Employee.EmployeeLicenseID = Journal.BID WHERE (Journal.RefTBID = " & navRowId & ") AND (Journal.Kode = 22910) AND (Journal.CodeX IS NULL)", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Case _SykmeldingVersion.Version2019
                employeeRecord.Open("SELECT Employee.FirstName, Employee.LastName, Employee.Title, Employee.DisplayedPersonalNo, Employee.DisplayedName, Employee.EmailExtranet FROM Employee INNER JOIN Journal ON Employee.EmployeeLicenseID = Journal.BID WHERE (Journal.RefTBID = " & navRowId & ") AND (Journal.Kode = 22910) AND (Journal.CodeX = 2019)", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        End Select
        ' With no matching Journal row the sender gets no health professional block, and
        ' _employeePersonalNo keeps its previous value.
        If employeeRecord.EOF = False Then
            etternavn = BStr(employeeRecord.Fields("LastName").Value)
            fornavn = BStr(employeeRecord.Fields("FirstName").Value)

            Dim metaInfo As String() = Nothing
            Dim metaInfoList As New ArrayList

            'Hvis ikke personnummer eller lisensnummer finnes, dvs det er en tannlege som ble lagt opp sent i sykkelina, så må det gjøres på nytt. Hentes ut av databasen: journal RefTBID = rspNAV (13 rader) bifelt kode = 22910
            If BStr(employeeRecord.Fields("DisplayedPersonalNo").Value) <> "" Then
                ' Each ident is a two-element array of value and type, and the list order (FNR
                ' before HER) is the order passed on. Dashes are removed, so "123456-78901"
                ' becomes "12345678901".
                metaInfo = New String() {Replace(employeeRecord.Fields("DisplayedPersonalNo").Value, "-", ""), "FNR"}
                metaInfoList.Add(metaInfo)

                _employeePersonalNo = Replace(employeeRecord.Fields("DisplayedPersonalNo").Value, "-", "")
            End If
            If BStr(employeeRecord.Fields("EmailExtranet").Value) <> "" Then
                metaInfo = New String() {Replace(employeeRecord.Fields("EmailExtranet").Value, "-", ""), "HER"}
                metaInfoList.Add(metaInfo)
            End If

            msgHead.AddHealthcareProfessional("TL", etternavn, fornavn, metaInfoList)
        End If
        ' Two StepOut calls end the sender section before TargetReceiver; the receiver and patient
        ' sections close the same way.
        msgHead.StepOut()
        msgHead.StepOut()

        'RECEIVER
        msgHead.TargetReceiver()
        msgHead.AddComMethod("EDI")
        recs = New ADODB.Recordset
        ' Uses the first MainActor with ActorType -32000 that has a joined address row. Only
        ' DisplayedName and OrgNo are carried further.
        recs.Open("SELECT MainActor.CompanyName, MainActor.OrgNo, MainActor.DisplayedName, MainActor.[Work], MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode FROM MainActor INNER JOIN Address ON MainActor.ActorID = Address.Actor_ID WHERE (MainActor.ActorType = - 32000)", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If recs.EOF = False Then
            organizationalName = BStr(recs.Fields("DisplayedName").Value)    'organizationCompanyName
            Dim organizationAddress1 As String = BStr(recs.Fields("Address1").Value)
            Dim organizationAddress2 As String = BStr(recs.Fields("Address2").Value)
            Dim organizationPostalCode As String = BStr(recs.Fields("PostalCode").Value)
            Dim organizationCity As String = BStr(recs.Fields("City").Value)
            Dim organizationPhone As String = BStr(recs.Fields("Work").Value)
            Dim organizationFax As String = BStr(recs.Fields("Fax").Value)
            receiverOrgNumber = BStr(recs.Fields("OrgNo").Value)
        End If
        recs.Close()
        recs = Nothing

        ' Kept in fields because SendToGalbemex addresses the message with these values after the
        ' envelope exists. Without an org number the receiver gets the LOK ident with value 1.
        receiverName = organizationalName
        receiverOrgNo = receiverOrgNumber
        msgHead.AddOrganisationTarget(organizationalName, "0")
        If receiverOrgNumber <> "" Then
            msgHead.AddOrgIdent(receiverOrgNumber, "ENH")
        Else
            msgHead.AddOrgIdent("1", "LOK")
        End If
        msgHead.StepOut()
        msgHead.StepOut()

        'PATIENT
        msgHead.TargetPatient()
        Dim personGenderString As String = ""
        Dim mobile As String
        Dim home As String
        Dim patientPostalCode As String = ""
        Dim patientCity As String = ""
        recs = New ADODB.Recordset
        ' The patient id comes from rsNAV, which the calling builder opened. If rsNAV is not open
        ' this line throws, and CreateSykMeldMsgHead's Try turns that into a Nothing result.
        recs.Open("SELECT * FROM Patient WHERE ActorID = " & rsNAV.Fields("Patient_ID").Value, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If recs.EOF = False Then
            etternavn = BStr(recs.Fields("LastName").Value)
            fornavn = BStr(recs.Fields("FirstName").Value)
            Dim patientAddress1 As String = BStr(recs.Fields("Address1").Value)
            Dim patientAddress2 As String = BStr(recs.Fields("Address2").Value)
            patientPostalCode = BStr(recs.Fields("PostalCode").Value)
            patientCity = BStr(recs.Fields("City").Value)
            Dim patientPhoneW As String = BStr(recs.Fields("Work").Value)
            mobile = BStr(recs.Fields("Mobile").Value)
            home = BStr(recs.Fields("Home").Value)
            personGenderString = CStr(BNum(recs.Fields("Sex").Value))
            ' Cleared before the branch so the sender's number is not reused as the patient ident.
            ' Each branch below either fills both values or leaves the method.
            PersNr = ""
            PersNrIdent = ""

            msgHead.AddPatientTarget(etternavn, Nothing, fornavn, Nothing, personGenderString, Nothing)
            ' Any nonzero HasDNumber takes the D-number branch. Both branches require a real date
            ' in Birthdate and exactly five characters in PersonalNo; otherwise the user is told
            ' and Nothing is returned, which the builders report as a failed send.
            If recs.Fields("HasDNumber").Value <> 0 Then
                If Not IsDate(recs.Fields("Birthdate").Value) Or Not (Len(BStr(recs.Fields("PersonalNo").Value)) = 5) Then
                    OPUS.UI.General.UserMessage.ShowError("Pasientens fulle personnummer må fylles ut på personaliakortet" & vbNewLine & "før innsending kan utføres!")
                    Return Nothing
                End If
                ' BuildDNumber's result for the birth date is followed by the five PersonalNo
                ' characters.
                PersNr = BuildDNumber(recs.Fields("BirthDate").Value) & BStr(recs.Fields("PersonalNo").Value)
                PersNrIdent = "DNR"
            Else
                If Not IsDate(recs.Fields("Birthdate").Value) Or Not (Len(BStr(recs.Fields("PersonalNo").Value)) = 5) Then
                    OPUS.UI.General.UserMessage.ShowError("Pasientens fulle personnummer må fylles ut på personaliakortet" & vbNewLine & "før innsending kan utføres!")
                    Return Nothing
                End If
                ' Ordinary number: the birth date as six digits ddMMyy followed by the five
                ' PersonalNo characters, eleven characters in all.
                PersNr = Format(recs.Fields("BirthDate").Value, "ddMMyy") & recs.Fields("PersonalNo").Value
                PersNrIdent = "FNR"
            End If
            If PersNr <> "" Then
                msgHead.AddPersonIdent(PersNr, PersNrIdent)
            End If
            msgHead.AddAddress("H", streetAdr, postalCode, city, postBox, Nothing, Nothing)

            ' Patient phones lose their spaces in the same way as the sender's, and empty numbers
            ' are skipped.
            mobile = Replace(mobile, " ", "", 1, -1, CompareMethod.Text)
            home = Replace(home, " ", "", 1, -1, CompareMethod.Text)
            If mobile <> "" Then
                msgHead.AddTeleCom_SYKMELD("MC", mobile, "tel")
            End If

            If home <> "" Then
                msgHead.AddTeleCom_SYKMELD("H", home, "fax")
            End If
            ' This StepOut runs only when a patient row exists; the two below run in every case.
            msgHead.StepOut()
        End If

        msgHead.StepOut()
        msgHead.StepOut()

        Return msgHead
    End Function

    ''' <summary> Creates the header part of the message </summary>
    ''' <returns>MsgHeadHandler</returns>
    Public Function CreateSykMeldMsgHead(ByVal BID As Integer, ByVal RID As Integer, ByVal navRowId As Integer, Optional ByVal writeToFile As Boolean = False) As MsgHeadHandler
        ' Loads the sender business and its contact data into class fields, optionally resolves
        ' the treating employee's identity number, and then builds the envelope through
        ' CreateMsgHead. Returns Nothing when validation fails or CreateMsgHead throws.
        Dim SenderSQL As String = ""
        Dim RecSender As New ADODB.Recordset
        ' Under the PN minor application type the sender name is MainActor.LastName aliased as
        ' DisplayedName; otherwise DisplayedName is used directly. The rest of the two queries is
        ' identical, so a column change has to be made in both.
        If Global.OPUS.Global.OpusGlobal.Instance.App.MinorType = Global.OPUS.Main.MinorApplicationType.PN Then
            SenderSQL = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.LastName AS DisplayedName, MainActor.Home, "
            SenderSQL &= "MainActor.[Work], MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber "
            SenderSQL &= "FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID INNER JOIN "
            SenderSQL &= "MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID LEFT OUTER JOIN "
            SenderSQL &= "Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID "
            ' getBusinessIDfromRID returns 0 when RID has no Business row, and the join then finds
            ' nothing.
            SenderSQL &= "WHERE (EmployeeActor.EmployeeLicenseID = " & BID & ") AND (lnkEmployeeBusiness.Business_ID = " & getBusinessIDfromRID(RID) & ")"
        Else
            SenderSQL = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.DisplayedName, MainActor.Home, MainActor.[Work], "
            SenderSQL &= "MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber "
            SenderSQL &= "FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID INNER JOIN "
            SenderSQL &= "MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID LEFT OUTER JOIN "
            SenderSQL &= "Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID "
            SenderSQL &= "WHERE (EmployeeActor.EmployeeLicenseID = " & BID & ") AND (lnkEmployeeBusiness.Business_ID = " & getBusinessIDfromRID(RID) & ")"
        End If
        RecSender.Open(SenderSQL, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no sender row the contact fields keep their earlier values, empty on a fresh
        ' instance, and the envelope is still built.
        If Not RecSender.EOF Then
            ' Only the file route looks up the employee's identity number. It writes PersNr and
            ' PersNrIdent, which CreateMsgHead reads for the sender ident test. The validation
            ' mirrors the patient branch, and a missing employee row clears both values.
            If writeToFile Then
                Dim rst As New ADODB.Recordset
                rst.Open("SELECT EmployeeActor.ActorID, EmployeeActor.EmployeeLicenseID, MainActor.BirthDate, MainActor.PersonalNo, MainActor.HasDNumber, MainActor.DisplayedPersonalNo FROM EmployeeActor INNER JOIN MainActor ON EmployeeActor.ActorID = MainActor.ActorID WHERE (EmployeeActor.EmployeeLicenseID = " & BID & ")", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rst.EOF Then
                    If rst.Fields("HasDNumber").Value <> 0 Then
                        If Not IsDate(rst.Fields("Birthdate").Value) Or Not (Len(BStr(rst.Fields("PersonalNo").Value)) = 5) Then
                            OPUS.UI.General.UserMessage.ShowError("Behandlerens fulle personnummer må fylles ut på personaliakortet" & vbNewLine & "før innsending kan utføres!")
                            Return Nothing
                        End If
                        PersNr = BuildDNumber(rst.Fields("BirthDate").Value) & BStr(rst.Fields("PersonalNo").Value)
                        PersNrIdent = "DNR"
                    Else
                        If Not IsDate(rst.Fields("Birthdate").Value) Or Not (Len(BStr(rst.Fields("PersonalNo").Value)) = 5) Then
                            OPUS.UI.General.UserMessage.ShowError("Behandlerens fulle personnummer må fylles ut på personaliakortet" & vbNewLine & "før innsending kan utføres!")
                            Return Nothing
                        End If
                        PersNr = Format(rst.Fields("BirthDate").Value, "ddMMyy") & rst.Fields("PersonalNo").Value
                        PersNrIdent = "FNR"
                    End If
                Else
                    PersNr = ""
                    PersNrIdent = ""
                End If
            End If
            ' LTStrTrim is applied to every value, and Address2 is stored as the post box.
            orgName = LTStrTrim(RecSender.Fields("DisplayedName").Value)
            orgNo = LTStrTrim(RecSender.Fields("OrgNo").Value)
            homePhone = LTStrTrim(RecSender.Fields("Home").Value)
            workPhone = LTStrTrim(RecSender.Fields("Work").Value)
            mobilePhone = LTStrTrim(RecSender.Fields("Mobile").Value)
            faxPhone = LTStrTrim(RecSender.Fields("Fax").Value)
            streetAdr = LTStrTrim(RecSender.Fields("Address1").Value)
            postBox = LTStrTrim(RecSender.Fields("Address2").Value)
            city = LTStrTrim(RecSender.Fields("City").Value)
            postalCode = LTStrTrim(RecSender.Fields("PostalCode").Value)
        End If

        ' Any exception from CreateMsgHead becomes a Nothing result, which the builders report as
        ' a failed send.
        Try
            Return CreateMsgHead("SYKMELD", navRowId)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Dispatches on codeX: exactly 2019 uses the newer form table, and any other value uses the
    ''' 2011 one. id is the row key in that table.
    ''' </summary>
    Public Function CreateSykemelding(ByVal BID As Integer, ByVal RID As Integer, ByVal codeX As Integer, ByVal id As Integer, Optional ByVal toDisk As Boolean = False) As Boolean
        Return If(codeX = 2019, CreateSykemelding2019(BID, RID, id, toDisk), CreateSykemelding2011(BID, RID, id, toDisk))
    End Function

    ''' <summary>
    ''' Defaults to Version2019. Each builder resets it before CreateMsgHead reads it to choose the
    ''' Journal query.
    ''' </summary>
    Private SykmeldingVersion As _SykmeldingVersion = _SykmeldingVersion.Version2019
    ''' <summary>
    ''' Builds and delivers the 2019 form. The steps run in a fixed order: open the row, build the
    ''' envelope (which needs rsNAV and SykmeldingVersion), record the message id in the row and in
    ''' lnkBetalingEDI, build the body, attach it, then save, or sign and send.
    ''' </summary>
    Private Function CreateSykemelding2019(ByVal BID As Integer, ByVal RID As Integer, ByVal navRowId As Integer, ByVal toDisc As Boolean) As Boolean
        Dim recs As ADODB.Recordset
        xmlSykemelding = New Chilkat.Xml
        Dim isValid As Boolean = True

        SykmeldingVersion = _SykmeldingVersion.Version2019

        rsNAV = New ADODB.Recordset
        ' Opened updatable because MsgId is written back into this row once the envelope exists.
        rsNAV.Open("SELECT * FROM NoNAV08072019 WHERE NoNAV08072019ID = " & navRowId, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Dim msgHead As New MsgHeadHandler()

        msgHead = CreateSykMeldMsgHead(BID, RID, navRowId, toDisc)

        ' A Nothing envelope means validation has already told the user or an exception occurred.
        ' The method then ends with a False result before MsgId is touched.
        If IsNothing(msgHead) Then
            OPUS.UI.General.UserMessage.ShowError("Sending av sykemelding feilet!")
            Return Nothing
        End If

        ' MsgId is written before the body is built. SjekkStatus treats a non-null MsgId as the
        ' start of a send, and the signing-failure branch below sets it back to NULL.
        rsNAV.Fields("MsgId").Value = CheckGuid(msgHead.MessageId)
        rsNAV.Update()


        recs = New ADODB.Recordset
        ' Only one lnkBetalingEDI row is created per message GUID; an existing row is left as it
        ' is. ToDisk is assigned only on the file route.
        recs.Open("SELECT * FROM lnkBetalingEDI WHERE MessageGuid = '" & CheckGuid(msgHead.MessageId) & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If recs.EOF Then
            recs.AddNew()
            recs.Fields("RefID").Value = navRowId
            recs.Fields("MessageGuid").Value = CheckGuid(msgHead.MessageId)
            recs.Fields("ApprecSource").Value = "SYKMELD"
            If toDisc Then
                recs.Fields("ToDisk").Value = toDisc
            End If
            recs.Update()
        End If

        ' The body root uses the ho prefix. Every element below is created with NewChild and
        ' followed by GetParent2, so the cursor is back on the parent before the next sibling is
        ' added.
        xmlMsgDoc = New Chilkat.Xml
        xmlMsgDoc.Tag = "ho:HelseOpplysningerArbeidsuforhet"
        xmlMsgDoc.AddAttribute("xmlns:fk1", "http://www.kith.no/xmlstds/felleskomponent1")
        xmlMsgDoc.AddAttribute("xmlns:ho", "http://www.kith.no/xmlstds/HelseOpplysningerArbeidsuforhet/2013-10-01")
        xmlMsgDoc.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")

        ' SyketilfelleStartDato is written only when Field_0 is not null.
        If Not (IsDBNull(rsNAV.Fields("Field_0").Value)) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:SyketilfelleStartDato", EDIDato(rsNAV.Fields("Field_0").Value))
            xmlMsgDoc.GetParent2()
        End If

        'Mottaker
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Pasient", "")

        recs = New ADODB.Recordset
        ' Without a patient row, Pasient still gets NavnFastlege and NAVKontor but no name,
        ' identity number or phone.
        recs.Open("SELECT FirstName, LastName, DisplayedPersonalNo, Home, Work, Mobile FROM Patient WHERE ActorID = " & rsNAV.Fields("Patient_ID").Value, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Navn", "")
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Etternavn", recs.Fields("LastName").Value)
            xmlMsgDoc.GetParent2()
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Fornavn", recs.Fields("FirstName").Value)
            xmlMsgDoc.GetParent2()
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Fodselsnummer", "")

            ' Dashes are removed from the displayed number before it becomes fk1:Id.
            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:Id", Replace(recs.Fields("DisplayedPersonalNo").Value, "-", ""))
            xmlMsgDoc.GetParent2()
            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TypeId", "")
            xmlMsgDoc.AddAttribute("V", "FNR")
            xmlMsgDoc.AddAttribute("S", "2.16.578.1.12.4.1.1.8116")
            xmlMsgDoc.AddAttribute("DN", "Fødselsnummer")
            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()


            ' The phone is added only when Field_1_3 is neither null nor empty. After AddTelephone
            ' the cursor is still on KontaktInfo, so the GetParent2 below climbs back to Pasient.
            If Not (IsDBNull(rsNAV.Fields("Field_1_3").Value)) Then
                If BStr(rsNAV.Fields("Field_1_3").Value) <> "" Then
                    xmlMsgDoc = xmlMsgDoc.NewChild("ho:KontaktInfo", "")
                    ' add telephone
                    AddTelephone(xmlMsgDoc, BStr(rsNAV.Fields("Field_1_3").Value))
                    xmlMsgDoc.GetParent2()
                End If
            End If
        End If

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:NavnFastlege", BStr(rsNAV.Fields("Field_1_4").Value))

        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:NAVKontor", BStr(rsNAV.Fields("Field_1_5").Value))

        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()

        ' Field_2_1 is written as the V value of HarArbeidsgiver and used twice as a gate. Values
        ' below 3 get employer name, job title and position percent, and later choose ErIArbeid
        ' over ErIkkeIArbeid.
        Dim employersCount As Integer = CInt(rsNAV.Fields("Field_2_1").Value)

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Arbeidsgiver", "")


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:HarArbeidsgiver", "")
        xmlMsgDoc.AddAttribute("DN", BStr(rsNAV.Fields("Field_2_1_1").Value))
        xmlMsgDoc.AddAttribute("V", employersCount.ToString())

        xmlMsgDoc.GetParent2()


        If employersCount < 3 Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:NavnArbeidsgiver", BStr(rsNAV.Fields("Field_2_2").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Yrkesbetegnelse", BStr(rsNAV.Fields("Field_2_3").Value))

            xmlMsgDoc.GetParent2()



            ' Decimal commas become points, so "50,5" becomes "50.5"; zero or a negative value
            ' gives "0".
            If BNum(rsNAV.Fields("Field_2_4").Value) > 0 Then
                xmlMsgDoc = xmlMsgDoc.NewChild("ho:Stillingsprosent", Replace(BStr(rsNAV.Fields("Field_2_4").Value), ",", "."))
                xmlMsgDoc.GetParent2()
            Else
                xmlMsgDoc = xmlMsgDoc.NewChild("ho:Stillingsprosent", "0")
                xmlMsgDoc.GetParent2()
            End If
        End If
        xmlMsgDoc.GetParent2()


        'MEDISINSK VURDERING (NAV felt 3)
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:MedisinskVurdering", "")

        ' ho:HovedDiagnose
        Dim diagnosis As String
        ' The main diagnosis is written only when a code is present. Field_3_1_1 picks the code
        ' system, and Field_3_1_3 is the text used when no ICD-10 lookup applies. A False result
        ' from FillDiagnoseAttribute, meaning the user declined to send an unknown ICD-10 code,
        ' stops the build.
        diagnosis = BStr(rsNAV.Fields("Field_3_1_2").Value)
        If diagnosis <> "" Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:HovedDiagnose", "")
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Diagnosekode", "")

            If Not FillDiagnoseAttribute(xmlMsgDoc, CInt(rsNAV.Fields("Field_3_1_1").Value), diagnosis, BStr(rsNAV.Fields("Field_3_1_3").Value)) Then Return False

            xmlMsgDoc.GetParent2()
            xmlMsgDoc.GetParent2()
        End If

        ' ho:BiDiagnoser
        diagnosis = BStr(rsNAV.Fields("Field_3_2_2").Value)
        If diagnosis <> "" Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:BiDiagnoser", "")
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Diagnosekode", "")

            If Not FillDiagnoseAttribute(xmlMsgDoc, CInt(rsNAV.Fields("Field_3_2_1").Value), diagnosis, BStr(rsNAV.Fields("Field_3_2_3").Value)) Then Return False

            xmlMsgDoc.GetParent2()
            xmlMsgDoc.GetParent2()
        End If
        ' ho:AndreFraversArsaker
        Dim annenFraversGrunn As Integer = CInt(BNum(rsNAV.Fields("Field_3_3_1").Value))
        If annenFraversGrunn > 0 Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:AnnenFraversArsak", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Arsakskode", "")
            xmlMsgDoc.AddAttribute("DN", BStr(rsNAV.Fields("Field_3_3_1_1").Value))
            xmlMsgDoc.AddAttribute("V", annenFraversGrunn.ToString())

            xmlMsgDoc.GetParent2()

            Dim beskriv As String = BStr(rsNAV.Fields("Field_3_3_2").Value)
            If beskriv <> "" Then
                xmlMsgDoc = xmlMsgDoc.NewChild("ho:Beskriv", beskriv)
                xmlMsgDoc.GetParent2()
            End If

            xmlMsgDoc.GetParent2()


        End If

        ' Boolean columns become text through BBoolToTrueFalse. The injury date is added only when
        ' Field_3_6 holds a date.
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Svangerskap", BBoolToTrueFalse(rsNAV.Fields("Field_3_4").Value))
        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Yrkesskade", BBoolToTrueFalse(rsNAV.Fields("Field_3_5").Value))
        xmlMsgDoc.GetParent2()


        If IsDate(rsNAV.Fields("Field_3_6").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:YrkesskadeDato", EDIDato(rsNAV.Fields("Field_3_6").Value))
            xmlMsgDoc.GetParent2()
        End If

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:SkjermesForPasient", BBoolToTrueFalse(rsNAV.Fields("Field_3_7").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()


        ' AKTIVITET (NAV felt 4)
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Aktivitet", "")

        ' Each of the five activity periods is included only when its start field is a date. The
        ' kind of period is fixed by its position: 4_1 AvventendeSykmelding, 4_2
        ' GradertSykmelding, 4_3 AktivitetIkkeMulig, 4_4 Behandlingsdager and 4_5 Reisetilskudd.
        If IsDate(rsNAV.Fields("Field_4_1_1").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Periode", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeFOMDato", EDIDato(rsNAV.Fields("Field_4_1_1").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeTOMDato", EDIDato(rsNAV.Fields("Field_4_1_2").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:AvventendeSykmelding", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:InnspillTilArbeidsgiver", BStr(rsNAV.Fields("Field_4_1_3").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()


        End If
        If IsDate(rsNAV.Fields("Field_4_2_1").Value) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Periode", "")


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeFOMDato", EDIDato(rsNAV.Fields("Field_4_2_1").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeTOMDato", EDIDato(rsNAV.Fields("Field_4_2_2").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:GradertSykmelding", "")
            ' The grade is BNum's numeric result converted to text.
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Sykmeldingsgrad", BNum(rsNAV.Fields("Field_4_2_3").Value).ToString())
            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Reisetilskudd", BBoolToTrueFalse(rsNAV.Fields("Field_4_2_4").Value))
            xmlMsgDoc.GetParent2()


            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()


        End If

        If IsDate(rsNAV.Fields("Field_4_3_1").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Periode", "")


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeFOMDato", EDIDato(rsNAV.Fields("Field_4_3_1").Value))

            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeTOMDato", EDIDato(rsNAV.Fields("Field_4_3_2").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:AktivitetIkkeMulig", "")

            ' Each reason checkbox adds an Arsakskode with the fixed V value 1 and a fixed DN
            ' text.
            If CBool(rsNAV.Fields("Field_4_3_3").Value) Then

                xmlMsgDoc = xmlMsgDoc.NewChild("ho:MedisinskeArsaker", "")

                xmlMsgDoc = xmlMsgDoc.NewChild("ho:Arsakskode", "")

                xmlMsgDoc.AddAttribute("DN", "Helsetilstanden hindrer pasienten i å være i aktivitet")

                xmlMsgDoc.AddAttribute("V", "1")


                xmlMsgDoc.GetParent2()

                xmlMsgDoc.GetParent2()

            End If


            If CBool(rsNAV.Fields("Field_4_3_4").Value) Then

                xmlMsgDoc = xmlMsgDoc.NewChild("ho:Arbeidsplassen", "")

                xmlMsgDoc = xmlMsgDoc.NewChild("ho:Arsakskode", "")

                xmlMsgDoc.AddAttribute("DN", "Manglende tilrettelegging på arbeidsplassen")

                xmlMsgDoc.AddAttribute("V", "1")


                xmlMsgDoc.GetParent2()

                xmlMsgDoc.GetParent2()

            End If


            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()

        End If

        If IsDate(rsNAV.Fields("Field_4_4_1").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Periode", "")


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeFOMDato", EDIDato(rsNAV.Fields("Field_4_4_1").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeTOMDato", EDIDato(rsNAV.Fields("Field_4_4_2").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Behandlingsdager", "")
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:AntallBehandlingsdagerUke", BNum(rsNAV.Fields("Field_4_4_3").Value).ToString())
            xmlMsgDoc.GetParent2()


            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()


        End If

        If IsDate(rsNAV.Fields("Field_4_5_1").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Periode", "")


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeFOMDato", EDIDato(rsNAV.Fields("Field_4_5_1").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ho:PeriodeTOMDato", EDIDato(rsNAV.Fields("Field_4_5_2").Value))

            xmlMsgDoc.GetParent2()


            ' The 4_5 period always states Reisetilskudd as true; its presence alone carries the
            ' meaning.
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Reisetilskudd", "true")
            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()


        End If

        xmlMsgDoc.GetParent2()

        ' Prognose holds the two work-ability values and then an empty ErIArbeid or ErIkkeIArbeid
        ' marker, chosen by the same employer-count test as above.
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Prognose", "")


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:ArbeidsforEtterEndtPeriode", BBoolToTrueFalse(rsNAV.Fields("Field_5_1").Value))

        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:BeskrivHensynArbeidsplassen", BStr(rsNAV.Fields("Field_5_1_1").Value))

        xmlMsgDoc.GetParent2()

        ' Arbeidsstatus
        If employersCount < 3 Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:ErIArbeid", "")
        Else
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:ErIkkeIArbeid", "")
        End If

        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()

        ' The Tiltak and MeldingTilNav elements are always written, with empty text when the
        ' columns are empty.
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Tiltak", "")


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:TiltakArbeidsplassen", BStr(rsNAV.Fields("Field_7_1").Value))
        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:TiltakNAV", BStr(rsNAV.Fields("Field_7_2").Value))
        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:AndreTiltak", BStr(rsNAV.Fields("Field_7_3").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:MeldingTilNav", "")


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:BistandNAVUmiddelbart", BBoolToTrueFalse(rsNAV.Fields("Field_8_1").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:BeskrivBistandNAV", BStr(rsNAV.Fields("Field_8_2").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:MeldingTilArbeidsgiver", BStr(rsNAV.Fields("Field_9_1").Value))
        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:KontaktMedPasient", "")
        ' BehandletDato is RegDate with its time part. The contact date and the reason for no
        ' contact are each optional.
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:BehandletDato", EDIDatoTid(rsNAV.Fields("RegDate").Value))
        xmlMsgDoc.GetParent2()

        If IsDate(rsNAV.Fields("Field_11_1").Value) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:KontaktDato", EDIDato(rsNAV.Fields("Field_11_1").Value))
            xmlMsgDoc.GetParent2()
        End If

        Dim notContacted As String = BStr(rsNAV.Fields("Field_11_2").Value)
        If notContacted <> "" Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:BegrunnIkkeKontakt", notContacted)
            xmlMsgDoc.GetParent2()
        End If

        xmlMsgDoc.GetParent2()

        ' get first and middle names and last name
        Dim strNavn As String() = BStr(rsNAV.Fields("Field_12_2").Value).Trim().Split(" ")
        ' Field_12_2 is split on single spaces. The first word becomes the first name and every
        ' remaining word is joined into the last name, so "X Y Z" gives first "X" and last "Y Z".
        Dim firstName As String = strNavn(0)
        Dim lastName As String = strNavn(1)
        For i As Integer = 2 To (strNavn.Length - 1)
            lastName = lastName & " " & strNavn(i)
        Next

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Behandler", "")


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Navn", "")


        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Etternavn", lastName)
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Fornavn", firstName)
        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()

        ' The practitioner's identity comes from _employeePersonalNo, filled in CreateMsgHead; a
        ' blank value ends the build with False.
        If String.IsNullOrWhiteSpace(_employeePersonalNo) Then
            OPUS.UI.General.UserMessage.ShowError("Employee PersonalNo is missing!")
            Return False
        End If
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Id", "")
        xmlMsgDoc = xmlMsgDoc.NewChild("fk1:Id", _employeePersonalNo)
        xmlMsgDoc.GetParent2()
        xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TypeId", "")
        xmlMsgDoc.AddAttribute("V", "FNR")
        xmlMsgDoc.AddAttribute("S", "2.16.578.1.12.4.1.1.8116")
        xmlMsgDoc.AddAttribute("DN", "Fødselsnummer")
        xmlMsgDoc.GetParent2()
        xmlMsgDoc.GetParent2()

        ' The HPR ident is optional and is added as a second ho:Id after the FNR one.
        Dim hpr As String = BStr(rsNAV.Fields("Field_12_4").Value)
        If Not String.IsNullOrWhiteSpace(hpr) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Id", "")
            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:Id", hpr)
            xmlMsgDoc.GetParent2()
            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TypeId", "")
            xmlMsgDoc.AddAttribute("V", "HPR")
            xmlMsgDoc.AddAttribute("S", "2.16.578.1.12.4.1.1.8116")
            xmlMsgDoc.AddAttribute("DN", "HPR")
            xmlMsgDoc.GetParent2()
            xmlMsgDoc.GetParent2()
        End If

        'Arbeidsplass: first part of address (StreetAdress)
        Dim strAdresse As String() = BStr(rsNAV.Fields("Field_12_6").Value).Split(",")
        ' Field_12_6 is comma-separated. Every part except the last forms the street, joined by
        ' spaces, and the last part holds postcode and city. Example: "Gate 1, Bygg B, 0123 By
        ' Sentrum" gives street "Gate 1 Bygg B", postcode "0123" and city "By Sentrum".
        Dim strAddressen As String = strAdresse(0).Trim()
        For i As Integer = 1 To (strAdresse.Length() - 2)
            strAddressen = strAddressen + " " + strAdresse(i).Trim()
        Next
        Dim strPoststed As String() = strAdresse(strAdresse.Length - 1).Trim().Split(" ")
        ' A last part with fewer than two words cannot give both a postcode and a city, so the
        ' build stops with False.
        If strPoststed.Length <= 1 Then
            OPUS.UI.General.UserMessage.ShowError("Employee postcode or city is missing!")
            Return False
        Else
            Dim postcode As String = strPoststed(0)
            Dim city As String = strPoststed(1).Trim()
            For i As Integer = 2 To (strPoststed.Length() - 1)
                city = city + " " + strPoststed(i).Trim()
            Next
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:Adresse", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:Type", "")
            xmlMsgDoc.AddAttribute("V", "2") 'hard coded, ref docu for the xml
            xmlMsgDoc.AddAttribute("DN", "Arbeid") 'hard coded, ref docu for the xml
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:StreetAdr", strAddressen)
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:PostalCode", postcode)
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:City", city)
            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()

            ' The practitioner's phone is always wrapped in KontaktInfo, even when Field_12_5 is
            ' empty.
            Dim phone As String = BStr(rsNAV.Fields("Field_12_5").Value)
            xmlMsgDoc = xmlMsgDoc.NewChild("ho:KontaktInfo", "")

            AddTelephone(xmlMsgDoc, phone)
            xmlMsgDoc.GetParent2()
            xmlMsgDoc.GetParent2()
        End If
        ' The sender system name and version are fixed strings, and Strekkode carries the row's
        ' BarCode.
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:AvsenderSystem", "")
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:SystemNavn", "Rallavik Dental")
        xmlMsgDoc.GetParent2()
        xmlMsgDoc = xmlMsgDoc.NewChild("ho:SystemVersjon", "7.1")
        xmlMsgDoc.GetParent2()
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("ho:Strekkode", BStr(rsNAV.Fields("BarCode").Value))
        xmlMsgDoc.GetParent2()
        xmlMsgDoc.GetParent2()
        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()


        ' The body is attached as a referenced XML document whose id is the form row key.
        ' AddRefDocTarget gets the cursor object as it stands, so the node it points to after the
        ' GetParent2 calls above is what gets embedded.
        msgHead.AddDocumentTarget(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        msgHead.AddRefDocTarget(DateTime.Now, "XML", navRowId, Nothing, Nothing, Nothing, Nothing, xmlMsgDoc)

        msgHead.StepOut()
        msgHead.StepOut()

        ' A fresh Chilkat document is loaded from the envelope text; the instance created at the
        ' start of the method is discarded.
        xmlSykemelding = New Chilkat.Xml()
        xmlSykemelding.LoadXml(msgHead.getXmlString())
        ' The file route stores the unsigned message and never calls SendToPartner, and isValid
        ' stays True. SerializeMessage and SendToGalbemex read xmlSykemeldingSigned, so they work
        ' only after SignUsingSmartCard has run.
        If toDisc Then
            SaveToFile()
        Else

            Try
                SignUsingSmartCard()
            Catch ex As Exception
                OPUS.UI.General.UserMessage.ShowError("Signering med smartkort feilet. Sending avbrytes, prøv igjen!" & vbCrLf & "Sjekk at kortet står i leseren." & vbCrLf & ex.ToString)
                ' On a signing failure the lnkBetalingEDI row for this GUID is deleted and MsgID
                ' is reset to NULL. SjekkStatus then reports Ingen again, and the form can be sent
                ' anew.
                adoCon.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & CheckGuid(msgHead.MessageId) & "'")
                adoCon.Execute("Update NoNAV08072019 Set MsgID=NULL Where NoNAV08072019ID=" & navRowId)
                isValid = False
                Return isValid
            End Try
            ' The send result becomes the method's result.
            isValid = SendToPartner(navRowId)
        End If
        Return isValid
    End Function

    ''' <summary>
    ''' Builds the older form from NoNAV0807 in the same order as the 2019 builder: open, envelope,
    ''' record, build, attach, then save or send. The body uses an unprefixed default namespace and
    ''' a schemaLocation attribute.
    ''' </summary>
    Private Function CreateSykemelding2011(ByVal _BID As Integer, ByVal _RID As Integer, ByVal _id As Integer, Optional ByVal _todisk As Boolean = False) As Boolean
        Dim recs As ADODB.Recordset
        xmlSykemelding = New Chilkat.Xml
        Dim isValid As Boolean = True

        SykmeldingVersion = _SykmeldingVersion.Version2011

        rsNAV = New ADODB.Recordset
        rsNAV.Open("Select * From NoNAV0807 Where NoNAV0807ID=" & _id, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Dim msgHead As New MsgHeadHandler()

        msgHead = CreateSykMeldMsgHead(_BID, _RID, _id, _todisk)

        If IsNothing(msgHead) Then
            OPUS.UI.General.UserMessage.ShowError("Sending av sykemelding feilet!")
            Return Nothing
        End If

        rsNAV.Fields("MsgId").Value = CheckGuid(msgHead.MessageId)
        rsNAV.Update()


        recs = New ADODB.Recordset
        recs.Open("Select * From lnkBetalingEDI Where MessageGuid='" & CheckGuid(msgHead.MessageId) & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If recs.EOF Then
            recs.AddNew()
            recs.Fields("RefID").Value = _id
            recs.Fields("MessageGuid").Value = CheckGuid(msgHead.MessageId)
            recs.Fields("ApprecSource").Value = "SYKMELD"
            If _todisk Then
                recs.Fields("ToDisk").Value = _todisk
            End If
            recs.Update()
        End If

        xmlMsgDoc = New Chilkat.Xml
        xmlMsgDoc.Tag = "Sykmelding"
        xmlMsgDoc.AddAttribute("xsi:schemaLocation", "http://www.kith.no/xmlstds/sykmelding/2011-03-04 NAV-Sykmelding-2011-03-04.xsd")
        xmlMsgDoc.AddAttribute("xmlns:fk1", "http://www.kith.no/xmlstds/felleskomponent1")
        xmlMsgDoc.AddAttribute("xmlns", "http://www.kith.no/xmlstds/sykmelding/2011-03-04")
        xmlMsgDoc.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")

        ' Only the first true flag of Field_0_1, Field_0_2 and Field_0_3 is used; it writes
        ' Gjelder with V 1, 2 or 3 and sets the Gjelder field to the same number.
        If rsNAV.Fields("Field_0_1").Value = True Then
            xmlMsgDoc = xmlMsgDoc.NewChild("Gjelder", "")
            xmlMsgDoc.AddAttribute("V", "1")
            xmlMsgDoc.AddAttribute("DN", "Første vurdering")
            xmlMsgDoc.GetParent2()
            Gjelder = 1
        ElseIf rsNAV.Fields("Field_0_2").Value = True Then
            xmlMsgDoc = xmlMsgDoc.NewChild("Gjelder", "")
            xmlMsgDoc.AddAttribute("V", "2")
            xmlMsgDoc.AddAttribute("DN", "Påfølgende vurdering")
            xmlMsgDoc.GetParent2()
            Gjelder = 2
        ElseIf rsNAV.Fields("Field_0_3").Value = True Then
            xmlMsgDoc = xmlMsgDoc.NewChild("Gjelder", "")
            xmlMsgDoc.AddAttribute("V", "3")
            xmlMsgDoc.AddAttribute("DN", "Påfølgende etter annen sykmelders vurdering")
            xmlMsgDoc.GetParent2()
            Gjelder = 3
        End If


        xmlMsgDoc = xmlMsgDoc.NewChild("PersonArbeid", "")

        'Mottaker
        recs = New ADODB.Recordset
        recs.Open("Select FirstName, LastName, DisplayedPersonalNo, Home, Work, Mobile from Patient Where ActorID=" & rsNAV.Fields("Patient_ID").Value, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("Navn", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("Etternavn", recs.Fields("LastName").Value)
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("Fornavn", recs.Fields("FirstName").Value)
            xmlMsgDoc.GetParent2()


            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("Fodselsnummer", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:Id", Replace(recs.Fields("DisplayedPersonalNo").Value, "-", ""))
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TypeId", "")
            xmlMsgDoc.AddAttribute("V", "FNR")
            xmlMsgDoc.AddAttribute("S", "2.16.578.1.12.4.1.1.8116")
            xmlMsgDoc.AddAttribute("DN", "Fødselsnummer")
            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()


            If Not (IsDBNull(rsNAV.Fields("Field_1_3").Value)) Then
                If BStr(rsNAV.Fields("Field_1_3").Value) <> "" Then
                    xmlMsgDoc = xmlMsgDoc.NewChild("Telefon", "")

                    ' add telephone
                    xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TeleAddress", "")
                    xmlMsgDoc.AddAttribute("V", "tel:" & rsNAV.Fields("Field_1_3").Value)

                    xmlMsgDoc.GetParent2()

                    xmlMsgDoc.GetParent2()


                End If

            End If

        End If


        ' Field_1_7 drives both FlereArbeidsforhold and PrimartArbeidsforhold. False gives
        ' PrimartArbeidsforhold V 0 "Nei", and any other value gives V 1 "Ja".
        xmlMsgDoc = xmlMsgDoc.NewChild("FlereArbeidsforhold", BBoolToTrueFalse(rsNAV.Fields("Field_1_7").Value))

        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("NavnFastlege", BStr(rsNAV.Fields("Field_1_8").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("NavKontor", BStr(rsNAV.Fields("Field_1_9").Value))
        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("Arbeidsforhold", "")

        xmlMsgDoc = xmlMsgDoc.NewChild("NavnArbeidsgiver", BStr(rsNAV.Fields("Field_1_6").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("PrimartArbeidsforhold", "")

        If rsNAV.Fields("Field_1_7").Value = False Then
            xmlMsgDoc.AddAttribute("V", "0")
            xmlMsgDoc.AddAttribute("DN", "Nei")
        Else
            xmlMsgDoc.AddAttribute("V", "1")
            xmlMsgDoc.AddAttribute("DN", "Ja")
        End If


        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("Yrkesbetegnelse", BStr(rsNAV.Fields("Field_1_4").Value))
        xmlMsgDoc.GetParent2()


        ' Hours and percent change decimal commas to points; zero or below gives "0".
        If BNum(rsNAV.Fields("Field_1_5_1").Value) > 0 Then
            xmlMsgDoc = xmlMsgDoc.NewChild("AntallTimer", Replace(BStr(rsNAV.Fields("Field_1_5_1").Value), ",", "."))
            xmlMsgDoc.GetParent2()
        Else
            xmlMsgDoc = xmlMsgDoc.NewChild("AntallTimer", "0")
            xmlMsgDoc.GetParent2()
        End If

        If BNum(rsNAV.Fields("Field_1_5_2").Value) > 0 Then
            xmlMsgDoc = xmlMsgDoc.NewChild("Stillingsprosent", Replace(BStr(rsNAV.Fields("Field_1_5_2").Value), ",", "."))
            xmlMsgDoc.GetParent2()
        Else
            xmlMsgDoc = xmlMsgDoc.NewChild("Stillingsprosent", "0")
            xmlMsgDoc.GetParent2()
        End If


        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()


        'MEDISINSK VURDERING (NAV felt 3)
        xmlMsgDoc = xmlMsgDoc.NewChild("MedisinskVurdering", "")

        xmlMsgDoc = xmlMsgDoc.NewChild("Svangerskap", BBoolToTrueFalse(rsNAV.Fields("Field_2_4").Value))
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("AnnenFraversgrunn", BBoolToTrueFalse(rsNAV.Fields("Field_2_5").Value))
        xmlMsgDoc.GetParent2()


        xmlMsgDoc = xmlMsgDoc.NewChild("Yrkessykdom", BBoolToTrueFalse(rsNAV.Fields("Field_2_6_1").Value))
        xmlMsgDoc.GetParent2()


        If IsDate(rsNAV.Fields("Field_2_6_2").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("Skadedato", EDIDato(rsNAV.Fields("Field_2_6_2").Value))
            xmlMsgDoc.GetParent2()

        End If

        ' Ja carries AktivitetMuligFra when Field_2_7 is a date. Nei needs both Field_2_8 dates
        ' and also carries ArbeidsforEtterEndtPeriode. Both elements can appear together.
        If IsDate(rsNAV.Fields("Field_2_7").Value) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("Ja", "")
            xmlMsgDoc = xmlMsgDoc.NewChild("AktivitetMuligFra", EDIDato(rsNAV.Fields("Field_2_7").Value))
            xmlMsgDoc.GetParent2()
            xmlMsgDoc.GetParent2()
        End If


        If IsDate(rsNAV.Fields("Field_2_8_1").Value) And IsDate(rsNAV.Fields("Field_2_8_2").Value) Then

            xmlMsgDoc = xmlMsgDoc.NewChild("Nei", "")

            xmlMsgDoc = xmlMsgDoc.NewChild("FraDato", EDIDato(rsNAV.Fields("Field_2_8_1").Value))

            xmlMsgDoc.GetParent2()



            xmlMsgDoc = xmlMsgDoc.NewChild("TilDato", EDIDato(rsNAV.Fields("Field_2_8_2").Value))

            xmlMsgDoc.GetParent2()


            xmlMsgDoc = xmlMsgDoc.NewChild("ArbeidsforEtterEndtPeriode", BBoolToTrueFalse(rsNAV.Fields("Field_2_9").Value))

            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()

        End If

        'DIAGNOSER
        If Not (IsDBNull(rsNAV.Fields("Field_2_2").Value)) Then

            ' Field_2_2 holds one diagnosis per line, split on the platform newline. Each line
            ' must contain a dot, and a line without one stops the build with False. For "A12.3"
            ' the lookups use ICD10CODE "A123" for DN and Kode "A12" for OT.
            Dim stringDiag As String() = Split(rsNAV.Fields("Field_2_2").Value, vbNewLine)

            If UBound(stringDiag) >= 0 Then
                Dim dodn As String
                Dim dodkode As String

                xmlMsgDoc = xmlMsgDoc.NewChild("Diagnoser", "")

                For i As Integer = 0 To UBound(stringDiag)

                    If InStr(stringDiag(i), ".") > 0 Then
                        dodn = Mid(stringDiag(i), 1, InStr(stringDiag(i), ".") - 1)
                        dodkode = Replace(stringDiag(i), ".", "")

                        recs = New ADODB.Recordset
                        recs.Open("Select * From ICD10 Where ICD10CODE='" & Replace(dodkode, "'", "''") & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        ' A code missing from ICD10 is skipped without any message and gets
                        ' neither Diagnose nor Sortering.
                        If Not (recs.EOF) Then

                            xmlMsgDoc = xmlMsgDoc.NewChild("Diagnose", "")
                            xmlMsgDoc.AddAttribute("V", stringDiag(i))
                            xmlMsgDoc.AddAttribute("S", "2.16.578.1.12.4.1.1.7110")
                            xmlMsgDoc.AddAttribute("DN", recs.Fields("Tekst60N").Value)


                            recs = New ADODB.Recordset
                            recs.Open("Select * From ICD10 Where Kode='" & Replace(dodn, "'", "''") & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                            If Not (recs.EOF) Then
                                xmlMsgDoc.AddAttribute("OT", recs.Fields("Tekst60N").Value)
                            End If

                            xmlMsgDoc.GetParent2()

                            ' Sortering records the line's index within Field_2_2. Lines "A12.3"
                            ' and "B45.6" get 0 and 1, and a skipped line leaves a gap in the
                            ' numbering.
                            xmlMsgDoc = xmlMsgDoc.NewChild("Sortering", i)       'In order to have the correct order


                            xmlMsgDoc.GetParent2()


                        End If
                    Else
                        OPUS.UI.General.UserMessage.ShowError("Diagnosekoden forventes å inneholde '.' (en prikk)!")
                        Return False
                    End If
                Next


                xmlMsgDoc.GetParent2()


                xmlMsgDoc.GetParent2()


            End If
        End If

        'AVVENTENDE SYKMELDING (Avventende sykmelding utelukkes om første sykmelding)

        Dim bFlag As Boolean
        ' Blocks under Select Case Gjelder run only when a Field_0_x flag was true on this call or
        ' on an earlier one.
        Select Case Gjelder
            Case 1, 2, 3
                ' AvventendeSykmelding is written only when both of its dates are present.
                If (IsDate(rsNAV.Fields("Field_3_1_1").Value)) And (IsDate(rsNAV.Fields("Field_3_1_2").Value)) Then

                    xmlMsgDoc = xmlMsgDoc.NewChild("AvventendeSykmelding", "")

                    xmlMsgDoc = xmlMsgDoc.NewChild("FraDato", EDIDato(rsNAV.Fields("Field_3_1_1").Value))

                    xmlMsgDoc.GetParent2()

                    xmlMsgDoc = xmlMsgDoc.NewChild("TilDato", EDIDato(rsNAV.Fields("Field_3_1_2").Value))

                    xmlMsgDoc.GetParent2()


                    xmlMsgDoc.GetParent2()

                End If

                ' bFlag opens Friskmeldingsplan only when at least one of the date pairs 4_1a,
                ' 4_1b or 4_3 is complete. EnkeltstaendeDager and ArbeidsforEtterEndtPeriode are
                ' written only inside that element, so without such a pair they never appear.
                bFlag = False
                If IsDate(rsNAV.Fields("Field_4_1a_1").Value) And IsDate(rsNAV.Fields("Field_4_1a_2").Value) Then
                    bFlag = True
                End If
                If IsDate(rsNAV.Fields("Field_4_1b_1").Value) And IsDate(rsNAV.Fields("Field_4_1b_2").Value) Then
                    bFlag = True
                End If
                If IsDate(rsNAV.Fields("Field_4_3_1").Value) And IsDate(rsNAV.Fields("Field_4_3_2").Value) Then
                    bFlag = True
                End If
                If bFlag = True Then
                    'Friskmeldingsplan ALT. B - nedskrevet friskmeldingsplan (Friskmeldingsplan utelukkes om første sykmelding)
                    '--------------------------------------------------------------------------------------------------------
                    xmlMsgDoc = xmlMsgDoc.NewChild("Friskmeldingsplan", "")


                    If IsDate(rsNAV.Fields("Field_4_1a_1").Value) And IsDate(rsNAV.Fields("Field_4_1a_2").Value) Then
                        '------------------------------------------------------------------------------------------------------
                        xmlMsgDoc = xmlMsgDoc.NewChild("UtforeEgetArbeid", "")
                        xmlMsgDoc = xmlMsgDoc.NewChild("FraDato", EDIDato(rsNAV.Fields("Field_4_1a_1").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc = xmlMsgDoc.NewChild("TilDato", EDIDato(rsNAV.Fields("Field_4_1a_2").Value))
                        xmlMsgDoc.GetParent2()
                        ' Grad takes BNum's numeric result directly as the child text.
                        xmlMsgDoc = xmlMsgDoc.NewChild("Grad", BNum(rsNAV.Fields("Field_4_1a_3").Value))
                        xmlMsgDoc.GetParent2()


                        xmlMsgDoc.GetParent2()
                        bFlag = True
                    End If
                    '----------------------------------------------------------------------------------------------------------------------
                    If IsDate(rsNAV.Fields("Field_4_1b_1").Value) And IsDate(rsNAV.Fields("Field_4_1b_2").Value) Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("UtforeEgetArbeid", "")
                        xmlMsgDoc = xmlMsgDoc.NewChild("FraDato", EDIDato(rsNAV.Fields("Field_4_1b_1").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc = xmlMsgDoc.NewChild("TilDato", EDIDato(rsNAV.Fields("Field_4_1b_2").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc = xmlMsgDoc.NewChild("Grad", BNum(rsNAV.Fields("Field_4_1b_3").Value))
                        xmlMsgDoc.GetParent2()

                        xmlMsgDoc.GetParent2()
                        bFlag = True
                    End If
                    '-------------------------------------------------------------------------------------------------------
                    If IsDate(rsNAV.Fields("Field_4_3_1").Value) And IsDate(rsNAV.Fields("Field_4_3_2").Value) Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("Reisetilskudd", "")
                        xmlMsgDoc = xmlMsgDoc.NewChild("FraDato", EDIDato(rsNAV.Fields("Field_4_3_1").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc = xmlMsgDoc.NewChild("TilDato", EDIDato(rsNAV.Fields("Field_4_3_2").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc.GetParent2()
                        bFlag = True
                    End If
                    '-----------------------------------------------------------------------------------------------------
                    ' Enkeltståendedager
                    If BNum(rsNAV.Fields("Field_4_4_1").Value) > 0 And IsDate(rsNAV.Fields("Field_4_4_2").Value) And IsDate(rsNAV.Fields("Field_4_4_3").Value) Then
                        ' Single days need a positive count and both dates.
                        xmlMsgDoc = xmlMsgDoc.NewChild("EnkeltstaendeDager", "")
                        xmlMsgDoc = xmlMsgDoc.NewChild("FraDato", EDIDato(rsNAV.Fields("Field_4_4_2").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc = xmlMsgDoc.NewChild("TilDato", EDIDato(rsNAV.Fields("Field_4_4_3").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc = xmlMsgDoc.NewChild("AntallDager", BNum(rsNAV.Fields("Field_4_4_1").Value))
                        xmlMsgDoc.GetParent2()
                        xmlMsgDoc.GetParent2()
                        bFlag = True
                    End If
                    ' Hensyn på arbeidsplanen (EndreArbeidsrett)
                    If Not IsDBNull(rsNAV.Fields("Field_4_5").Value) Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("ArbeidsforEtterEndtPeriode", BBoolToTrueFalse(rsNAV.Fields("Field_4_5").Value))
                        xmlMsgDoc.GetParent2()
                    End If

                    xmlMsgDoc.GetParent2()

                End If

        End Select

        ' VeiledningArbeidsgiver appears whenever Field_5 is not null, even if it holds an empty
        ' string.
        If Not IsDBNull(rsNAV.Fields("Field_5").Value) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("VeiledningArbeidsgiver", "")


            xmlMsgDoc = xmlMsgDoc.NewChild("Beskrivelse", BStr(rsNAV.Fields("Field_5").Value))
            xmlMsgDoc.GetParent2()

            xmlMsgDoc = xmlMsgDoc.NewChild("Tilbakemelding", BBoolToTrueFalse(rsNAV.Fields("Field_5_1").Value))
            xmlMsgDoc.GetParent2()

            xmlMsgDoc.GetParent2()

        End If


        'Melding til NAV
        bFlag = False
        ' MeldingTilNav is written when Field_6_1 or Field_6_2 is True. The free-text Melding is
        ' added only inside it.
        If rsNAV.Fields("Field_6_1").Value = True Then bFlag = True
        If rsNAV.Fields("Field_6_2").Value = True Then bFlag = True
        If bFlag = True Then
            xmlMsgDoc = xmlMsgDoc.NewChild("MeldingTilNav", "")

            If rsNAV.Fields("Field_6_1").Value = True Then
                xmlMsgDoc = xmlMsgDoc.NewChild("Erklering", BBoolToTrueFalse(rsNAV.Fields("Field_6_1").Value))
                xmlMsgDoc.GetParent2()

            End If

            If rsNAV.Fields("Field_6_2").Value = True Then
                xmlMsgDoc = xmlMsgDoc.NewChild("Informasjon", BBoolToTrueFalse(rsNAV.Fields("Field_6_2").Value))
                xmlMsgDoc.GetParent2()
            End If
            If BStr(rsNAV.Fields("Field_6_3").Value) <> "" Then
                xmlMsgDoc = xmlMsgDoc.NewChild("Melding", BStr(rsNAV.Fields("Field_6_3").Value))
                xmlMsgDoc.GetParent2()
            End If

            xmlMsgDoc.GetParent2()

        End If


        Select Case Gjelder
            Case 1, 2, 3
                ' If any of the three follow-up flags is True, all three elements are written with
                ' an explicit true or false.
                If rsNAV.Fields("Field_6_4_1").Value = True Or rsNAV.Fields("Field_6_5_1").Value = True Or rsNAV.Fields("Field_6_6_1").Value = True Then

                    xmlMsgDoc = xmlMsgDoc.NewChild("Oppfolgingsplan", "")


                    If rsNAV.Fields("Field_6_4_1").Value = True Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("MottattOppfolgingsplan", "true")
                        xmlMsgDoc.GetParent2()
                    Else
                        xmlMsgDoc = xmlMsgDoc.NewChild("MottattOppfolgingsplan", "false")
                        xmlMsgDoc.GetParent2()
                    End If

                    If rsNAV.Fields("Field_6_5_1").Value = True Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("InnkaltDialogmote1", "true")
                        xmlMsgDoc.GetParent2()
                    Else
                        xmlMsgDoc = xmlMsgDoc.NewChild("InnkaltDialogmote1", "false")
                        xmlMsgDoc.GetParent2()
                    End If

                    If rsNAV.Fields("Field_6_6_1").Value = True Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("DeltattDialogmote1", "true")
                        xmlMsgDoc.GetParent2()
                    Else
                        xmlMsgDoc = xmlMsgDoc.NewChild("DeltattDialogmote1", "false")
                        xmlMsgDoc.GetParent2()
                    End If

                    ' The reason for not attending needs both the flag and a non-empty text.
                    If rsNAV.Fields("Field_6_6_2").Value = True AndAlso BStr(rsNAV.Fields("Field_6_6_3").Value) <> "" Then
                        xmlMsgDoc = xmlMsgDoc.NewChild("ArsakIkkeDeltatt", BStr(rsNAV.Fields("Field_6_6_3").Value))
                        xmlMsgDoc.GetParent2()
                    End If

                    xmlMsgDoc.GetParent2()

                End If
        End Select

        ' DatoUnderskrift is RegDate as a date only, unlike the 2019 BehandletDato, which keeps
        ' the time.
        xmlMsgDoc = xmlMsgDoc.NewChild("DatoUnderskrift", EDIDato(rsNAV.Fields("RegDate").Value))

        xmlMsgDoc.GetParent2()

        If IsDate(rsNAV.Fields("Field_7_2").Value) Then
            xmlMsgDoc = xmlMsgDoc.NewChild("AnnenDato", EDIDato(rsNAV.Fields("Field_7_2").Value))

            xmlMsgDoc.GetParent2()

        End If

        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()

        xmlMsgDoc.GetParent2()


        msgHead.AddDocumentTarget(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        msgHead.AddRefDocTarget(DateTime.Now, "XML", _id, Nothing, Nothing, Nothing, Nothing, xmlMsgDoc)

        msgHead.StepOut()
        msgHead.StepOut()

        ' From here the 2011 path matches the 2019 one, including clearing lnkBetalingEDI and
        ' NoNAV0807's MsgID when signing fails.
        xmlSykemelding = New Chilkat.Xml()
        xmlSykemelding.LoadXml(msgHead.getXmlString())
        If _todisk Then
            SaveToFile()
        Else

            Try
                SignUsingSmartCard()
            Catch ex As Exception
                OPUS.UI.General.UserMessage.ShowError("Signering med smartkort feilet. Sending avbrytes, prøv igjen!" & vbCrLf & "Sjekk at kortet står i leseren." & vbCrLf & ex.ToString)
                adoCon.Execute("Delete From lnkBetalingEDI Where MessageGuid='" & CheckGuid(msgHead.MessageId) & "'")
                adoCon.Execute("Update NoNAV0807 Set MsgID=NULL Where NoNAV0807ID=" & _id)
                isValid = False
                Return isValid
            End Try
            isValid = SendToPartner(_id)
        End If
        Return isValid
    End Function

    ''' <summary>
    ''' Asks for a file name in a save dialog and writes xmlSykemelding as it is; on the builders'
    ''' file route that is the unsigned envelope. A cancelled dialog returns quietly, and an
    ''' exception shows only a generic message, so the caller is not told the outcome.
    ''' </summary>
    Public Sub SaveToFile(Optional ByVal _file As String = Nothing)
        If Not IsNothing(xmlSykemelding) Then
            Try
                Dim ofd As New SaveFileDialog
                ofd.Filter = "Xml fil|*.xml|Alle Filer|*.*"
                ' The suggested name is "Sykemelding_" plus today's date as yyyy-MM-dd.
                ofd.FileName = "Sykemelding_" & EDIDato(Now) & ".xml"
                If ofd.ShowDialog() <> DialogResult.OK Then Return
                If ofd.FileName <> "" Or Not IsNothing(ofd.FileName) Then
                    xmlSykemelding.SaveXml(ofd.FileName)
                    MessageBox.Show("Sykemelding xml lagret til: " & ofd.FileName, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Sykemelding xml feilet", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Delivery states returned by SjekkStatus, which never produces Manuell. Sendt (-1) marks a
    ''' send under way and Ingen (0) marks no send.
    ''' </summary>
    Public Enum AppRecStatus
        Manuell = -2
        Sendt = -1
        Ingen = 0
        OK = 1
        Avvist = 2
        Feil = 3
    End Enum
    ''' <summary>
    ''' Decides the state from three sources in turn: the form row's MsgId, a response whose
    ''' RefToParentGUID equals that id, and a pending lnkBetalingEDI row. Example: MsgId set and a
    ''' response with ApprecStatus 2 gives Avvist; MsgId set, no response, but a link row with RefID
    ''' = id, EDIStatus NULL and ToDisk 0 gives Sendt; MsgId set with neither gives Ingen.
    ''' </summary>
    Public Function SjekkStatus(ByVal id As Integer, ByVal codeX As Integer) As AppRecStatus
        Dim rsstat As New ADODB.Recordset
        Dim sqlSFB As String
        Dim status As AppRecStatus = AppRecStatus.Ingen
        If codeX = 2019 Then
            sqlSFB = "SELECT NoNAV08072019ID, MsgId FROM NoNAV08072019 WHERE NoNAV08072019ID = "
        Else
            sqlSFB = "SELECT NoNAV0807ID, MsgId FROM NoNAV0807 WHERE NoNAV0807ID = "
        End If

        rsstat.Open(sqlSFB & id, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rsstat.EOF Then
            status = AppRecStatus.Ingen
        ElseIf IsDBNull(rsstat.Fields("MsgId").Value) Then
            status = AppRecStatus.Ingen
        Else
            Dim rs As New ADODB.Recordset
            ' Sendt is the provisional answer, and an ApprecStatus other than 1, 2 or 3 leaves it
            ' in place.
            status = AppRecStatus.Sendt
            rs.Open("SELECT * FROM NoNavResponseMessage WHERE RefToParentGUID = '" & rsstat.Fields("MsgId").Value & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not (rs.EOF) Then
                Select Case rs.Fields("ApprecStatus").Value
                    Case 1
                        status = AppRecStatus.OK
                    Case 2
                        status = AppRecStatus.Avvist
                    Case 3
                        status = AppRecStatus.Feil
                End Select
            Else
                rs = New ADODB.Recordset
                ' Link rows saved to disk (ToDisk not 0) or already carrying an EDIStatus do not
                ' count as pending.
                rs.Open("SELECT ID, BetalingID, MessageGUID, EDIStatus, ToDisk, RefID, ApprecSource FROM lnkBetalingEDI WHERE (RefID = " & id & ") AND (EDIStatus IS NULL) AND (ToDisk = 0)", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not (rs.EOF) Then
                    status = AppRecStatus.Sendt
                Else
                    status = AppRecStatus.Ingen
                End If
            End If
        End If
        Return status
    End Function

    ''' <summary>
    ''' Maps a BusinessLicenseID to the business ActorId, or 0 when no row matches.
    ''' </summary>
    Public Function getBusinessIDfromRID(ByVal _rid As Integer) As Integer
        Dim _id As Integer = 0

        Dim recs As New ADODB.Recordset
        recs.Open("Select ActorId from Business Where BusinessLicenseID=" & _rid, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then
            _id = CInt(recs.Fields("ActorID").Value)
        End If

        Return _id
    End Function
    ''' <summary>
    ''' Reverse of getBusinessIDfromRID: the BusinessLicenseID for a business ActorId, or 0 when no
    ''' row matches.
    ''' </summary>
    Public Function getRIDfromBusinessID(ByVal _id As Integer) As Integer
        Dim _rid As Integer = 0

        Dim recs As New ADODB.Recordset
        recs.Open("Select BusinessLicenseID from Business Where ActorId=" & _id, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then
            _rid = CInt(recs.Fields("BusinessLicenseID").Value)
        End If

        Return _rid
    End Function
    ''' <summary>
    ''' The EmployeeLicenseID for an employee ActorId, or 0 when no row matches.
    ''' </summary>
    Public Function getBIDfromEmployeeID(ByVal _id As Integer) As Integer
        Dim _bid As Integer = 0

        Dim recs As New ADODB.Recordset
        recs.Open("Select EmployeeLicenseID from Employee Where ActorId=" & _id, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then
            _bid = CInt(recs.Fields("EmployeeLicenseID").Value)
        End If

        Return _bid
    End Function

    Private Enum PartnerSetting
        Galbemex
        Communicate
    End Enum

    ''' <summary>
    ''' The values equal the codeX numbers that CreateSykemelding and SjekkStatus test.
    ''' </summary>
    Public Enum _SykmeldingVersion
        Version2011 = 2011
        Version2019 = 2019
    End Enum

    ''' <summary>
    ''' FillDiagnoseAttribute compares the code-system column against ICD10, which is 2 here.
    ''' GetSForKodeSystem treats 1, which is ICPC2 here, differently from every other value.
    ''' </summary>
    Public Enum NavCodeSystem
        NotSet
        ICPC2
        ICD10
    End Enum

    Public Enum NavEmployersCount
        NotSet
        OneEmployer
        ManyEmployers
        NoEmployers
    End Enum

    Public Enum NavOtherCause
        NotSet
        AlternativeA
        AlternativeB
        AlternativeC
        AlternativeD
        AlternativeE
        AlternativeF
        AlternativeG
        AlternativeH
        AlternativeI
        AlternativeJ
    End Enum

    ''' <summary>
    ''' Returns the UTF-8 bytes of the signed XML in a new stream positioned at 0; GetBytes writes
    ''' no byte-order mark.
    ''' </summary>
    Public Function SerializeMessage() As System.IO.MemoryStream
        Dim byteMessage As Byte() = System.Text.Encoding.UTF8.GetBytes(xmlSykemeldingSigned.OuterXml)
        Return New System.IO.MemoryStream(byteMessage)
    End Function

    ''' <summary>
    ''' Turns a decimal comma into a point and drops percent signs, so "12,5%" becomes "12.5".
    ''' </summary>
    Private Function CleanNumber(ByVal _str As String) As String
        Dim strTemp As String = Replace(_str, ",", ".")

        Return (Replace(strTemp, "%", ""))
    End Function

    ''' <summary>
    ''' Reads the delivery route from settings and sends the signed message. Errors are shown to the
    ''' user rather than thrown, the result is False when a step fails, and the success message
    ''' appears only when success is still True.
    ''' </summary>
    Private Function SendToPartner(ByVal _id As Integer) As Boolean
        Dim ms As MemoryStream = SerializeMessage()

        Dim success As Boolean = True

        Dim setting As OPUS.General.Setting = Nothing

        Dim galbemexServer As String = ""
        Dim galbemexPort As String = ""
        Dim galbemexId As String = ""
        Dim galbemexPassword As String = ""

        Try
            ' The first value of LddSettings selects the route: 1 uses SendToGalbemex, 2 uses the web
            ' service. _galbemexSettings is reused for whichever group is read last.
            _galbemexSettings = _rallavikSettings.GetSettingGroup(OPUS.Global.SettingStructureType.LddSettings)
            setting = _galbemexSettings(0)
            If BNum(setting.Value) = 1 Then
                _galbemexSettings = _rallavikSettings.GetSettingGroup(OPUS.Global.SettingStructureType.SykMeldSettings)
                ' SykMeldSettings entries 0 to 3 hold server, port, user id and password in that
                ' order, and empty entries stay empty strings. An empty port makes CInt throw, and
                ' the outer Catch reports that.
                setting = _galbemexSettings(0)
                If Not setting.IsValueEmpty Then
                    galbemexServer = setting.Value
                End If
                setting = _galbemexSettings(1)
                If Not setting.IsValueEmpty Then
                    galbemexPort = setting.Value
                End If
                setting = _galbemexSettings(2)
                If Not setting.IsValueEmpty Then
                    galbemexId = setting.Value
                End If
                setting = _galbemexSettings(3)
                If Not setting.IsValueEmpty Then
                    galbemexPassword = setting.Value
                End If

                Dim strReturn As String = ""
                strReturn = SendToGalbemex(galbemexServer, CInt(galbemexPort), galbemexId, galbemexPassword)
                ' SendToGalbemex returns an empty string on success and the exception text
                ' otherwise.
                If strReturn <> "" Then
                    OPUS.UI.General.UserMessage.ShowError("Feil ved sending til HELFO" & vbNewLine & strReturn)
                    success = False
                End If
            ElseIf BNum(setting.Value) = 2 Then
                _galbemexSettings = _rallavikSettings.GetSettingGroup(OPUS.Global.SettingStructureType.CommunicateSykMeldSettings)
                setting = _galbemexSettings(0)
                ' An empty endpoint opens the settings form once, and the group is read again
                ' after the form closes.
                If setting.IsValueEmpty Or setting.Value = "" Then
                    OPUS.UI.General.UserMessage.ShowInformation("Innstillinger for Communicate web service ikke satt." & vbNewLine & "Innstillinger vil vises nå.")
                    Dim frm As New frm_Settings
                    frm.ShowDialog()
                    _galbemexSettings = _rallavikSettings.GetSettingGroup(OPUS.Global.SettingStructureType.CommunicateSykMeldSettings)
                    setting = _galbemexSettings(0)
                    If setting.IsValueEmpty Or setting.Value = "" Then
                        OPUS.UI.General.UserMessage.ShowError("Innstillinger ikke angitt, sending avbrytes!")
                        success = False
                    End If
                End If

                ' Both XmlMessage and its Base64 form are filled, and MessageType is SYKMELD.
                Dim helfoService As New BizTalkReference.Message
                helfoService.XmlMessage = xmlSykemelding.Content
                ' These bytes use the machine's default ANSI code page, while the Galbemex route
                ' encodes as UTF-8. Characters such as æ, ø and å produce different bytes on the
                ' two routes.
                Dim bytes As Byte() = Encoding.Default.GetBytes(helfoService.XmlMessage)
                helfoService.MessageBase64 = Convert.ToBase64String(bytes)
                helfoService.MessageType = "SYKMELD"
                ' The endpoint is the URL in the first CommunicateSykMeldSettings entry, reached
                ' over a plain BasicHttpBinding.
                Dim endpointAddress As New System.ServiceModel.EndpointAddress(New Uri(setting.Value))
                Dim bindingBasic As New System.ServiceModel.BasicHttpBinding
                Dim Client As New BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_PortClient(bindingBasic, endpointAddress)
                ' A transfer error is reported here; errors raised before this point fall to the
                ' outer Catch.
                Try
                    Client.TransferMessage(helfoService)
                Catch ex As Exception
                    OPUS.UI.General.UserMessage.ShowError("Feil ved sending!" & vbNewLine & vbNewLine & ex.ToString())
                    success = False
                End Try
            End If

        Catch ex As Exception
            OPUS.UI.General.UserMessage.ShowError("Feil ved sending!" & vbNewLine & vbNewLine & ex.ToString())
            success = False
        End Try

        If success Then
            OPUS.UI.General.UserMessage.ShowInformation("Sykemelding sendt til HELFO.")
        End If

        Return success

    End Function

    ''' <summary>
    ''' Sends the signed message as one Base64 ExternalClientMessage to a single receiver,
    ''' identified by receiverOrgNo with type ENH and named receiverName, both set in CreateMsgHead.
    ''' Only failures inside the Try become the returned string. Exceptions from SetServerURL or
    ''' GetRemoteServer propagate, and SendToPartner's outer Catch reports them.
    ''' </summary>
    Private Function SendToGalbemex(ByVal server As String, ByVal port As Integer, ByVal brukernavn As String, ByVal passord As String) As String
        Dim strReturn As String = ""
        Dim byteMessage As Byte() = System.Text.Encoding.UTF8.GetBytes(xmlSykemeldingSigned.OuterXml)
        Dim ms As New System.IO.MemoryStream(byteMessage)
        Dim helper As New GalbemexHelper.GalbemexHelper
        helper.SetServerURL(server, port, brukernavn, passord, 20000, False, Nothing, 0, Nothing, Nothing)

        Dim handler As New SykemeldingHandler(ms)

        Dim svc As IRemoteServer = helper.GetRemoteServer()

        Try
            ms.Seek(0, SeekOrigin.Begin)
            Dim buffer(ms.Length - 1) As Byte
            ms.Read(buffer, 0, ms.Length)

            Dim receivers(0) As Global.Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent
            Dim _receiver As New Global.Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent
            _receiver.Ident = receiverOrgNo
            _receiver.TypeId = "ENH"
            receivers(0) = _receiver

            Dim msg As New Global.Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientMessage
            msg.ReceiverName = receiverName
            ' The conversation id is always empty for this message.
            msg.ConversationId = ""
            msg.MessageType = "SYKMELD"
            msg.MessageBase64 = System.Convert.ToBase64String(byteMessage)

            svc.SendMessage(receivers, msg)

        Catch ex As Exception
            strReturn = ex.ToString

        End Try

        Return strReturn

    End Function

    ''' <summary>
    ''' Shared variant with no instance state: the caller supplies the XML text, receiver and
    ''' message type. The same contract applies, an empty string on success and exception text on
    ''' failure inside the Try.
    ''' </summary>
    Public Shared Function SendToGalbemex(ByVal server As String, ByVal port As Integer, ByVal brukernavn As String, ByVal passord As String, ByVal xml As String, ByVal receiverOrgNo As String, ByVal receiverName As String, ByVal messageType As String) As String
        Dim strReturn As String = ""
        Dim byteMessage As Byte() = System.Text.Encoding.UTF8.GetBytes(xml)
        Dim ms As New System.IO.MemoryStream(byteMessage)
        Dim helper As New GalbemexHelper.GalbemexHelper
        helper.SetServerURL(server, port, brukernavn, passord, 20000, False, Nothing, 0, Nothing, Nothing)

        Dim handler As New SykemeldingHandler(ms)

        Dim svc As IRemoteServer = helper.GetRemoteServer()

        Try
            ms.Seek(0, SeekOrigin.Begin)
            Dim buffer(ms.Length - 1) As Byte
            ms.Read(buffer, 0, ms.Length)

            Dim receivers(0) As Global.Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent
            Dim _receiver As New Global.Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent
            _receiver.Ident = receiverOrgNo
            _receiver.TypeId = "ENH"
            receivers(0) = _receiver

            Dim msg As New Global.Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientMessage
            msg.ReceiverName = receiverName
            msg.ConversationId = ""
            msg.MessageType = messageType
            msg.MessageBase64 = System.Convert.ToBase64String(byteMessage)

            svc.SendMessage(receivers, msg)

        Catch ex As Exception
            strReturn = ex.ToString

        End Try

        Return strReturn

    End Function

    ''' <summary>
    ''' Appends the MsgInfo and body trees, when they are set, under xmlSykemelding.
    ''' </summary>
    Private Sub CreatePayLoad()

        If Not (IsNothing(xmlMsgInfo)) Then
            xmlSykemelding.AddChildTree(xmlMsgInfo)
        End If

        If Not (IsNothing(xmlMsgDoc)) Then
            xmlSykemelding.AddChildTree(xmlMsgDoc)
        End If

    End Sub

    ''' <summary>
    ''' Formats a date as yyyy-MM-dd; the Nothing branch covers a value that IsDate rejects.
    ''' </summary>
    Private Function EDIDato(ByVal Dato As Date) As String
        EDIDato = ""
        If IsDate(Dato) Then
            EDIDato = Format(Dato, "yyyy-MM-dd")
        Else
            EDIDato = Nothing
        End If


    End Function
    ''' <summary>
    ''' Same as EDIDato but with the time, as yyyy-MM-ddTHH:mm:ss, with the T written literally.
    ''' </summary>
    Private Function EDIDatoTid(ByVal Dato As Date) As String
        EDIDatoTid = ""
        If IsDate(Dato) Then
            EDIDatoTid = Format(Dato, "yyyy-MM-ddTHH:mm:ss")
        Else
            EDIDatoTid = Nothing
        End If
    End Function

    ''' <summary>
    ''' Removes braces, so "{abc}" becomes "abc".
    ''' </summary>
    Private Function Cleanguid(ByVal _guid As String) As String
        Cleanguid = Replace(Replace(_guid, "{", ""), "}", "")
        Return Cleanguid

    End Function

    ''' <summary>
    ''' Builds a standalone Sender tree from a Business row and records senderName and senderOrgNo
    ''' along the way. The health professional lookup uses rsNAV's NoNAV0807ID, so rsNAV must hold a
    ''' 2011 row. Returns Nothing when the business is not found; otherwise it returns ret at the
    ''' node where the final GetParent2 calls leave it.
    ''' </summary>
    Private Function BuildSenderXml(ByVal BusinessId As Integer, ByVal EmployeeId As Integer) As Chilkat.Xml
        Dim ret As Chilkat.Xml = Nothing
        Dim recs As New ADODB.Recordset
        recs.Open("Select * From Business Where ActorID=" & BusinessId, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then
            ret = New Chilkat.Xml
            ret.Tag = "Sender"

            ret = ret.NewChild("Organisation", "")


            senderName = BStr(recs.Fields("DisplayedName").Value)

            ret = ret.NewChild("OrganisationName", recs.Fields("DisplayedName").Value)
            ret.GetParent2()

            ' When Opplæring is "1", the organisation gets an extra TypeOrganisation element.
            If GetSetting("Rallavik", "Helfo", "Opplæring", "0") = "1" Then
                ret = ret.NewChild("TypeOrganisation", "")

                ret.AddAttribute("V", "rallavik_EXTERNAL")

                ret.GetParent2()
            End If

            ret = ret.NewChild("Ident", "")

            ' The ENH ident is written only when OrgNo is not null; otherwise an empty Ident
            ' element remains.
            If Not (IsDBNull(recs.Fields("OrgNo").Value)) Then
                senderOrgNo = BStr(recs.Fields("OrgNo").Value)
                ret = ret.NewChild("Id", recs.Fields("OrgNo").Value)
                ret.GetParent2()

                ret = ret.NewChild("TypeId", "")

                ret.AddAttribute("DN", "Organisasjonsnummeret i Enhetsregister (Brønnøysund)")

                ret.AddAttribute("S", "2.16.578.1.12.4.1.1.9051")
                ret.AddAttribute("V", "ENH")


                ret.GetParent2()

            End If

            ret.GetParent2()


            ret = ret.NewChild("Address", "")

            If Not (IsDBNull(recs.Fields("Address1").Value)) Then
                ret = ret.NewChild("StreetAdr", recs.Fields("Address1").Value)

                ret.GetParent2()


            End If

            If Not (IsDBNull(recs.Fields("PostalCode").Value)) Then
                ret = ret.NewChild("PostalCode", recs.Fields("PostalCode").Value)

                ret.GetParent2()


            End If

            If Not (IsDBNull(recs.Fields("City").Value)) Then
                ret = ret.NewChild("City", recs.Fields("City").Value)

                ret.GetParent2()


            End If


            ret.GetParent2()

            ' The work phone is written with a "tel:" prefix and type HP.
            If Not (IsDBNull(recs.Fields("Work").Value)) Then

                ret = ret.NewChild("TeleCom", "")


                ret = ret.NewChild("TypeTelecom", "")

                ret.AddAttribute("V", "HP")
                ret.AddAttribute("DN", "Hovedtelefon")

                ret.GetParent2()

                ret = ret.NewChild("TeleAddress", "")

                ret.AddAttribute("V", "tel:" & recs.Fields("Work").Value)
                ret.GetParent2()

                ret.GetParent2()


            End If

            ret = ret.NewChild("HealthcareProfessional", "")


            Dim RecEmployee As New ADODB.Recordset
            RecEmployee.Open("SELECT Employee.FirstName, Employee.LastName, Employee.Title, Employee.DisplayedPersonalNo, Employee.DisplayedName, Employee.EmailExtranet " &
                                 "FROM Employee INNER JOIN " &
                                 "Journal ON Employee.EmployeeLicenseID = Journal.BID WHERE (Journal.RefTBID = " & rsNAV.Fields("NoNAV0807ID").Value & ") AND (Journal.Kode = 22910)", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RecEmployee.EOF Then
                ret = ret.NewChild("TypeHealthcareProfessional", "")
                ret.AddAttribute("V", "TL")
                ret.AddAttribute("DN", "Tannlege")
                ret.GetParent2()
                ret = ret.NewChild("FamilyName", RecEmployee.Fields("LastName").Value)
                ret.GetParent2()
                ret = ret.NewChild("GivenName", RecEmployee.Fields("FirstName").Value)
                ret.GetParent2()
                ' The FNR and HER idents are each optional, and the HER id is EmailExtranet taken
                ' as it is.
                If BStr(RecEmployee.Fields("DisplayedPersonalNo").Value) <> "" Then
                    ret = ret.NewChild("Ident", "")
                    ret = ret.NewChild("Id", Replace(RecEmployee.Fields("DisplayedPersonalNo").Value, "-", ""))
                    ret.GetParent2()
                    ret = ret.NewChild("TypeId", "")
                    ret.AddAttribute("V", "FNR")
                    ret.AddAttribute("S", "2.16.578.1.12.4.1.1.8116")
                    ret.AddAttribute("DN", "Fødselsnummer")
                    ret.GetParent2()
                    ret.GetParent2()
                End If
                If BStr(RecEmployee.Fields("EmailExtranet").Value) <> "" Then
                    ret = ret.NewChild("Ident", "")
                    ret = ret.NewChild("Id", BStr(RecEmployee.Fields("EmailExtranet").Value))
                    ret.GetParent2()
                    ret = ret.NewChild("TypeId", "")
                    ret.AddAttribute("V", "HER")
                    ret.AddAttribute("S", "2.16.578.1.12.4.1.1.8116")
                    ret.AddAttribute("DN", "HER-id")
                    ret.GetParent2()
                    ret.GetParent2()
                End If

            End If

            ret.GetParent2()

            ret.GetParent2()

        End If

        Return ret
    End Function

    ''' <summary>
    ''' Picks the first ActorType -3 customer that shares SocialSecurityOfficeNo with the ActorType
    ''' -32000 customer and builds Receiver, Organisation, OrganisationName, Ident, Id and TypeId
    ''' from it. receiverName and receiverOrgNo are set as a side effect. Returns Nothing when no
    ''' pair matches.
    ''' </summary>
    Private Function BuildReceiverXml(ByVal BusinessId As Integer, ByVal EmployeeId As Integer) As Chilkat.Xml
        Dim ret As Chilkat.Xml

        Dim sqlCustomer As String = "SELECT Customer_1.DisplayedName, Customer_1.OrgNo, Customer_1.CustomerNo, Customer_1.ActorType, Customer_1.Address1, Customer_1.Address2, Customer_1.City, "
        sqlCustomer &= "Customer_1.PostalCode "
        sqlCustomer &= "FROM Customer RIGHT OUTER JOIN "
        sqlCustomer &= "Customer AS Customer_1 ON Customer.SocialSecurityOfficeNo = Customer_1.SocialSecurityOfficeNo "
        sqlCustomer &= "WHERE (Customer.ActorType = - 32000) AND (Customer_1.ActorType = - 3)"

        Dim recs As New ADODB.Recordset
        recs.Open(sqlCustomer, adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (recs.EOF) Then
            receiverName = BStr(recs.Fields("DisplayedName").Value)
            receiverOrgNo = BStr(recs.Fields("OrgNo").Value)

            Dim temp2 As Chilkat.Xml = (New Chilkat.Xml With {
            .Tag = "Receiver"
        }).NewChild("Organisation", "").NewChild("OrganisationName", BStr(recs.Fields("DisplayedName").Value))

            temp2.GetParent2()

            Dim temp3 As Chilkat.Xml = temp2.NewChild("Ident", "").NewChild("Id", BStr(recs.Fields("OrgNo").Value))
            temp3.GetParent2()

            Dim typeIdNode As Chilkat.Xml = temp3.NewChild("TypeId", "")
            typeIdNode.AddAttribute("V", "ENH")
            typeIdNode.AddAttribute("S", "2.16.578.1.12.4.1.1.9051")
            typeIdNode.AddAttribute("DN", "Organisasjonsnummeret i Enhetsregister (Brønnøysund)")

            ' Each GetParent2 moves typeIdNode itself up one level, from TypeId through Ident and
            ' Organisation toward Receiver, and that node is what is returned.
            typeIdNode.GetParent2()
            typeIdNode.GetParent2()
            typeIdNode.GetParent2()
            typeIdNode.GetParent2()

            ret = typeIdNode
        Else
            ret = Nothing
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Code system 1 gets the first S value; every other value, ICD10 and NotSet included, gets the
    ''' second.
    ''' </summary>
    Private Function GetSForKodeSystem(codeSystemType As Integer) As String
        Return If(codeSystemType = 1, "2.16.578.1.12.4.1.1.7170", "2.16.578.1.12.4.1.1.7110")
    End Function

    ''' <summary>
    ''' Fills DN, S and V on the Diagnosekode node the caller has already created. For ICD-10,
    ''' "A12.3" is looked up as ICD10CODE "A123" for DN and as Kode "A12" for the optional OT. An
    ''' unknown code asks the user, and declining returns False, which makes the caller stop. Other
    ''' code systems send the caller's text as DN without any lookup.
    ''' </summary>
    Private Function FillDiagnoseAttribute(xmlMsgDoc As Chilkat.Xml, codeSystem As Integer, code As String, diagnosis As String) As Boolean
        Dim recs As ADODB.Recordset
        If codeSystem = Sykemelding.NavCodeSystem.ICD10 Then
            ' The part before the first dot is the group code, and removing the dots gives the
            ' full code for the first lookup.
            Dim dodn As String = Mid(code, 1, InStr(code, ".", CompareMethod.Binary) - 1)
            Dim dodkode As String = Replace(code, ".", "", 1, -1, CompareMethod.Binary)

            recs = New ADODB.Recordset
            recs.Open("SELECT * FROM ICD10 WHERE ICD10CODE = '" & Replace(dodkode, "'", "''") & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not (recs.EOF) Then
                xmlMsgDoc.AddAttribute("DN", recs.Fields("Tekst60N").Value)
                xmlMsgDoc.AddAttribute("S", GetSForKodeSystem(codeSystem))
                xmlMsgDoc.AddAttribute("V", code)

                recs = New ADODB.Recordset
                recs.Open("SELECT * FROM ICD10 WHERE Kode = '" & Replace(dodn, "'", "''") & "'", adoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not (recs.EOF) Then
                    xmlMsgDoc.AddAttribute("OT", recs.Fields("Tekst60N").Value)
                End If
            Else
                If OPUS.UI.General.UserMessage.ShowQuestion("ICD-10 koden ble ikke funnet i databasen. Send den likevel?") <> DialogResult.Yes Then Return False
                xmlMsgDoc.AddAttribute("DN", diagnosis)
                xmlMsgDoc.AddAttribute("S", GetSForKodeSystem(codeSystem))
                xmlMsgDoc.AddAttribute("V", code)
            End If
        Else
            xmlMsgDoc.AddAttribute("DN", diagnosis)
            xmlMsgDoc.AddAttribute("S", GetSForKodeSystem(codeSystem))
            xmlMsgDoc.AddAttribute("V", code)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Adds TypeTelecom with V "WP" and TeleAddress with the number under the given node. The
    ''' parameter is passed by value, so the NewChild assignments and GetParent2 calls act on a
    ''' local reference and leave the caller's node where it was.
    ''' </summary>
    Private Sub AddTelephone(xmlMsgDoc As Chilkat.Xml, telephoneNumber As String)
        xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TypeTelecom", "")
        xmlMsgDoc.AddAttribute("V", "WP")
        xmlMsgDoc.GetParent2()

        xmlMsgDoc = xmlMsgDoc.NewChild("fk1:TeleAddress", "")
        xmlMsgDoc.AddAttribute("V", telephoneNumber)
        xmlMsgDoc.GetParent2()

    End Sub

End Class
End Namespace
