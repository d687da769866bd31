' Builds a BehandlerKrav message for one Betaling row, signs it with a smart card, and then either
' saves it to a file or sends it to a server. It also contains a routine that reads a sample
' message back and checks it. BuildMessageBehandlerKrav first loads the payment, the TVRIDs behind
' it and the sender organisation into fields. It then calls CreateMsgHead and CreateBehandlerKrav,
' which build the header and the payload from that shared state; AddEnkeltRegning adds one bill
' per TVRID from its Journal rows. The lookup helpers and sqlGet run their queries through the Con
' field, so BuildMessageBehandlerKrav must have set it first.
Imports System.IO
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead
Imports System.Collections
Imports System.Windows.Forms
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Samhandling.KomClient.ClientCore
Imports ADODB
Imports OPUS.UI.General
Imports Microsoft.VisualStudio.TestTools.UnitTesting

Namespace GalbemexLink
''' <summary>
''' Keeps the database connection, the open recordsets and the sender data as instance state, so the
''' order of calls inside BuildMessageBehandlerKrav matters.
''' </summary>
Public Class XMLClass
#Region "File/paths"
    Private Const file_behandlerkrav As String = "Behandlerkrav-2007-09-20-eksempel-fysio.xml"
    Private Const file_behandlerkravoutput As String = "BehandlerKrav__msghead_create_output.xml"
