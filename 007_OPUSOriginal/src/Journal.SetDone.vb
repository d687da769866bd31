' Marks a journal line as completed. It hides the original row and inserts a copy of it as a new,
' finished row, all inside one ADO transaction. The copy keeps most columns but resets billing
' links, status, dates and signing fields. It also applies country rules for treatment date, price
' list and insurance amounts in Norway, Sweden, Finland and Denmark. Rows tied to the old ID are
' moved or copied to the new ID before commit: Swedish claim treatments, file links and Danish
' journal data. After commit it may offer to update the patient's recall time, which runs outside
' the transaction.
Option Strict Off
Option Explicit On

Imports ADODB


Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.DA

Imports OPUS.UI.General


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Returns -1 only when the Danish price check rejects the line, which rolls everything back.
    ''' Every other path returns 0, including a handled exception. intSFU and intDanmark go to the
    ''' Danish price check and are then read to choose insurance amounts. intRev belongs to the
    ''' caller and is set to 1 once the recall lookup finds a row, so a caller that reuses the
    ''' variable is not asked again.
    ''' </summary>
    Private Function SetDone(ByVal recordID As Integer, _
                             ByRef intSFU As Short, _
                             ByRef intDanmark As Short, _
                             ByRef intRev As Short) As Integer

        ' Passed to the Danish price check; a value of 1 makes the copy take the HON amount held
        ' in dmeIntHon.
        Dim intNr As Short
        Dim i As Integer


        'Settes journallinjen til fullført tas den ut
        'fra åpenheten er det bedre å sla en marert linje, slik at en vet 
        'det er garnert for et tap av data og ikke bare en liten tastefeil


        Dim strSQL As String
        ' Key of the inserted row, read back after Update; it stays 0 when no source row is found.
        Dim newID As Integer
        Dim SrcRs As ADODB.Recordset = Nothing
        Dim DstRs As ADODB.Recordset
        Dim iField As Short
        ' Kode of the original row, read before the UPDATE below overwrites it with 21000. It
        ' supplies the copy's Kode and drives Status, Fakturert and the recall check.
        Dim varKode As Object
        Dim aConnection As ADODB.Connection = Nothing
        Dim intTmp As Short
        ' Set in Sweden when the pre-assessment result for this line is "D". It switches the copy
        ' to distribution "P" with zero FKHON and FKHON2.
        Dim tt As Boolean
        Dim CurrentYear As Integer
        Dim checkResult As Integer
        Dim dmeNewInsuranceSystem As Object
        ' These three amounts are passed to the Danish price check and later written into FKHON,
        ' FKHON2 and HON when the matching flag is 1.
        Dim dmeSFU As Object
        Dim dmeDanmark As Object
        Dim dmeIntHon As Object

        Try
            i = recordID
            aConnection = New ADODB.Connection
            aConnection.ConnectionString = AdoCon.ConnectionString
            ' One private connection carries every write below, so BeginTrans covers the hiding,
            ' the insert and all the relinking. The shared AdoCon is used only for the recall
            ' lookup after commit.
            aConnection.Open()
            aConnection.BeginTrans()

            SrcRs = New ADODB.Recordset
            ' A static cursor does not reflect later changes, so the fields copied below are those
            ' read here.
            SrcRs.Open("SELECT * FROM Journal WHERE ID = " & i, aConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' When the ID is not found, nothing is hidden or inserted.
            If Not SrcRs.EOF Then
                If OpusLang = DKRegCS.RegionISO.Danemark Then
                    ' DebitType of the current patient's Danish actor record, turned into 0 when
                    ' null, feeds the price check.
                    intTmp = DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT DebitType FROM DKPatientActor WHERE ActorID = " & objPas.ActorID, True, Nothing))
                    ' Checks the line's price against the patient's debit type and the number of
                    ' surfaces taken from the row. The HON, FKHON and FKHON2 cases below read
                    ' intNr, intSFU, intDanmark and the three dme amounts after this call.
                    checkResult = modDansk.DKCheckPricesSFUdanmark(intNr, intSFU, intDanmark, _
                                                i, _
                    JOURNAL1.NoOfSurfaces(SrcRs), _
                                                intTmp, dmeSFU, dmeDanmark, dmeIntHon)

                    ' On rejection the transaction is undone and the connection released.
                    ' aConnection is set to Nothing so the Finally block does not roll back a
                    ' second time.
                    If checkResult = -1 Then
                        SetDone = -1
                        SrcRs.Close()
                        SrcRs = Nothing
                        aConnection.RollbackTrans()
                        aConnection.Close()
                        aConnection = Nothing
                        Exit Function
                    End If

                End If

                tt = False
                If OpusLang = DKRegCS.RegionISO.Sverige Then

                    Dim ds As System.Data.DataSet
                    ' SubmitResult 

                    ds = DatabaseFactory.ExecuteDataSet("SELECT SubmitResult FROM SeClaimMessageTreatments WHERE Record_ID = " & i & " AND PreAssessmentPlannedRecord_ID = " & i, Nothing, Nothing, Nothing, 30, System.Data.CommandType.Text)
                    Dim subR As Object = ""
                    ' Only the claim treatment row whose Record_ID and
                    ' PreAssessmentPlannedRecord_ID both equal this ID counts. A missing, null or
                    ' empty SubmitResult leaves subR empty and tt False.
                    If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 AndAlso ds.Tables(0).Rows(0)("SubmitResult") IsNot DBNull.Value AndAlso ds.Tables(0).Rows(0)("SubmitResult") <> "" Then
                        subR = ds.Tables(0).Rows(0)("SubmitResult")
                    End If

                    If subR = "D" Then

                        tt = True

                    End If
                End If

                varKode = SrcRs.Fields("Kode").Value
                ' The original row is hidden (Skjult -1) and recoded to 21000; the copy inserted
                ' below becomes the visible completed line.
                strSQL = "UPDATE Journal Set Skjult = " & -1 & ", Kode = " & 21000 & " WHERE ID = " & i
                aConnection.Execute(strSQL)

                DstRs = New ADODB.Recordset
                ' No row has ID -1, so this opens an empty keyset recordset with Journal's
                ' columns, used only as an insert target.
                DstRs.Open("SELECT * FROM Journal WHERE ID = -1", aConnection, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                DstRs.AddNew()

                ' Columns are copied by position: both recordsets come from SELECT * on Journal,
                ' so iField is the same column in each. Each Case overrides one column by name,
                ' and Case Else copies the value unchanged.
                For iField = 0 To SrcRs.Fields.Count - 1
                    Select Case SrcRs.Fields(iField).Name.ToString.ToUpper
                        ' In Norway and Finland this case also sets the treatment date BehDato
                        ' from Fordeling, which is why the BEHDATO case leaves those countries
                        ' alone.
                        Case "FORDELING".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Norge Then
                                If BNum(SrcRs.Fields("Fordeling").Value) > 0 Then
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                    dmeNewInsuranceSystem = SrcRs.Fields("InsuranceSystem").Value
                                    ' Insurance system 0, IS2007 and IS2008 take the original Dato
                                    ' as the treatment date.
                                    If dmeNewInsuranceSystem = 0 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2007 Then
                                        DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                    ElseIf dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2008 Then
                                        DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                    ElseIf (dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2012 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2013 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2014 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2017 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2018 OrElse _
                                    dmeNewInsuranceSystem = Norsk.OpusNInsuranceSystem.IS2019) Then
                                        ' For IS2009 to IS2019, a BehDato in the current year
                                        ' becomes now. A BehDato from an earlier year is kept, so
                                        ' the line stays dated in that year. Without a valid
                                        ' BehDato the original Dato is used.
                                        If IsDate(SrcRs.Fields("BehDato").Value) Then

                                            If CDate(SrcRs.Fields("BehDato").Value).Year = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("BehDato").Value
                                            End If

                                        Else
                                            DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                        End If
                                    ElseIf dmeNewInsuranceSystem >= Norsk.OpusNInsuranceSystem.IS2020 Then


                                        Dim planed As String = Nothing
                                        ' From IS2020 on, the booked start time for now is
                                        ' preferred. When none is returned, the start time nearest
                                        ' the original Dato is used.
                                        planed = Norsk.GetStartTimeFromBooking(CInt(SrcRs.Fields("InsuranceSystem").Value), Now)
                                        If Not IsNothing(planed) Then
                                            DstRs.Fields("BehDato").Value = CDate(planed)
                                        Else
                                            DstRs.Fields("BehDato").Value = Norsk.GetStartTimeClosest(CDate(SrcRs.Fields("Dato").Value))
                                        End If

                                    End If
                                Else
                                    ' When Fordeling is zero or less, the distribution is copied
                                    ' and the treatment date becomes the start time nearest to
                                    ' now.
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                    DstRs.Fields("BehDato").Value = Norsk.GetStartTimeClosest(Now)
                                End If
                            ElseIf OpusLang = DKRegCS.RegionISO.Sverige Then
                                ' A rejected pre-assessment forces distribution "P". The message
                                ' after the loop tells the user why.
                                If tt Then
                                    DstRs.Fields(iField).Value = "P"
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If

                            ElseIf OpusLang = DKRegCS.RegionISO.Finland Then
                                ' CurrentYear holds what the row's price list GUID maps to, or 0
                                ' when the row has no GUID. It is compared with today's year
                                ' below.
                                If Not IsDBNull(SrcRs.Fields("InsuranceList_GUID").Value) Then
                                    CurrentYear = modFinsk.GetFIInsuranceListInsuranceSystem(Guid.Parse(SrcRs.Fields("InsuranceList_GUID").Value))
                                Else
                                    CurrentYear = 0
                                End If

                                If BNum(SrcRs.Fields("Fordeling").Value) > 0 Then
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value

                                    If IsDate(SrcRs.Fields("BehDato").Value) Then

                                        If CurrentYear > 0 Then
                                            ' Both the treatment date and the list must be in the
                                            ' current year for the date to move to now. For
                                            ' example, a BehDato this year with a list from last
                                            ' year keeps the old BehDato and GUID.
                                            If CDate(SrcRs.Fields("BehDato").Value).Year = Today.Year And CurrentYear = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("BehDato").Value
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            End If
                                        Else
                                            ' Without a known list year, the GUID is looked up
                                            ' from the date the row ends up with: today for a
                                            ' current-year BehDato, otherwise the old BehDato.
                                            If CDate(SrcRs.Fields("BehDato").Value).Year = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                                DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(Today())
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("BehDato").Value
                                                DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(CDate(SrcRs.Fields("BehDato").Value))
                                            End If

                                        End If
                                    Else
                                        If CurrentYear > 0 Then
                                            ' Without a valid BehDato, the original Dato stands in
                                            ' for it under the same year rules.
                                            If CDate(SrcRs.Fields("Dato").Value).Year = Today.Year And CurrentYear = Today.Year Then
                                                DstRs.Fields("BehDato").Value = Now()
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            Else
                                                DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                                DstRs.Fields("InsuranceList_GUID").Value = SrcRs.Fields("InsuranceList_GUID").Value
                                            End If
                                        Else
                                            DstRs.Fields("BehDato").Value = SrcRs.Fields("Dato").Value
                                            DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(CDate(SrcRs.Fields("Dato").Value))
                                        End If

                                    End If
                                Else
                                    ' When Fordeling is zero or less, the row always gets today's
                                    ' list and now as its treatment date.
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                    DstRs.Fields("InsuranceList_GUID").Value = modFinsk.GetFIInsuranceListGUIDFromDate(Today)
                                    DstRs.Fields("BehDato").Value = Now()
                                End If

                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "insurancelist_guid".ToUpper
                            ' In Finland the FORDELING case writes this column. Copying it here
                            ' would overwrite that value whenever this column comes later in the
                            ' loop.
                            If Not OpusLang = DKRegCS.RegionISO.Finland Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "BEHDATO".ToUpper
                            ' Same reasoning for BehDato in Norway and Finland; in other countries
                            ' the treatment date becomes now.
                            If Not OpusLang = DKRegCS.RegionISO.Norge AndAlso Not OpusLang = DKRegCS.RegionISO.Finland Then
                                DstRs.Fields(iField).Value = Now
                            End If
                        Case "TVRID".ToUpper
                            If OpusLang = DKRegCS.RegionISO.Norge Then
                                DstRs.Fields(iField).Value = System.DBNull.Value
                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "FAKTID".ToUpper, "BETID".ToUpper
                            ' Invoice and payment links are cleared, so the new row starts
                            ' unbilled and unpaid.
                            DstRs.Fields(iField).Value = System.DBNull.Value
                        Case "SKJULT".ToUpper
                            ' The copy is visible, unlike the hidden original.
                            DstRs.Fields(iField).Value = False
                        Case "KODE".ToUpper
                            DstRs.Fields(iField).Value = varKode
                        Case "BID".ToUpper
                            DstRs.Fields(iField).Value = pubWID

                        ' ID is left unset so the database assigns the new key that is read back
                        ' after Update.
                        Case "ID".ToUpper

                            '***************************************************************************
                            'sperrer for at eventuell ODBC skal oppdatere journalradene feilaktig         
                            '***************************************************************************
                        Case "USER_ID".ToUpper
                            DstRs.Fields(iField).Value = OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID.ToString
                        Case "STATUS".ToUpper
                            ' The student-teacher check comes first, so such a row gets "STU" even
                            ' when its Kode is 29500.
                            If objWkr.Employee.EmployeeType = OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = "STU"
                            ElseIf varKode = 29500 Then
                                DstRs.Fields(iField).Value = "PSU"
                            Else
                                DstRs.Fields(iField).Value = "U"
                            End If
                        Case "DATO".ToUpper
                            'Dato er datoen for når raden legges inn og settes til ferdig
                            'De andre settes ifra kvitteringsskermen
                            DstRs.Fields(iField).Value = Now()
                        ' Only code 29500 rows are marked invoiced at once, the same code that
                        ' gets status "PSU" above.
                        Case "FAKTURERT".ToUpper
                            If varKode = 29500 Then 'SFØ
                                DstRs.Fields(iField).Value = True
                            Else
                                DstRs.Fields(iField).Value = False
                            End If
                        Case "SUBID".ToUpper
                            DstRs.Fields(iField).Value = System.DBNull.Value
                        Case "REFDATO".ToUpper
                            ' RefDato is refreshed to now only when the original had one. A null
                            ' original leaves the new field unwritten.
                            If Not IsDBNull(SrcRs.Fields(iField).Value) Then
                                DstRs.Fields(iField).Value = Now()
                            End If
                        Case "HON".ToUpper
                            ' In Denmark HON takes the price-check amount when intNr is 1;
                            ' otherwise it is copied.
                            If OpusLang = DKRegCS.RegionISO.Danemark Then
                                If intNr = 1 Then
                                    DstRs.Fields(iField).Value = dmeIntHon
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If


                        Case "FKHON".ToUpper
                            ' In Sweden FKHON is zeroed on a rejected pre-assessment. In Denmark
                            ' it takes dmeSFU when intSFU is 1.
                            If OpusLang = DKRegCS.RegionISO.Sverige Then
                                If tt Then
                                    DstRs.Fields(iField).Value = 0
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            ElseIf OpusLang = DKRegCS.RegionISO.Danemark Then
                                If intSFU = 1 Then
                                    DstRs.Fields(iField).Value = dmeSFU
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If

                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "FKHON2".ToUpper
                            ' FKHON2 follows the same rules, using dmeDanmark and intDanmark for
                            ' Denmark.
                            If OpusLang = DKRegCS.RegionISO.Sverige Then
                                If tt Then
                                    DstRs.Fields(iField).Value = 0
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            ElseIf OpusLang = DKRegCS.RegionISO.Danemark Then
                                If intDanmark = 1 Then
                                    DstRs.Fields(iField).Value = dmeDanmark
                                Else
                                    DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                                End If
                            Else
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If

                        Case "SignDato".ToUpper
                            ' SignDato, TeacherApprovedDate and SBID are carried over only when
                            ' the current employee is not a student teacher. A student teacher's
                            ' completed row starts without them.
                            If objWkr.Employee.EmployeeType <> OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "TeacherApprovedDate".ToUpper
                            If objWkr.Employee.EmployeeType <> OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case "SBID".ToUpper
                            If objWkr.Employee.EmployeeType <> OPUS.Main.EmployeeType.StudentTeacher Then
                                DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                            End If
                        Case Else
                            DstRs.Fields(iField).Value = SrcRs.Fields(iField).Value
                    End Select
                Next
                If OpusLang = DKRegCS.RegionISO.Sverige Then
                    If tt Then
                        UserMessage.ShowInformation("I förhandsprövningen har journalrad '" & SrcRs.Fields("Tekst").Value & "' avslagits. Fördelningen ändras därför till Patient 100% eftersom den inte godkänns av Försäkringskassan. ")
                    End If

                    ' In Sweden, when the copy's price list GUID differs from the active list,
                    ' UpdateOldPlanedValues gets the active GUID, the new row's fields and the old
                    ' ID. This runs before Update, so whatever it sets is saved with the row.
                    ' Braces are stripped so the stored text parses as a Guid.
                    If Not DstRs.Fields("InsuranceList_GUID").Value Is System.DBNull.Value Then


                        Dim newGuid As Guid = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetActiveInsurancePriceListGuid
                        Dim oldGuid As New Guid(DstRs.Fields("InsuranceList_GUID").Value.ToString.Replace("{", "").Replace("}", ""))

                        If newGuid.ToString <> oldGuid.ToString Then

                            UpdateOldPlanedValues(newGuid, DstRs.Fields, recordID)

                        End If

                    End If
                End If


                ' Writes the new row inside the transaction; the database-assigned ID is available
                ' right after.
                DstRs.Update()

                newID = DstRs.Fields("ID").Value
                Dim status As String = DstRs.Fields("Status").Value.ToString.ToUpper
                ' SNOMED statistics are updated for the new row unless its status is "P" or "STP".
                ' The same connection is passed in, so this work shares the transaction.
                If status <> "P" AndAlso status <> "STP" Then

                    Dim s As SnomedCTStat
                    s = New SnomedCTStat(aConnection)
                    s.Snomed_UpdateStatFromID(newID, False, False)

                End If


                If OpusLang = DKRegCS.RegionISO.Sverige Then
                    ' The Swedish claim treatment row moves to the new ID, matched on the same two
                    ' columns as the lookup above.
                    aConnection.Execute("UPDATE seclaimmessagetreatments SET Record_ID = " & newID & " WHERE Record_ID = " & i & " AND PreAssessmentPlannedRecord_ID = " & i)
                End If
                'Helfo kan bare ha en faktura så en bestilling og en utføring blir derfor det samme.
                'Må informere brukeren at forrige års utføringer må legges på nytt
                'Dette gjelder også ved all ny journalføring
                'Denne måten å håndtere det samme tilbyr kun problemer også fremover for Opus
                'Det burde ikke være vanskelig å lage to fakturaer samtidig, datoen er alt som endres
                If OpusLang = DKRegCS.RegionISO.Norge Or OpusLang = DKRegCS.RegionISO.Finland Then
                    ' Sets the flag when a completed row keeps a treatment date from a year before
                    ' its new Dato. This happens, for example, when an earlier-year BehDato is
                    ' kept under the IS2009 to IS2019 or Finnish rules.
                    If BNum(DstRs.Fields("Fordeling").Value) > 0 Then
                        If CDate(DstRs.Fields("BehDato").Value).Year < CDate(DstRs.Fields("Dato").Value).Year Then


                            HelfoKELAMsg = True

                        End If
                    End If

                End If

                'OPUS 48: Dent-x
                aConnection.Execute("UPDATE lnkDentalRecordFileItem SET Journal_ID=" & newID & " WHERE Journal_ID=" & i)


                ' Receives the new row's text and code, with nulls turned into empty text and 0.
                SjekkOppdateringNorrador(DataKonv.IkkeNull(DstRs.Fields("Tekst").Value), DataKonv.IkkeNullTall(DstRs.Fields("Kode").Value))

                DstRs.Close()
                DstRs = Nothing


            End If

            SrcRs.Close()
            SrcRs = Nothing
            If OpusLang = DKRegCS.RegionISO.Danemark Then
                ' Danish extra data is copied from the old ID to the new one inside the same
                ' transaction; the old rows stay in place.
                aConnection.Execute("Insert into DKdanmarkJournal (Journal_ID,DKdanmark_ID,MeasureID,DebitingType,NewMember,CorrectionCode,RateReduction) Select " & newID & ",DKdanmark_ID,MeasureID,DebitingType,NewMember,CorrectionCode,RateReduction from DKdanmarkJournal  where journal_ID = " & i)
            End If
            ' After commit the connection is set to Nothing, so the Finally block skips its
            ' rollback.
            aConnection.CommitTrans()
            aConnection.Close()
            aConnection = Nothing

            ' The recall check runs only for codes 24000, 25000 and 27000, after commit, using the
            ' shared AdoCon.
            If varKode = 24000 Or varKode = 25000 Or varKode = 27000 Then


                ' intRev becomes 1 whenever a recall row exists, whether the user answers yes or
                ' no.
                If intRev = 0 Then
                    Dim recRst As New ADODB.Recordset
                    recRst.Open("SELECT NextRecall,RecallInterval FROM Recall WHERE Patient_ID = " & GLBPID & " And Employee_ID = " & OPUS.Global.OpusGlobal.Instance.ActiveEmployee.ActorID, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If Not recRst.EOF Then
                        ' The question comes from resource string 4225; Yes updates the patient's
                        ' recall time through objPas.
                        If UserMessage.ShowQuestion(Me, LoadResString(4225)) = System.Windows.Forms.DialogResult.Yes Then
                            objPas.OppdaterRecTid()
                        End If
                        intRev = 1
                    End If
                    recRst.Close()
                End If

            End If

        Catch ex As Exception
            ' Errors are reported through the base form, and the function then returns 0.
            MyBase.HandleError(ex)
        Finally
            Try
                ' aConnection is still set only when an exception struck between opening and
                ' commit, so this rollback undoes the partial work. A failure during cleanup is
                ' reported the same way.
                If Not aConnection Is Nothing Then
                    aConnection.RollbackTrans()
                    aConnection.Close()
                    aConnection = Nothing
                End If


            Catch ex As Exception
                MyBase.HandleError(ex)
            End Try
        End Try

    End Function
End Class
