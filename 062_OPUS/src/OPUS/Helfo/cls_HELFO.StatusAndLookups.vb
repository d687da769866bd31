Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Xml
''' <summary>
''' clsHelfo part 2 part of clsHelfo.
''' </summary>
''' <remarks>
''' Opus Helfo is build up of a number of different parts and
''' classes.
''' Document your changes so we can follow what is going on!
''' </remarks>

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Builds sender (this office, from the class fields) and receiver (the organisation row in
    ''' MainActor) for a claim of type _KravType.
    ''' </summary>
    Private Function CreateMsgHead(ByVal _KravType As String) As MsgHeadHandler
        ' Lager en generell head for egne kontor
        Dim NewHead As MsgHeadHandler

        NewHead = New MsgHeadHandler
        'Setter refmeldingsid
        RefGuid = NewHead.MessageId

        'Må få meldingstyper
        'Korrigere over..knyttet til ny melding i henhold til kravtype
        NewHead.AddMsgInfoTarget(_KravType, "P", "N", "F", RefGuid, RefGuid)

        'Start på avsender
        NewHead.TargetSender()
        'Kommunikasjonsmetode sender
        NewHead.AddComMethod("EDI")
        'Orgnavn, - id og person - id

        NewHead.AddOrganisationTarget(orgName, "8")

        ' The sender can carry both an organisation number and a personal id; each is added only
        ' when present.
        If orgNo <> "" Then
            NewHead.AddOrgIdent(orgNo, "ENH")
        End If

        If PersNr <> "" Then
            NewHead.AddPersonIdent(PersNr, PersNrIdent)
        End If
        ' Lokalt hvis ikke registrert
        If PersNr = "" And orgNo = "" Then
            NewHead.AddOrgIdent("1", "LOK")
        End If

        ' Adresse
        NewHead.AddAddress("H", streetAdr, postalCode, city, postBox)
        'Tele og fax
        workPhone = Replace(workPhone, " ", "", 1, -1, CompareMethod.Text)
        faxPhone = Replace(faxPhone, " ", "", 1, -1, CompareMethod.Text)

        If workPhone <> "" Then NewHead.AddTeleCom("HP", workPhone, "tel")
        If faxPhone <> "" Then NewHead.AddTeleCom("F", faxPhone, "fax")

        'Ut av TeleFax
        NewHead.StepOut()
        'Ut av OrgIdent
        NewHead.StepOut()
        '######################## Del 3 - mottaker ################################
        'Start på mottaker
        NewHead.TargetReceiver()
        'Kommunikasjonsmetode mottaker
        NewHead.AddComMethod("EDI")
        'Henter ekstra data fra organisasjonstabell
        Dim rsTemp As New Recordset
        ' The receiver is the MainActor row with ActorType -32000 that also has an Address row;
        ' only the first row found is used.
        rsTemp.Open("SELECT MainActor.CompanyName, MainActor.OrgNo, MainActor.DisplayedName, MainActor.[Work], MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode FROM MainActor INNER JOIN Address ON MainActor.ActorID = Address.Actor_ID WHERE (MainActor.ActorType = - 32000)", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        ' With no receiver row the H fields are not reset, so they keep values from an earlier
        ' call, or stay Nothing on the first call.
        If Not rsTemp.EOF Then
            HNavn = BStr(rsTemp.Fields("DisplayedName").Value)
            HAdr1 = BStr(rsTemp.Fields("Address1").Value)
            HAdr2 = BStr(rsTemp.Fields("Address2").Value)
            HPost = BStr(rsTemp.Fields("PostalCode").Value)
            HCity = BStr(rsTemp.Fields("City").Value)
            HWork = BStr(rsTemp.Fields("Work").Value)
            HFax = BStr(rsTemp.Fields("Fax").Value)
            HOrgNr = BStr(rsTemp.Fields("OrgNo").Value)
        End If
        rsTemp.Close()
        rsTemp = Nothing

        NewHead.AddOrganisationTarget(HNavn, "8")
        ' The receiver always gets exactly one ident: its organisation number, or local id "1" of
        ' type LOK.
        If HOrgNr <> "" Then
            NewHead.AddOrgIdent(HOrgNr, "ENH")
        Else
            NewHead.AddOrgIdent("1", "LOK")
        End If
        'Først adresse
        NewHead.AddAddress("H", HAdr1, HPost, HCity, HAdr2)
        'Tele og fax
        HWork = Replace(HWork, " ", "", 1, -1, CompareMethod.Text)
        HFax = Replace(HFax, " ", "", 1, -1, CompareMethod.Text)

        If HWork <> "" Then NewHead.AddTeleCom("HP", HWork, "tel")
        If HFax <> "" Then NewHead.AddTeleCom("F", HFax, "fax")

        'Ut av TeleFax
        NewHead.StepOut()
        'Ut av OrgIdent
        NewHead.StepOut()
        'Ut av mottaker
        NewHead.StepOut()


        CreateMsgHead = NewHead

        Exit Function

    End Function

    'Skal returnere følgende status for regningen
    'Hvis vi ikke har noen EDI nr betyr at regningen er bare på papir
    'DB klart for EDI - hverken signert eller skapt, XML-klar
    'Regning sendt men ingen AppRec - Prikk
    'EDI-godkjent men ingen signatur - Utropstegn, gul bakgrunn
    'EDI avvist, red F
    'Avvist regning (signert/ikke signert) - Kryss, rød bakgrunn
    'Godkjent regning - Hak, grønn bakgrunn

    Function SjekkRegningStatus(ByVal _FaktID As Long, Optional ByVal _TVRID As Long = 0) As AppRecStatus
        Dim RsData As Recordset = New Recordset, AppRecMsg As Recordset, AppRecList As ArrayList = Nothing

        ' Only link rows that already have a response message match; ID DESC makes the newest such
        ' link the one read below.
        RsData.Open("SELECT lnkBetalingEDI.* FROM lnkBetalingEDI INNER JOIN NoNAVResponseMessage ON lnkBetalingEDI.MessageGUID = NoNAVResponseMessage.RefToParentGUID WHERE (lnkBetalingEDI.BetalingID = " & _FaktID & ") Order By lnkBetalingEDI.ID DESC", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If RsData.EOF Then
            ' Hvis ikke EDI er sendt
            'Sjekk krav om dette er inn eller utbet.
            RsData.Close()
            RsData = New Recordset
            RsData.Open("SELECT lnkBetalingEDI.* FROM lnkBetalingEDI WHERE (lnkBetalingEDI.BetalingID = " & _FaktID & ") Order By ID DESC", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            ' No link row at all gives EDIAvvist; a link without any response message gives
            ' Undefined.
            If RsData.EOF Then
                SjekkRegningStatus = AppRecStatus.EDIAvvist
            Else
                SjekkRegningStatus = AppRecStatus.Undefined
            End If
        Else

            AppRecMsg = New Recordset

            AppRecMsg.Open("Select * From NoNAVResponseMessage Where RefToParentGUID='" & RsData.Fields("MessageGUID").Value & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If AppRecMsg.EOF Then
                SjekkRegningStatus = AppRecStatus.Undefined
            Else

                ' An ApprecStatus other than these two assigns nothing, so the function returns
                ' the enum's zero value.
                Select Case AppRecMsg.Fields("ApprecStatus").Value
                    Case AppRecStatus.EDIGodkjent
                        SjekkRegningStatus = AppRecStatus.EDIGodkjent
                    Case AppRecStatus.SkjemaAvvist
                        'Hvis regningen har flere behform, må vi kunne vise hvilke som er avvist/godkjent
                        'Må derfor foreta oss litt ekstra
                        If _TVRID > 0 Then '(Undersøker bare én linje)
                            'Må ha TVRID (unik for linja) 
                            If BStr(AppRecMsg.Fields("xmlMessage").Value) <> "" Then
                                'Xml-meldingen kan ikke være tom
                                'Fått xmlMessage, convert til ArrayList, undersøk om liste inneholder TVRID
                                'Kun første node erstattet med compare feltene, når vil dette være ok? Antar de både legges i lista!
                                AppRecList = AppRecXmlToList(AppRecMsg.Fields("xmlMessage").Value, _TVRID)

                                ' An empty list for this TVRID keeps the message-level status.
                                If AppRecList.Count > 0 Then
                                    Dim iNr As Integer
                                    For iNr = 0 To AppRecList.Count - 1
                                        ' Each pass first sets EDIGodkjent, so if no list entry
                                        ' carries this TVRID the result stays EDIGodkjent even
                                        ' though the message status was SkjemaAvvist.
                                        SjekkRegningStatus = AppRecStatus.EDIGodkjent
                                        'Fikk second node ta xmlMessage, først bekrefte at data er klar
                                        Dim tmpArr() As String = AppRecList(iNr)

                                        'undersøk om tmpArr er ok, sjekk arr(0), arr(1)
                                        If (tmpArr(1) <> Nothing) AndAlso CDbl(tmpArr(1)) = _TVRID Then
                                            'Den aktuelle linja ligger i xmlMessae, sjekk hvilken status den har, arr(3)
                                            If CDbl(tmpArr(3)) = 531 Then
                                                SjekkRegningStatus = AppRecStatus.EDIGodkjent
                                            Else
                                                SjekkRegningStatus = AppRecStatus.SkjemaAvvist
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Else

                                    SjekkRegningStatus = AppRecStatus.SkjemaAvvist
                                End If
                            Else
                                'Skulle ikke være denne
                                SjekkRegningStatus = AppRecStatus.Avvist
                            End If
                        Else
                            'Bare avvist, må vise spesialbilde..
                            SjekkRegningStatus = AppRecStatus.SkjemaAvvist
                        End If

                    Case AppRecStatus.SkjemaGodkjent
                        'Må foreta samme sjekk som for svar status.

                        If _TVRID > 0 Then '(Undersøker bare én linje)
                            'Må ha TVRID (unik for linja) 
                            If BStr(AppRecMsg.Fields("xmlMessage").Value) <> "" Then
                                'Xml-meldingen kan ikke være tom
                                'Fått xmlMessage, convert til ArrayList, undersøk om liste inneholder TVRID
                                'Kun første node erstattet med compare feltene, når vil dette være ok? Antar de både legges i lista!
                                AppRecList = AppRecXmlToList(AppRecMsg.Fields("xmlMessage").Value, _TVRID)
                                If AppRecList.Count > 0 Then
                                    Dim iNr As Integer
                                    For iNr = 0 To AppRecList.Count - 1
                                        ' Each pass first sets EDIGodkjent, so if no list entry
                                        ' carries this TVRID the result stays EDIGodkjent rather
                                        ' than SkjemaGodkjent.
                                        SjekkRegningStatus = AppRecStatus.EDIGodkjent
                                        'Fikk second node ta xmlMessage, først bekrefte at data er klar
                                        Dim tmpArr() As String = AppRecList(iNr)

                                        'undersøk om tmpArr er ok, sjekk arr(0), arr(1)
                                        If (tmpArr(1) <> Nothing) AndAlso CDbl(tmpArr(1)) = _TVRID Then
                                            'Den aktuelle linja ligger i xmlMessae, sjekk hvilken status den har, arr(3)
                                            If CDbl(tmpArr(3)) = 531 Then
                                                SjekkRegningStatus = AppRecStatus.EDIGodkjent
                                            Else
                                                SjekkRegningStatus = AppRecStatus.SkjemaGodkjent
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Else
                                    SjekkRegningStatus = AppRecStatus.SkjemaGodkjent
                                End If
                            Else
                                'Skulle ikke være denne
                                SjekkRegningStatus = AppRecStatus.Avvist
                            End If
                        Else
                            'Bare godkjent
                            SjekkRegningStatus = AppRecStatus.SkjemaGodkjent
                        End If

                End Select

            End If
            AppRecMsg.Close()
        End If
        RsData.Close()

    End Function

    Function SjekkEnkelRegningStatus(ByVal _TVRID As Long) As Integer
        Dim rsFakt As New ADODB.Recordset
        Dim _FaktID As Long
        ' Only settlement journal rows (Kode 32000 or 32001) already tied to a bill are
        ' considered; the first match decides.
        rsFakt.Open("SELECT ID, FaktID FROM Journal WHERE (FaktID > 0) AND (TVRID = " & _TVRID & ") AND (Kode = 32000 OR Kode = 32001)", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' No matching journal row returns 0.
        If rsFakt.EOF = False Then
            If IsDBNull(rsFakt.Fields("FaktID").Value) = False Then
                _FaktID = CLng(rsFakt.Fields("FaktID").Value)
                ' No TVRID is passed, so the per-line check in SjekkRegningStatus is skipped and
                ' only the bill-level status is returned.
                SjekkEnkelRegningStatus = SjekkRegningStatus(_FaktID)
            Else
                SjekkEnkelRegningStatus = 0
            End If
        End If
        rsFakt.Close()
    End Function

    'Sjekker om de kan betale, sjekk regningung krav og kredittering
    Function SjekkFakturaEDI(ByVal _FaktID As Long) As Boolean
        Dim rsT As New ADODB.Recordset, rsTemp As ADODB._Recordset

        rsT.Open("Select [Type] from betaling where ID = " & _FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rsT.EOF Then
            ' Type 50 bills are accepted without checking treatment lines.
            If rsT.Fields("Type").Value = 50 Then
                rsT.Close()
                Return True
            End If
            rsT.Close()

            rsTemp = New ADODB.Recordset
            ' Otherwise the bill needs at least one journal line linked to a TKassen row with a
            ' treatment form (BehForm).
            rsTemp.Open("SELECT Betaling.ID, Betaling.Type, TKassen.BehForm FROM Betaling INNER JOIN Journal ON Betaling.ID = Journal.FaktID INNER JOIN TKassen ON Journal.TVRID = TKassen.ID GROUP BY Betaling.ID, Betaling.Type, TKassen.BehForm HAVING (NOT (TKassen.BehForm IS NULL)) AND (Betaling.ID = " & _FaktID & ")", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsTemp.EOF Then
                rsTemp.Close()
                Return True
            Else
                rsTemp.Close()
                Return False
            End If
        Else
            rsT.Close()
            Return False
        End If
    End Function

    'Merk, denne funksjonen må konkurrere med signert som strengest....
    Function EDIOppgjør(ByVal TVRID As Integer) As Boolean
        Dim Rs As ADODB.Recordset
        Try
            Rs = New ADODB.Recordset
            Rs.Open("Select * From TKassen Where ID=" & TVRID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' A missing row, or any exception, leaves the default False.
            If Not Rs.EOF Then
                ' A line counts as settled by EDI once it has a RegningGUID.
                If BStr(Rs.Fields("RegningGUID").Value) = "" Then
                    EDIOppgjør = False
                Else
                    EDIOppgjør = True
                End If
            End If
            Rs.Close()
        Catch ex As Exception

        End Try
    End Function

    'Viser enten krediterings-guid eller informasjon ved mottatt kreditering
    Function SjekkKreditert(ByVal TVRID As Long) As Boolean
        Dim Rs As ADODB.Recordset
        Try
            Rs = New ADODB.Recordset
            'Må stå i speil er original guid, returnerer da fakte
            Rs.Open("Select * From TKassen Where ID=" & TVRID & " AND (KredittGuid IS NULL)", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not Rs.EOF Then
                Dim strguid As String = BStr(Rs.Fields("RegningGuid").Value)
                ' An original without a RegningGuid was never sent by EDI and is reported as
                ' credited.
                If strguid = "" Then
                    Return True
                Else
                    Rs.Close()
                    Rs = New Recordset
                    Rs.Open("Select * From TKassen Where KredittGuid='" & strguid & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Rs.EOF Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            Else
                Rs.Close()
                Rs = New Recordset
                ' The row has a KredittGuid, so it is itself a credit and returns True; a missing
                ' TVRID returns False.
                Rs.Open("Select * From TKassen Where ID=" & TVRID & " AND NOT (KredittGuid IS NULL)", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Rs.EOF Then
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Call OPUS.UI.General.UserMessage.ShowError("Sjekk kreditert: " & vbCrLf & ex.ToString)
            ' On error the user is shown the exception and the line is treated as credited.
            Return True
        Finally
            Call LukkRecordset(Rs)
        End Try
    End Function

    Function GetBehFormKodeFraID(ByVal _ID As Long) As String
        Dim Rs As New ADODB.Recordset
        Rs.Open("Select * From NoBehForm Where ID=" & _ID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not Rs.EOF Then
            ' The first matching row decides; a missing ID returns "".
            GetBehFormKodeFraID = Rs.Fields("Kode").Value
        Else
            GetBehFormKodeFraID = ""
        End If
        Rs.Close()
    End Function

    Function GetBehFormIDFraKode(ByVal _kode As String) As Long
        Dim Rs As New ADODB.Recordset
        ' Quotes in the code are doubled so they stay inside the SQL string.
        Rs.Open("Select * From NoBehForm Where Kode='" & Replace(_kode, "'", "''") & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not Rs.EOF Then
            ' A missing code returns 0.
            GetBehFormIDFraKode = Rs.Fields("ID").Value
        Else
            GetBehFormIDFraKode = 0
        End If
        Rs.Close()
    End Function

    Function GetBehFormTekstFraKode(ByVal _kode As String) As String
        Dim Rs As New ADODB.Recordset
        Rs.Open("Select * From NoBehForm Where Kode='" & Replace(_kode, "'", "''") & "'", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not Rs.EOF Then
            GetBehFormTekstFraKode = Rs.Fields("Tekst").Value
        Else
            ' A missing code returns an empty string.
            GetBehFormTekstFraKode = ""
        End If
        Rs.Close()
    End Function

    ''' <summary>
    ''' get data from database
    ''' </summary>
    ''' <param name="strSQL"></param>
    ''' <returns></returns>
    ''' <remarks>If no result returns empty string</remarks>

    Function sqlGet(ByVal strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As Object

        On Error GoTo Feil

        Dim tmpVar As ADODB.Error, tmpRs As ADODB.Recordset

        ' A missing connection argument falls back to the class connection Con.
        If IsReference(tmpADOCon) = False Or tmpADOCon Is Nothing Then

            tmpRs = Con.Execute(strSQL)

        Else
            tmpRs = tmpADOCon.Execute(strSQL)

        End If

        ' Both an empty result and a failed query return "", so callers cannot tell a missing row
        ' from an error.
        If Not tmpRs.EOF And Not tmpRs.BOF Then sqlGet = tmpRs.Fields(0).Value Else sqlGet = ""

        tmpRs.Close()
        tmpRs = Nothing

        Exit Function

Feil:
        ' Each ADO error on the used connection is shown separately, and only when bErrorHandler
        ' is True.
        If bErrorHandler = True Then
            If IsReference(tmpADOCon) = False Or tmpADOCon Is Nothing Then
                For Each tmpVar In Con.Errors
                    OPUS.UI.General.UserMessage.ShowError(tmpVar.Description & vbLf & tmpVar.Number & vbLf & tmpVar.SQLState)
                Next
            Else
                For Each tmpVar In tmpADOCon.Errors
                    OPUS.UI.General.UserMessage.ShowError(tmpVar.Description & vbLf & tmpVar.Number & vbLf & tmpVar.SQLState)
                Next
            End If
        End If
        Err.Clear()
        Return ""

    End Function

    Function sqlGetNumber(ByVal strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As Object

        On Error GoTo Feil

        Dim tmpVar As ADODB.Error, tmpRs As ADODB.Recordset

        If IsReference(tmpADOCon) = False Or tmpADOCon Is Nothing Then tmpADOCon = Con

        tmpRs = tmpADOCon.Execute(strSQL)

        ' An empty result and an error both return 0.
        If Not tmpRs.EOF And Not tmpRs.BOF Then sqlGetNumber = tmpRs.Fields(0).Value Else sqlGetNumber = CDbl(0)

        tmpRs.Close()
        tmpRs = Nothing

        Exit Function

Feil:
        If bErrorHandler = True Then
            For Each tmpVar In tmpADOCon.Errors
                OPUS.UI.General.UserMessage.ShowError(tmpVar.Description & vbLf & tmpVar.Number & vbLf & tmpVar.SQLState)
            Next
        End If
        Err.Clear()
        Return CDbl(0)

    End Function

    Function RolledBackRecord(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        If IsReference(tmpAdoCon) = False Or tmpAdoCon Is Nothing Then
            tmpAdoCon = Con
        End If

        ' Matches the record whether it is the original or the restored one; errors are not shown
        ' here.
        Dim strTmp As String = sqlGet("SELECT * FROM JrRestored WHERE " & lngJRID & " IN(JrOrg_ID, JrRestored_ID)", False, tmpAdoCon)

        ' SELECT * returns the first column of JrRestored; "" (no row or error) or "0" there
        ' counts as not rolled back.
        If strTmp = "" Or strTmp = "0" Then
            'The injected record has NOT been rolled back!
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Finner hvem som er mottaker av kravet.
    ''' </summary>
    ''' <param name="Code1"></param>
    ''' <returns>ActorID hvis Code1 &lt; 0. Dette indikerer at kravet skal betales til TP. Ellers returneres CustomerNo fra Customeractor (trygdekassenr.)</returns>
    ''' <remarks>Kalles fra XML-rapporter.</remarks>
    Public Function FinnTVRPID(ByVal Code1 As Integer) As Integer
        Dim TPID As Integer = -1
        Dim TPIDTID As Integer = -1
        If Code1 = -32000 Then
            If TPID <> -1 Then
                FinnTVRPID = TPID
            Else
                TPID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
                FinnTVRPID = TPID
            End If
            Exit Function
        End If

        If Code1 = -32001 Then
            If TPIDTID <> -1 Then
                FinnTVRPID = TPIDTID
            Else
                TPIDTID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
                FinnTVRPID = TPIDTID
            End If
            Exit Function
        End If

        ' Val turns an empty or non-numeric result into 0.
        FinnTVRPID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
    End Function

    Function KommNavnAvPostnr(ByVal Postnr As Object) As String
        On Error GoTo Feil
        Dim outstr As String = ""

        ' A DBNull postal code returns "".
        If IsDBNull(Postnr) Then Return outstr
        ' Only a value of exactly four characters is looked up, so a postal code passed as the
        ' number 150 ("150", length 3) returns "" while "0150" is looked up.
        If Len(Postnr & "") = 4 Then
            ' Being numeric also keeps quotes out of the SQL text built below.
            If Not IsNumeric(Postnr) Then Return outstr
            KommNavnAvPostnr = sqlGet("select KommuneNavn from Postadresseregister where Postnr = '" & Postnr & "'")
        Else
            Return ""
        End If

        Exit Function
Feil:
        Err.Clear()
        Return outstr


    End Function

    Function KommNavnAvKommnr(ByVal Kommnr As Object) As String
        On Error GoTo Feil
        Dim outstr As String = ""

        If IsDBNull(Kommnr) Then Return outstr
        ' Quotes are doubled so a code containing ' does not end the SQL string.
        KommNavnAvKommnr = BStr(sqlGet("SELECT Kommunenavn FROM Postadresseregister WHERE Kommunekode = '" & Replace(Kommnr & "", "'", "''") & "'"))

        Exit Function
Feil:
        Err.Clear()
        Return outstr


    End Function

    ''' <summary>
    ''' Maps each reference type to its display text; a value not listed returns "".
    ''' </summary>
    Function NoRefTypeLangTekst09(ByVal NoRefType As cls_HELFO.OpusNRefType09) As String
        Select Case NoRefType
            Case OpusNRefType09.Ingen
                Return "Ingen"
            Case OpusNRefType09.SMT
                Return "Sjelden medisinsk tilstand"
            Case OpusNRefType09.LKGSpalte
                Return "Leppe-kjeve-ganespalte"
            Case OpusNRefType09.Kreft
                Return "Svulster i munnhulen, m.m"
            Case OpusNRefType09.IB
                Return "Infeksjonsforebyggende behandling"
            Case OpusNRefType09.SAMK
                Return "Sykdommer og anomalier i munn og kjeve"
            Case OpusNRefType09.PerioA
                Return "Perio - Systematisk beh."
            Case OpusNRefType09.PerioB
                Return "Perio - Rehab. ved tanntap"
            Case OpusNRefType09.TUF 'Tannutviklingsforstyrrelser 800061
                Return "Tannutviklingsforstyrrelser"
            Case OpusNRefType09.BittF 'Bittanomalier - Forundersøkelse 800062
                Return "Bittanomalier - Forundersøkelse"
            Case OpusNRefType09.Bitt 'Bittanomalier 800063
                Return "Bittanomalier"
            Case OpusNRefType09.Attrisjon 'Attrisjon/Erosjon 800064
                Return "Attrisjon/erosjon"
            Case OpusNRefType09.Hypo 'Hyposaliviasjon 800065
                Return "Hyposaliviasjon"
            Case OpusNRefType09.Allergi 'Allergiske reaksjoner mot tannrestaureringsmateriale 800066
                Return "Allergiske reaksjoner mot tannrestaureringsmateriale"
            Case OpusNRefType09.Yrkesskade 'Yrkesskade 800067
                Return "Yrkesskade"
            Case OpusNRefType09.Krigspensjon 'Krigspensjon 800068
                Return "Krigspensjon"
            Case OpusNRefType09.TannskadeA 'Tannskade - Omfattende tannskade ved ulykke 800069
                Return "Tannskade - Omfattende tannskade ved ulykke"
            Case OpusNRefType09.TannskadeB 'Tannskade - Traumatiske tannskader ved fallskader 800070
                Return "Tannskade - Traumatiske tannskader ved fallskader"
            Case OpusNRefType09.MEvne 'Manglende evne til egenomsorg ved varig sykdom 800072
                Return "Manglende evne til egenomsorg ved varig sykdom"
            Case OpusNRefType09.ErklYrkesskade 'Tannlegeerklæring ved yrkesskade 800073
                Return "Tannlegeerklæring ved yrkesskade"
            Case OpusNRefType09.RøntgenLege 'Røntgen rekvirert av lege 800080
                Return "Røntgen rekvirert av lege"

        End Select
        Return ""
    End Function

End Class
End Namespace