#End Region
    ''' <summary>
    ''' Shared by every query in the class; it is assigned only in BuildMessageBehandlerKrav, and
    ''' sqlGet, RolledBackRecord and the NoBehForm lookups depend on it when no other connection is
    ''' given.
    ''' </summary>
    Private Con As ADODB.Connection
    Private KravType As String

    ''' <summary>
    ''' Filled from the Betaling row; BID is then matched against EmployeeActor.EmployeeLicenseID to
    ''' find the sender organisation.
    ''' </summary>
    Private BID As Long
    Private PID As Long
    Private RID As Long
    ''' <summary>
    ''' Created once when the instance is built and passed by CreateMsgHead as both message
    ''' identifiers, so every header built by one instance carries the same value.
    ''' </summary>
    Private _guid As String = CreateGuid()
    Private rsFakt As ADODB.Recordset
    ''' <summary>
    ''' Opened in BuildMessageBehandlerKrav and read to the end by CreateBehandlerKrav; a second
    ''' CreateBehandlerKrav call without reopening it finds it at EOF and adds no bills.
    ''' </summary>
    Private rsTVRID As ADODB.Recordset
    ''' <summary>
    ''' These sender fields start empty and are overwritten only when the organisation query returns
    ''' a row, so on a reused instance they can keep values from an earlier payment.
    ''' </summary>
    Private orgName As String = ""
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
    ''' Holds the account number with dots and spaces removed; it is passed to the payload in
    ''' CreateBehandlerKrav.
    ''' </summary>
    Private bankAccount As String = ""
    ''' <summary>
    ''' Reset and accumulated by CreateBehandlerKrav; it ends as the sum of the amounts returned by
    ''' AddEnkeltRegning.
    ''' </summary>
    Private SumKrav As Double

    ''' <summary>
    ''' Only IS2009 is used, as the InsuranceSystem filter in AddEnkeltRegning, where it is
    ''' concatenated as its numeric value.
    ''' </summary>
    Public Enum OpusNInsuranceSystem
        IS2007 = 200701
        IS2008 = 200801
        IS2009 = 200901
    End Enum


    ''' <summary>
    ''' Produces nothing when no Betaling row has the given ID. Otherwise it fills the fields,
    ''' builds and links the message, signs it, and writes or sends it. Errors from signing, writing
    ''' or sending are shown to the user and are not rethrown.
    ''' </summary>
    Public Sub BuildMessageBehandlerKrav(ByVal _FaktID As Long, ByVal _Con As ADODB.Connection, Optional ByVal _WriteToFile As Boolean = False)

        Con = New Connection
        Con = _Con
        Dim strSQL As String

        ' Closes any recordset left open by an earlier call on this instance before a new one is
        ' created.
        If rsFakt IsNot Nothing AndAlso rsFakt.State <> ADODB.ObjectStateEnum.adStateClosed Then rsFakt.Close()
        rsFakt = New ADODB.Recordset
        ' The payment ID is concatenated into the SQL as a number; only the first matching row is
        ' used.
        rsFakt.Open("Select * From Betaling Where ID=" & _FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rsFakt.EOF Then
            BID = rsFakt.Fields("BID").Value
            PID = rsFakt.Fields("PID").Value
            RID = rsFakt.Fields("RID").Value
            rsFakt.Close()

            ' rsTVRID stays open past this method's own use, because CreateBehandlerKrav walks it
            ' later; it lists each TVRID once, in ascending order, and leaves out rows with Kode
            ' 22000.
            If rsTVRID IsNot Nothing AndAlso rsTVRID.State <> ADODB.ObjectStateEnum.adStateClosed Then rsTVRID.Close()
            rsTVRID = New ADODB.Recordset
            rsTVRID.Open("SELECT TVRID FROM Journal WHERE (FaktID = " & _FaktID & ") AND (Kode <> 22000) GROUP BY TVRID ORDER BY TVRID", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ''_WriteToFile: Fil i stedet for webservice
            If _WriteToFile Then
                KravType = "TOM"
            Else
                KravType = "TOM"
            End If

            Dim rs As ADODB.Recordset

            rs = New ADODB.Recordset
            ' Joins the employee with this license ID to its business, and reads that business's
            ' contact data and address; only the first row is read.
            strSQL = "SELECT MainActor.ActorID, EmployeeActor.EmployeeLicenseID AS BID, MainActor.Country, MainActor.OrgNo, MainActor.DisplayedName, MainActor.Home, MainActor.[Work]," & _
        " MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, MainActor.AccountNumber" & _
            " FROM lnkEmployeeBusiness INNER JOIN EmployeeActor ON lnkEmployeeBusiness.Employee_ID = EmployeeActor.ActorID" & _
            " INNER JOIN Address ON lnkEmployeeBusiness.Business_ID = Address.Actor_ID" & _
            " INNER JOIN MainActor ON lnkEmployeeBusiness.Business_ID = MainActor.ActorID" & _
            " WHERE (EmployeeActor.EmployeeLicenseID = " & BID & ")"

            rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' This runs before CreateMsgHead and CreateBehandlerKrav because both read the fields
            ' filled here.
            If Not rs.EOF Then
                orgName = BStr(rs.Fields("DisplayedName").Value)
                homePhone = BStr(rs.Fields("Home").Value)
                workPhone = BStr(rs.Fields("Work").Value)
                mobilePhone = BStr(rs.Fields("Mobile").Value)
                faxPhone = BStr(rs.Fields("Fax").Value)
                streetAdr = BStr(rs.Fields("Address1").Value)
                postBox = BStr(rs.Fields("Address2").Value)
                city = BStr(rs.Fields("City").Value)
                postalCode = BStr(rs.Fields("PostalCode").Value)
                ' Strips dots and then spaces, so "1234.56 78901" becomes "12345678901"; a null
                ' account leaves the earlier value of bankAccount in place.
                If Not IsDBNull(rs.Fields("AccountNumber").Value) Then
                    bankAccount = Replace(CStr(rs.Fields("AccountNumber").Value), ".", "", 1, -1, CompareMethod.Text)
                    bankAccount = Replace(bankAccount, " ", "", 1, -1, CompareMethod.Text)
                End If
            End If
            rs.Close()

            Dim MsgHead As MsgHeadHandler
            Dim behandlerKravHandler As BehandlerKravHandler
            Dim mOutput As MemoryStream
            Dim cGuid As String

            ' The header has to exist before the payload is built so that its MessageId can be
            ' linked to the payment below.
            MsgHead = CreateMsgHead(KravType)
            behandlerKravHandler = CreateBehandlerKrav()
            mOutput = behandlerKravHandler.SerializeMessage()

            ' The payload is serialized to mOutput here, before it is attached to the header.
            cGuid = CheckGuid(MsgHead.MessageId)
            rs = New ADODB.Recordset

            ' Quotes in the guid are doubled so the string literal stays intact.
            rs.Open("Select * From lnkBetalingEDI Where MessageGuid='" & Replace(cGuid, "'", "''") & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' Adds a link row only when none exists for this guid, so rebuilding with the same
            ' guid does not duplicate the link to the payment.
            If rs.EOF Then
                rs.AddNew()
                rs.Fields("BetalingID").Value = _FaktID
                rs.Fields("MessageGuid").Value = cGuid
                rs.Update()
            End If
            rs.Close()

            ' Opens the document level with the current time as both dates, adds a reference to
            ' the payment ID, and embeds the serialized payload.
            MsgHead.AddDocumentTarget(Nothing, Nothing, Nothing, Nothing, Nothing, Date.Now, Date.Now, Nothing, Nothing)
            MsgHead.AddRefDocTarget(Date.Now, "XML", _FaktID, Nothing, Nothing, Nothing, Nothing)
            MsgHead.AddPayload(mOutput)

            ' The two StepOut calls leave the payload and document levels opened just above; the
            ' header is serialized only after they are closed.
            MsgHead.StepOut()   ' PayLoad
            MsgHead.StepOut()   ' Docum..

            Dim ms As MemoryStream
            ms = MsgHead.SerializeMessage

            Try
                Try
                    ' If signing fails, the method returns without writing or sending anything;
                    ' the user is told to try again.
                    MsgHead.SignUsingSmartCard()
                Catch ex As Exception
                    UserMessage.ShowError("Signering med smartkort feilet. Sending avbrytes, prøv igjen!" & vbCrLf & vbCrLf & ex.ToString)
                    Exit Sub
                End Try

                ' Lets the user pick a target file whose default name includes EDIDato of today;
                ' if the dialog is cancelled, nothing is written and no message is shown.
                If _WriteToFile Then
                    Dim fd As SaveFileDialog = New SaveFileDialog()
                    fd.Title = "Lagre HELFO xml til fil"
                    fd.Filter = "HELFO xml fil|Behandlerkrav*.xml"
                    fd.FileName = "Behandlerkrav_" & EDIDato(Today) & ".xml"
                    ' FileMode.Create truncates an existing file of the same name before the
                    ' stream is written.
                    If fd.ShowDialog() = DialogResult.OK Then
                        Try
                            Using fs As New FileStream(fd.FileName, FileMode.Create, FileAccess.Write)
                                ms.WriteTo(fs)
                                fs.Flush()
                            End Using
                            UserMessage.ShowInformation("Samleregning skrevet til disk.")
                        Catch ex As Exception
                            UserMessage.ShowError("Feil ved skriving av xml til disk!" & vbCrLf & vbCrLf & ex.ToString)
                        End Try
                    End If
                Else
                    ' Connection settings come from the registry section read by GetSetting. The
                    ' port setting is converted to Integer, so a non-numeric value throws here,
                    ' and the outer Catch reports it.
                    Dim Server As String = GetSetting("OPUS", "Galbemex", "Server", "")
                    Dim Port As Integer = GetSetting("OPUS", "Galbemex", "Port", "")
                    Dim Username As String = GetSetting("OPUS", "Galbemex", "Brukernavn", "")
                    Dim Password As String = GetSetting("OPUS", "Galbemex", "Passord", "")

                    Dim PTC As New ApplicationInterface
                    ' Configures the client with the stored server, port and credentials, then
                    ' sends the signed header object.
                    PTC.SetServerURL(Server, Port, Username, Password, 20000, False, Nothing, 0, Nothing, Nothing)
                    PTC.SendMessage(Nothing, Nothing, Nothing, Nothing, MsgHead)
                    UserMessage.ShowInformation("Samleregning sendt til Galbemex Samhandling Link.")
                End If
            Catch ex As Exception
                ' Any failure while writing or sending ends up here as a message box; the method
                ' returns normally.
                UserMessage.ShowError("Feil ved sending!" & vbCrLf & vbCrLf & ex.ToString)
            End Try


        Else
            ' No payment row means no message, no link row and no feedback to the user.
            rsFakt.Close()
        End If
    End Sub


    ''' <summary>
    ''' Requires rsTVRID to be open. It adds one enkeltregning per TVRID row and then records the
    ''' count and total. For example, three TVRIDs whose bills return 500, 250 and 0 end in
    ''' AddKrav(3, 750, "NOK").
    ''' </summary>
    Public Function CreateBehandlerKrav() As BehandlerKravHandler
        Dim BehandlerKrav As BehandlerKravHandler
        BehandlerKrav = New BehandlerKravHandler

        ' The bank account must already be cleaned by BuildMessageBehandlerKrav when this runs.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, "", "")

        Dim AntallKrav As Integer = 0
        SumKrav = 0

        ' AntallKrav counts every TVRID row, even one whose TKassen row is missing and whose bill
        ' therefore adds nothing and returns 0.
        If Not rsTVRID.EOF Then
            Do Until rsTVRID.EOF
                SumKrav += AddEnkeltRegning(BehandlerKrav, rsTVRID.Fields("TVRID").Value)
                AntallKrav += 1
                rsTVRID.MoveNext()
            Loop
        End If

        ' The summary is added after the loop because it needs the final count and sum.
        BehandlerKrav.AddKrav(AntallKrav, SumKrav, "NOK")

        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Adds one enkeltregning for a TKassen row, including its patient, one behandling, an optional
    ''' diagnosis, takster and teeth. It returns the sum of RefHon times quantity over the Journal
    ''' rows, or 0 if the TKassen row does not exist.
    ''' </summary>
    Private Function AddEnkeltRegning(ByVal behandlerKravHandler As BehandlerKravHandler, ByVal _TVRID As Long, Optional ByVal _kredit As Boolean = False) As Double
        Dim BeløpSum As Double

        Dim BehForm As String = Nothing
        Dim BehFormText As String = Nothing

        '***** 1. Nivå
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        ' The TVRID is concatenated as a number; only the first row is used.
        Dim strSQL As String = "Select * From TKassen Where ID=" & _TVRID
        rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            'Alle MUST-data

            'Create the Enkeltregning
            behandlerKravHandler.AddEnkeltregningTarget(CheckGuid(rs.Fields("RegningGuid").Value), BBoolToStr(_kredit), rs.Fields("ID").Value, Date.Parse("2008-05-01"), Nothing)

            '***** Patient / Pasient
            Dim rsPasient As ADODB.Recordset
            ' The patient is found by the TKassen row's PID, through Patient.ActorID.
            rsPasient = New ADODB.Recordset
            rsPasient.Open("Select * From Patient Where ActorID=" & rs.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' The personal identifier is sent only when both a birth date and a PersonalNo exist;
            ' otherwise the identifier, its type and the sex go as Nothing, but the names are
            ' still sent.
            If Not rsPasient.EOF Then
                Dim pasientDOB As Date
                Dim PersidType As String
                Dim PersID As String
                Dim PersSex As String

                '***** Patient
                If IsDate(rsPasient.Fields("BirthDate").Value) Then
                    pasientDOB = EDIDato(rsPasient.Fields("BirthDate").Value)
                    If Not IsDBNull(rsPasient.Fields("PersonalNo").Value) Then
                        PersidType = "FNR"
                        ' The identifier is the birth date as ddMMyy followed by PersonalNo, so
                        ' 1990-05-01 and "12345" give "01059012345". It, the type and the sex
                        ' are set only when BirthDate is a date and PersonalNo is not null.
                        PersID = Format(rsPasient.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPasient.Fields("PersonalNo").Value)
                        PersSex = BNum(rsPasient.Fields("Sex").Value)
                    Else
                        PersidType = Nothing
                        PersID = Nothing
                        PersSex = Nothing
                    End If
                Else
                    pasientDOB = Nothing
                    PersidType = Nothing
                    PersID = Nothing
                    PersSex = Nothing
                End If

                ' The last name is passed first and the first name third, matching the handler's
                ' family/given order used in the Else branch.
                behandlerKravHandler.AddPatientTarget(BStr(rsPasient.Fields("LastName").Value), Nothing, BStr(rsPasient.Fields("FirstName").Value), PersSex, "NO", PersID, PersidType, "8116", pasientDOB, "1", Nothing)
            Else
                ' When no Patient row is found, this fixed set of values is sent in its place.
                behandlerKravHandler.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
            End If
            ' Closes the patient level so that the behandling is added at the level of the
            ' enkeltregning.
            behandlerKravHandler.StepOut()

            Dim HelseTypeOut As String
            HelseTypeOut = Nothing

            ' Regningtype 5 gives "K", 4 gives "Y", and any other value gives Nothing; a date in
            ' PasFrikortDato then overrides all of these with "F". For example, Regningtype 5 with
            ' a PasFrikortDato set ends as "F".
            If rs.Fields("Regningtype").Value = 5 Then
                HelseTypeOut = "K"
            ElseIf rs.Fields("Regningtype").Value = 4 Then
                HelseTypeOut = "Y"
            End If
            If IsDate(rs.Fields("PasFrikortDato").Value) Then
                HelseTypeOut = "F"
            End If

            Dim KravGroupCode As String = Nothing
            Dim KravGroupText As String = Nothing   'Small text explaining the KravGroupCode

            ' The EOF check keeps a missing patient from being read; code "S" is set only for
            ' OrthoRecord patients whose OrthoRefund is 4 or 5.
            If Not rsPasient.EOF AndAlso rsPasient.Fields("OrthoRecord").Value = True Then
                If BNum(rsPasient.Fields("OrthoRefund").Value) = 4 Or BNum(rsPasient.Fields("OrthoRefund").Value) = 5 Then
                    KravGroupCode = "S"
                    KravGroupText = "Søskenmoderasjon"
                End If
            End If
            rsPasient.Close()

            Dim jlRS As ADODB.Recordset

            ' A null BehForm leaves both the code and its text as Nothing. GetBehFormTekstFraKode
            ' returns "0" when the code is not found in NoBehForm.
            If Not IsDBNull(rs.Fields("BehForm").Value) Then
                BehForm = Trim(BStr(rs.Fields("BehForm").Value))
                BehFormText = GetBehFormTekstFraKode(BehForm)
            End If

            ' The same query is opened twice. The first pass computes the totals that
            ' AddBehandlingTarget needs, and the second adds the takster, which have to come after
            ' the behandling exists.
            strSQL = "SELECT * FROM Journal WHERE InsuranceSystem=" & OpusNInsuranceSystem.IS2009 & _
                " AND Journal.TVRID = " & _TVRID & " AND Kode NOT IN (32000,32001,22400)"

            jlRS = New ADODB.Recordset
            jlRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            Dim ANTALL As Short = 1

            Dim BeløpHobet As Double

            While Not jlRS.EOF
                ' The quantity is CodeX when it is numeric and positive; otherwise it is 1, which
                ' covers empty, non-numeric, zero and negative values. Because ANTALL is a Short,
                ' a CodeX above 32767 throws an overflow here.
                ANTALL = 1
                If IsNumeric(jlRS.Fields("CodeX").Value) Then
                    If BNum(jlRS.Fields("CodeX").Value) = 0 Then
                        ANTALL = 1
                    ElseIf BNum(jlRS.Fields("CodeX").Value) > 0 Then
                        ANTALL = BNum(jlRS.Fields("CodeX").Value)
                    End If
                End If
                ' Example: rows with RefHon 200 and CodeX 2, and RefHon 150 and CodeX empty, give
                ' BeløpSum 200*2 + 150*1 = 550.
                BeløpSum += BNum(jlRS.Fields("RefHon").Value) * ANTALL
                ' Unlike BeløpSum, this total is not multiplied by the quantity; each row adds Hon
                ' minus FKHon once.
                BeløpHobet += BNum(jlRS.Fields("Hon").Value) - BNum(jlRS.Fields("FKHon").Value)
                jlRS.MoveNext()
            End While


            ' BeløpHobet is passed as the first amount and BeløpSum as the second, both in NOK;
            ' the Sykdomslistepunkt and HPR values are trimmed.
            behandlerKravHandler.AddBehandlingTarget( _
                                                      HelseTypeOut, "1", Trim(BStr(rs.Fields("Sykdomslistepunkt").Value)), _
                                                      Nothing, Nothing, Nothing, Nothing, _
                                                      Trim(BStr(rs.Fields("HPR").Value)), KravGroupCode, KravGroupText, BehForm, BehFormText, BeløpHobet, "NOK", BeløpSum, "NOK")

            ' A diagnosis is added only when PasICD10 is non-empty, so a null value adds none.
            If BStr(rs.Fields("PasICD10").Value) <> "" Then
                behandlerKravHandler.AddDiagnose(BStr(rs.Fields("PasICD10").Value), "7110")
            End If

            Dim TannStr(2) As String
            Dim i As Integer

            ' The first pass has moved jlRS to EOF, so it is closed and reopened with the same SQL
            ' for the second pass.
            jlRS.Close()
            jlRS = New ADODB.Recordset
            jlRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            While Not jlRS.EOF 'Journalrader
                ANTALL = 1
                If IsNumeric(jlRS.Fields("CodeX").Value) Then
                    If BNum(jlRS.Fields("CodeX").Value) = 0 Then
                        ANTALL = 1
                    ElseIf BNum(jlRS.Fields("CodeX").Value) > 0 Then
                        ANTALL = BNum(jlRS.Fields("CodeX").Value)
                    End If
                End If

                ' Each takst carries RefHon and the same quantity rule as in the first pass.
                behandlerKravHandler.AddTakst(BNum(jlRS.Fields("RefHon").Value), "NOK", BStr(jlRS.Fields("TakstIDRef").Value), ANTALL)

                ' Rows with a positive Tann also add teeth: each string array returned by Flater
                ' with a positive first element becomes one AddTann call.
                If BNum(jlRS.Fields("Tann").Value) > 0 Then 'Adderer tann og flater takst
                    Dim FlateOrdTakstList As ArrayList
                    FlateOrdTakstList = Flater(jlRS.Fields("Tann").Value, jlRS.Fields("FL1").Value, jlRS.Fields("FL2").Value, jlRS.Fields("FL3").Value, jlRS.Fields("FL4").Value, jlRS.Fields("FL5").Value, 0, 0)

                    For i = 0 To FlateOrdTakstList.Count - 1
                        Dim AryString() As String = CType(FlateOrdTakstList(i), String())
                        ' The string in the first element is compared to 0 as a number. The first
                        ' two elements are joined to form the first argument, and the third
                        ' element is passed as the second.
                        If AryString(0) > 0 Then
                            behandlerKravHandler.AddTann(AryString(0) & AryString(1), AryString(2))
                        End If
                    Next i

                End If

                jlRS.MoveNext()
            End While
            jlRS.Close()
            ' These two StepOut calls close the behandling and the enkeltregning levels, so the
            ' next bill starts at the payload's top level.
            behandlerKravHandler.StepOut()
            behandlerKravHandler.StepOut()
        End If
        ' Reached in both cases; when TKassen has no row, BeløpSum is still 0.
        rs.Close()
        Return BeløpSum
    End Function
    ''' <summary>
    ''' Builds the header from the message type and _guid. The sender comes from the fields filled
    ''' by BuildMessageBehandlerKrav; the receiver is the first MainActor with ActorType -32000
    ''' joined to its address.
    ''' </summary>
    Private Function CreateMsgHead(ByVal _KravType As String) As MsgHeadHandler
        Dim mohCst As MsgHeadHandler
        mohCst = New MsgHeadHandler
        ' _guid is passed in both identifier positions.
        mohCst.AddMsgInfoTarget(_KravType, "D", "N", "F", _guid, _guid)
        mohCst.TargetSender()
        mohCst.AddComMethod("EDI")
        Dim sName As String = ""
        Dim sAddress1 As String = ""
        Dim sAddress2 As String = ""

        Dim sPostalCode As String = ""
        Dim sCity As String = ""
        Dim sTelePhone As String = ""
        Dim sFaxPhone As String = ""
        Dim sOrgNo As String = ""

        ' The sender organisation always gets identifier "1" of type "LOK".
        mohCst.AddOrganisationTarget(orgName, "8")
        mohCst.AddOrgIdent("1", "LOK")
        ' The postBox field, read from Address2, goes in the fifth address position.
        mohCst.AddAddress("H", streetAdr, postalCode, city, postBox, Nothing, Nothing)
        ' Phone and fax entries are added only when non-empty, so a missing number produces no
        ' element.
        If workPhone <> "" Then mohCst.AddTeleCom("HP", workPhone, "tel")
        If faxPhone <> "" Then mohCst.AddTeleCom("F", faxPhone, "fax")
        ' These two calls leave the organisation and sender levels before TargetReceiver.
        mohCst.StepOut()
        mohCst.StepOut()

        ' The receiver is built the same way as the sender, but from the database instead of the
        ' instance fields.
        mohCst.TargetReceiver()

        mohCst.AddComMethod("EDI")

        Dim rs As Recordset
        rs = New Recordset

        ' When no receiver row exists, the receiver is still added, with empty strings.
        rs.Open("SELECT MainActor.CompanyName, MainActor.OrgNo, MainActor.DisplayedName, MainActor.[Work], MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode" & _
                       " FROM MainActor INNER JOIN Address ON MainActor.ActorID = Address.Actor_ID WHERE (MainActor.ActorType = - 32000)", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            sName = BStr(rs.Fields("DisplayedName").Value)
            sAddress1 = BStr(rs.Fields("Address1").Value)
            sAddress2 = BStr(rs.Fields("Address2").Value)
            sPostalCode = BStr(rs.Fields("PostalCode").Value)
            sCity = BStr(rs.Fields("City").Value)
            sTelePhone = BStr(rs.Fields("Work").Value)
            sFaxPhone = BStr(rs.Fields("Fax").Value)
            sOrgNo = BStr(rs.Fields("OrgNo").Value)
        End If
        rs.Close()
        rs = Nothing

        ' The receiver also gets the fixed identifier "1"/"LOK", with Address2 in the same fifth
        ' position as the sender's postBox.
        mohCst.AddOrganisationTarget(sName, "8")
        mohCst.AddOrgIdent("1", "LOK")
        mohCst.AddAddress("H", sAddress1, sPostalCode, sCity, sAddress2, Nothing, Nothing)
        If sTelePhone <> "" Then mohCst.AddTeleCom("HP", sTelePhone, "tel")
        If sFaxPhone <> "" Then mohCst.AddTeleCom("F", sFaxPhone, "fax")
        mohCst.StepOut()
        mohCst.StepOut()

        ' This extra StepOut leaves one more level than the sender block does, so that
        ' BuildMessageBehandlerKrav can add the document target straight after this returns.
        mohCst.StepOut()
        Return mohCst
    End Function
    ''' <summary>
    ''' Reads the sample file from the working directory and checks its structure with MSTest
    ''' asserts. Each IsTrue/IsFalse pair expects an exact number of identifiers, diagnoses or
    ''' takster, so a different sample makes it fail.
    ''' </summary>
    Public Sub ReadMessageBehandlerKrav()
        ''This is a simple testing function.
        ''It reads an XML file with a BehandlerKrav using MessageTools to read information
        Dim behandlerKravFileInfo As New FileInfo(file_behandlerkrav)
        ' The same stream is used first for detection and then for loading.
        Dim behandlerKravReadStream As IO.Stream = behandlerKravFileInfo.OpenRead()

        'automatically detect and load the message
        'also validate against schema
        Dim behandlerKravMsgType As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageSerializer.AutoDetectMessageType(behandlerKravReadStream, True)

        ' Fails unless auto-detection, which also validates against the schema, recognises a
        ' BehandlerKrav.
        Assert.AreEqual(MessageType.BehandlerKrav, behandlerKravMsgType)

        '''' Instantiate and load the MsgHeadHandler with message
        behandlerKravReadStream.Position = 0
        Dim msgHeadReader As MsgHeadHandler
        ' The stream position is reset before this call because detection has already read from
        ' the stream.
        msgHeadReader = New MsgHeadHandler(behandlerKravReadStream, True)
        ' The stream is closed right after the handler is created, so everything read below must
        ' come from the handler.
        behandlerKravReadStream.Close()

        Dim MsgGuid As String = ""
        Dim Version As String = ""
        Dim UndOrg As String = ""
        Dim OrgNo As String = ""
        Dim GenDate As Date
        Dim MsgType As String = ""
        Dim TestInd As String = ""
        Dim AppRec As String = ""
        Dim RefGuid As String = ""

        Dim senderOrgName As String
        Dim OrgStringIdent As String

        Dim bOK As Boolean

        'DataHandling
        msgHeadReader.GetMsgInfo(MsgGuid, Version, GenDate, UndOrg, OrgNo, MsgType, TestInd, AppRec, RefGuid)
        ' The sender organisation must exist and must have exactly one identifier.
        msgHeadReader.TargetSender()
        bOK = msgHeadReader.TargetOrganisation()
        Assert.IsTrue(bOK)

        senderOrgName = ""
        OrgStringIdent = ""
        msgHeadReader.GetOrganisation(senderOrgName, OrgStringIdent)
        Dim ident As String = ""
        Dim identType As String = ""
        ' The second GetNextIdent call returning False is what proves there is exactly one
        ' identifier.
        bOK = msgHeadReader.GetNextIdent(ident, identType)
        Assert.IsTrue(bOK)

        bOK = msgHeadReader.GetNextIdent(ident, identType)
        Assert.IsFalse(bOK)

        ' The HCP level is optional; its identifier checks run only when it is found.
        bOK = msgHeadReader.TargetHCP()

        Dim HCPNo As String
        Dim lastName As String
        Dim middelName As String
        Dim firstName As String
        Dim HCPSortName As String
        Dim HCPDOB As Nullable(Of DateTime)
        Dim ExtRefNo As String
        Dim ExtRefText As String
        If bOK Then
            HCPNo = ""
            lastName = ""
            middelName = ""
            firstName = ""
            HCPSortName = ""
            ExtRefNo = ""
            ExtRefText = ""
            msgHeadReader.GetHCP(HCPNo, lastName, middelName, firstName, HCPSortName, HCPDOB, ExtRefNo, ExtRefText)

            bOK = msgHeadReader.GetNextIdent(ident, identType)
            Assert.IsTrue(bOK)

            bOK = msgHeadReader.GetNextIdent(ident, identType)
            Assert.IsFalse(bOK)
        End If

        If bOK Then msgHeadReader.StepOut() 'back from  TargetHCP()

        '// step past organisation
        msgHeadReader.StepOut()

        '// step past msghead
        msgHeadReader.StepOut()
        ' The receiver is entered and left without reading anything from it.
        msgHeadReader.TargetReceiver()
        msgHeadReader.StepOut()

        msgHeadReader.TargetMsgInfo()

        Dim firstName1 As String
        Dim lastName1 As String
        Dim patientId As String
        Dim DateOfBirth As Nullable(Of DateTime)
        Dim sexCode As String
        Dim ExtRefNo1 As String

        ' The patient in the header is optional, like the HCP; when present it must have exactly
        ' one identifier.
        bOK = msgHeadReader.TargetPatient()
        If bOK Then
            firstName1 = ""
            lastName1 = ""
            patientId = ""
            ExtRefNo1 = ""
            sexCode = 2
            msgHeadReader.GetPatient(firstName1, lastName1, patientId, DateOfBirth, ExtRefNo1, sexCode)
            ident = ""
            identType = ""

            bOK = msgHeadReader.GetNextIdent(ident, identType)
            Assert.IsTrue(bOK)

            bOK = msgHeadReader.GetNextIdent(ident, identType)
            Assert.IsFalse(bOK)
        End If
        If bOK Then msgHeadReader.StepOut()
        msgHeadReader.StepOut()

        '//same document, re-target
        Dim payLoadMs As MemoryStream = Nothing
        ' The header must contain a document, whose document and reference data are read next.
        bOK = msgHeadReader.TargetNextDocument()
        Assert.IsTrue(bOK)

        Dim docId As String = ""
        Dim docTempId As String = ""
        Dim docTempIdAndType As String = ""
        Dim docSequenceNo As String = ""
        Dim docCreateDate As Nullable(Of DateTime)
        Dim docVoidTimeDate As Nullable(Of DateTime)
        Dim docTestInd As String = ""
        Dim dosDocMediaFormat As String = ""
        Dim docPayloadType As String = ""

        msgHeadReader.GetDocument(docId, docTempId, docTempIdAndType, docSequenceNo, dosDocMediaFormat, docCreateDate, docVoidTimeDate, docTestInd, docPayloadType)

        Dim refDocCreateDateTime As Nullable(Of DateTime)
        Dim refDocType As String = ""
        Dim refDocDocId As String = ""
        Dim refDocSartName As String = ""
        Dim refDocStatus As String = ""
        Dim refDocRestrictionType As String = ""
        Dim refDocRestrictionNote As String = ""
        msgHeadReader.GetRefDoc(refDocCreateDateTime, refDocType, refDocDocId, refDocSartName, refDocStatus, refDocRestrictionType, refDocRestrictionNote)

        msgHeadReader.TargetRefDoc()

        ' The payload is read only after TargetRefDoc, and it becomes the input of a second
        ' handler.
        msgHeadReader.GetPayload(payLoadMs)

        '// the payload
        Dim payLoadBehandlerKravHandler As BehandlerKravHandler = New BehandlerKravHandler(payLoadMs, True)

        ' The first enkeltregning is expected to hold one behandling with exactly one takst. The
        ' second is expected to have one diagnosis and one takst. The third is expected to have
        ' two diagnoses and three takster.
        Dim initVector As String = ""
        Dim secVersion As String = ""

        '//Get the payload version 
        payLoadBehandlerKravHandler.GetBehandlerKrav(initVector, secVersion)

        '//target and read enkeltregning
        payLoadBehandlerKravHandler.TargetNextEnkeltregning()

        Dim _RegningType As String = ""
        Dim _guid As String = ""
        Dim regningExtRefNo As String = ""
        Dim regningDate As Date

        ' Reads the first bill's header values; the patient and behandling are reached from here
        ' with Target and StepOut calls.
        payLoadBehandlerKravHandler.GetEnkeltregning(_guid, "0", _RegningType, regningDate, regningExtRefNo)

        Dim firstName2 As String = ""
        Dim middelName2 As String = ""
        Dim lastName2 As String = ""
        Dim fullName As String = ""
        Dim address As String = ""
        Dim address2 As String = ""
        Dim postalCode As String = ""
        Dim city As String = ""
        Dim patientDob As Nullable(Of DateTime)
        Dim country As String = ""
        Dim patientId2 As String = ""

        payLoadBehandlerKravHandler.TargetPatient()
        payLoadBehandlerKravHandler.GetPatient(firstName2, middelName2, lastName2, fullName, address, address2, postalCode, city, patientDob, country, patientId2)

        payLoadBehandlerKravHandler.StepOut()

        '//read Behandling
        payLoadBehandlerKravHandler.TargetBehandling()
        Dim behandlingsType As String = ""
        Dim typeBehandling As String = ""
        Dim sykdomslistepunkt As String = ""
        Dim takstDato As Nullable(Of DateTime)
        Dim hasteSignatur As String = ""
        Dim tilbakeholdelse As Nullable(Of DateTime)
        Dim antallTakster As Integer
        Dim HPRnr2 As String = ""
        Dim funksjonsKode As String = ""
        Dim eksternHPRnr As String = ""
        Dim firmaHPRnr As String = ""
        Dim legeSpesialKode As String = ""
        Dim kravBelop As Nullable(Of Double)
        Dim kravValuta As String = ""
        Dim forsikringsBelop As Double
        Dim forsikringsValuta As String = ""

        Dim takstharza As Double
        Dim takstTK As String
        Dim takstTalleNumerisk As String
        Dim takstAntall As Integer

        payLoadBehandlerKravHandler.GetBehandling(behandlingsType, typeBehandling, sykdomslistepunkt, takstDato, hasteSignatur, tilbakeholdelse, antallTakster, HPRnr2, funksjonsKode, eksternHPRnr, firmaHPRnr, legeSpesialKode, kravBelop, kravValuta, forsikringsBelop, forsikringsValuta)

        takstTK = ""
        takstTalleNumerisk = ""
        ' Exactly one takst is expected in the first behandling.
        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsFalse(bOK)

        '// step past behandlerKrav
        payLoadBehandlerKravHandler.StepOut()

        '// step past behandling
        payLoadBehandlerKravHandler.StepOut()

        '//target and read enkeltregning
        payLoadBehandlerKravHandler.TargetNextEnkeltregning()
        ' The reused variables are cleared before the second bill is read.
        _RegningType = ""
        _guid = ""
        regningExtRefNo = ""
        Dim _Kredit As Boolean

        payLoadBehandlerKravHandler.GetEnkeltregning(_guid, _Kredit, _RegningType, regningDate, regningExtRefNo)

        payLoadBehandlerKravHandler.TargetPatient()

        firstName2 = ""
        middelName2 = ""
        lastName2 = ""
        fullName = ""
        address = ""
        address2 = ""
        postalCode = ""
        city = ""
        country = ""
        patientId2 = ""

        payLoadBehandlerKravHandler.GetPatient(firstName2, middelName2, lastName2, fullName, address, address2, postalCode, city, patientDob, country, patientId2)

        Dim strStr1 As String = ""
        Dim strStr2 As String = ""
        Dim strStr3 As String = ""
        Dim strStr4 As String = ""
        Dim strStr5 As String = ""
        Dim strStr6 As String = ""

        payLoadBehandlerKravHandler.GetEEA(strStr1, strStr2, strStr3, strStr4, strStr5, strStr6, Nothing, Nothing)

        '// step past Patient
        payLoadBehandlerKravHandler.StepOut()

        '// read next behandling
        payLoadBehandlerKravHandler.TargetBehandling()
        eksternHPRnr = ""

        payLoadBehandlerKravHandler.GetBehandling(behandlingsType, typeBehandling, sykdomslistepunkt, takstDato, hasteSignatur, tilbakeholdelse, antallTakster, HPRnr2, funksjonsKode, eksternHPRnr, firmaHPRnr, legeSpesialKode, kravBelop, kravValuta, forsikringsBelop, forsikringsValuta)

        ident = ""
        identType = ""
        ' Exactly one diagnosis is expected in the second bill.
        bOK = payLoadBehandlerKravHandler.GetNextDiagnose(ident, identType)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextDiagnose(ident, identType)
        Assert.IsFalse(bOK)

        takstTK = ""
        takstTalleNumerisk = ""
        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsFalse(bOK)

        '// step past behandlerKrav
        payLoadBehandlerKravHandler.StepOut()

        '// step past behandling
        payLoadBehandlerKravHandler.StepOut()

        '// Additional enkeltregning
        payLoadBehandlerKravHandler.TargetNextEnkeltregning()
        _RegningType = ""
        _guid = ""
        regningExtRefNo = ""

        payLoadBehandlerKravHandler.GetEnkeltregning(_guid, _Kredit, _RegningType, regningDate, regningExtRefNo)

        payLoadBehandlerKravHandler.TargetPatient()
        firstName2 = ""
        middelName2 = ""
        lastName2 = ""
        fullName = ""
        address = ""
        address2 = ""
        postalCode = ""
        city = ""
        country = ""
        patientId2 = ""

        payLoadBehandlerKravHandler.GetPatient(firstName2, middelName2, lastName2, fullName, address, address2, postalCode, city, patientDob, country, patientId2)

        payLoadBehandlerKravHandler.StepOut()

        '// read next behandling
        payLoadBehandlerKravHandler.TargetBehandling()
        eksternHPRnr = ""

        payLoadBehandlerKravHandler.GetBehandling(behandlingsType, typeBehandling, sykdomslistepunkt, takstDato, hasteSignatur, tilbakeholdelse, antallTakster, HPRnr2, funksjonsKode, eksternHPRnr, firmaHPRnr, legeSpesialKode, kravBelop, kravValuta, forsikringsBelop, forsikringsValuta)

        ident = ""
        identType = ""
        ' The third bill expects two diagnoses, so the third call must return False.
        bOK = payLoadBehandlerKravHandler.GetNextDiagnose(ident, identType)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextDiagnose(ident, identType)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextDiagnose(ident, identType)
        Assert.IsFalse(bOK)

        takstTK = ""
        takstTalleNumerisk = ""
        ' Three takster are expected; the fourth call must return False.
        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsTrue(bOK)

        bOK = payLoadBehandlerKravHandler.GetNextTakst(takstharza, takstTK, takstTalleNumerisk, takstAntall)
        Assert.IsFalse(bOK)

        '// step past behandlerKrav
        payLoadBehandlerKravHandler.StepOut()

        '// step past behandling
        payLoadBehandlerKravHandler.StepOut()
        forsikringsValuta = ""

        ' Reads the claim totals into the reused takst-count and amount variables.
        payLoadBehandlerKravHandler.GetKrav(antallTakster, forsikringsBelop, forsikringsValuta)
    End Sub


    ''' <summary>
    ''' Returns the Kode of the NoBehForm row with this ID, or "" when none exists; this uses Con.
    ''' </summary>
    Public Function GetBehFormKodeFraID(ByVal _ID As Long) As String
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim strSQL As String

        strSQL = "Select * From NoBehForm Where ID=" & _ID

        rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            Return rs.Fields("Kode").Value
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the ID of the first NoBehForm row with this code, or 0 when none exists; quotes in
    ''' the code are doubled for the SQL literal.
    ''' </summary>
    Public Function GetBehFormIDFraKode(ByVal _kode As String) As Long
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim strSQL As String

        strSQL = "Select * From NoBehForm Where Kode='" & Replace(_kode, "'", "''") & "'"

        rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            Return rs.Fields("ID").Value
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the Tekst of the first NoBehForm row with this code; AddEnkeltRegning uses it as the
    ''' BehForm text.
    ''' </summary>
    Public Function GetBehFormTekstFraKode(ByVal _kode As String) As String
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim strSQL As String

        strSQL = "Select * From NoBehForm Where Kode='" & Replace(_kode, "'", "''") & "'"

        rs.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            GetBehFormTekstFraKode = rs.Fields("Tekst").Value
        Else
            ' Assigning 0 to the String result gives "0" when the code is not found.
            GetBehFormTekstFraKode = 0
        End If
        rs.Close()
    End Function
    ''' <summary>
    ''' Runs a query and returns the first column of the first row, or "" when the result is empty
    ''' or any error occurs. It uses tmpADOCon when one is given, and Con otherwise.
    ''' </summary>
    Public Function sqlGet(ByVal strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As Object

        On Error GoTo L0
        Dim er As ADODB.Error
        Dim tmpRS As ADODB.Recordset

        ' For a Connection-typed parameter, IsReference is always True, so this comes down to
        ' whether tmpADOCon is Nothing.
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            tmpRS = Con.Execute(strSQL)
        Else
            tmpRS = tmpADOCon.Execute(strSQL)
        End If
        ' A result is empty only when it is both at EOF and at BOF.
        If Not (tmpRS.EOF And tmpRS.BOF) Then
            sqlGet = tmpRS.Fields(0).Value
        Else
            sqlGet = ""
        End If
        tmpRS.Close()
        tmpRS = Nothing

        Exit Function
' When bErrorHandler is True, each error in the connection's Errors collection is shown in its own
' message box, and each box waits for the user to close it.
L0:
        '# Vis evt feil o/g funsk. venter alltid på at brukeren clicker
        If bErrorHandler Then
            If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
                For Each er In Con.Errors
                    UserMessage.ShowError(er.Description & vbLf & er.Number & vbLf & er.SQLState)
                Next er
            Else
                For Each er In tmpADOCon.Errors
                    UserMessage.ShowError(er.Description & vbLf & er.Number & vbLf & er.SQLState)
                Next er
            End If

        End If
        ' The error is cleared so that the caller gets "" without an exception.
        Err.Clear()
        sqlGet = ""
    End Function
    ''' <summary>
    ''' Returns True when a JrRestored row has this journal ID in either JrOrg_ID or JrRestored_ID
    ''' and the first column of that row is neither empty nor "0".
    ''' </summary>
    Public Function RolledBackRecord(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        '///Hvis postene er tilbakeført og en post blitt slettet og endret til annet JrType også?
        Dim strB As String

        ' Falls back to the class connection when none is passed.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then tmpAdoCon = Con

        ' Errors are not shown here (bErrorHandler is False), so a failed query gives "" and the
        ' result is False.
        strB = sqlGet("SELECT * FROM JrRestored WHERE " & lngJRID & " IN(JrOrg_ID, JrRestored_ID)", False, tmpAdoCon)

        ' For example, a matching row whose first column is 17 gives "17" and returns True; no
        ' matching row gives "" and returns False.
        If strB = "" Or strB = "0" Then
            RolledBackRecord = False
        Else
            RolledBackRecord = True
        End If
    End Function


    ''' <summary>
    ''' Returns the ActorID of the CustomerActor whose CustomerNo equals Code1, converted with Val,
    ''' so no row or an error gives 0.
    ''' </summary>
    Public Function FinnTVRPID(Code1 As Integer) As Integer


        ' PID and AID are locals that start at -1 on every call, so both special branches run the
        ' query each time, exactly like the Else branch.
        Dim PID As Integer = -1
        Dim AID As Integer = -1

        'Finn pasientnummer (patientsid)

        If Code1 = -32000 Then
            If PID <> -1 Then
                FinnTVRPID = PID
            Else
                ' Code1 is concatenated as a number, and sqlGet runs on Con with errors shown to
                ' the user.
                PID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
                FinnTVRPID = PID
            End If
        ElseIf Code1 = -32001 Then
            If AID <> -1 Then
                FinnTVRPID = AID
            Else
                AID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
                FinnTVRPID = AID
            End If
        Else
            FinnTVRPID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))

        End If
    End Function

End Class
End Namespace
