' Builds a collective claim for one bill and routes a single journal entry to a form-specific
' claim writer. SkrivNoSamleregning26 reads a bill's journal rows through the shared connection
' Con and records the treatment period in the class fields FraDato and TilDato. It sorts each
' honorarium into a bucket by Regningtype, counts and totals the rows that are not rolled back,
' and writes that count and total into the claim handler. The three SkrivNoTrygdRegning functions
' share one lookup chain: journal entry, then its TKassen settlement row, then that settlement's
' claim journal row. They then pass that row to SkrivNoTrygdSkjema09, 11 or 12. Every function
' takes the caller's BehandlerKravHandler and returns it, so calls can be chained on one handler.
Imports System.Windows.Forms
Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Aggregates the bill FaktID into one claim line on BehandlerKrav: a count of rows and a sum
    ''' of their Hon values. When FaktID is zero or negative no query runs, and the claim is still
    ''' created, with count 0 and sum 0. Example: three journal rows with Hon 300 (PerioA, frikort
    ''' date set), 200 (Kreft) and 150 (rolled back) give SamlegAnt26 = 2 and Koder26 = 500.
    ''' </summary>
    Public Function SkrivNoSamleregning26(BehandlerKrav As BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        On Error GoTo ErrorHandler
        ' Per-type honorarium buckets filled by the Select Case below; each non-rolled-back row
        ' lands in at most one of them, or in none when its Regningtype has no case.
        Dim SamlegSMT, SamlegYrkesSkade, SamlegKrigspens, SamlegPeriodA, SamlegPeriodB, SamlegSAMK, SamlegIB, SamlegKreft, SamlegBitt, SamlegBittOC, SamlegBittOK, SamlegBittO, SamlegKort, SamlegBittF, SamlegTUF, SamlegLKG, SamlegAttr, SamlegHypo, SamlegAllergi, SamlegTSA, SamlegTSB, SamlegMEvne, SamlegYPD, SamlegRøntgen, SamlegTanntap As Double
        Dim SamlegSMTrollback, SamlegYrkesSkaderollback, SamlegKrigspensrollback, SamlegPeriodArollback, SamlegPeriodBrollback, SamlegSAMKrollback, SamlegIBrollback, SamlegKreftrollback, SamlegBittrollback, SamlegBittOCrollback, SamlegBittOKrollback, SamlegBittOrollback, SamlegKortrollback, SamlegBittFrollback, SamlegTUFrollback, SamlegLKGrollback, SamlegAttrrollback, SamlegHyporollback, SamlegAllergirollback, SamlegTSArollback, SamlegTSBrollback, SamlegMEvnerollback, SamlegYPDrollback, SamlegRøntgenrollback, SamlegTanntaprollback As Double
        Dim SamlegFrikort, SamlegFrikortRollback As Double
        ' SamlegAnt26 and Koder26 count and sum every non-rolled-back row whatever its type; these
        ' two values are all that reaches the claim.
        Dim SamlegAnt26 As Long
        Dim Koder26 As Double
        Dim kroneDelen As String
        Dim OpprBID As Long
        Dim OpprRID As Long
        Dim OpprDato As String

        If FaktID > 0 Then
            Dim rsOpen As New ADODB.Recordset
            ' The journal row with Kode 22000 is the bill's own header row; it supplies the
            ' opening BID/RID and, as a fallback, the opening date.
            rsOpen.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)
            ' When no header row exists, the opening identifiers fall back to the global
            ' pubWID/pubCID and today's date, handled in the Else branch below.
            If Not rsOpen.EOF Then
                OpprBID = BNum(rsOpen.Fields("BID").Value)
                OpprRID = BNum(rsOpen.Fields("RID").Value)

                Dim rsJrnl As ADODB.Recordset
                rsJrnl = New ADODB.Recordset
                ' Journal lines belonging to the bill are found by joining through TVRID. They are
                ' sorted by Dato then BehDato, so the first row holds the earliest and the last
                ' row the latest treatment date.
                rsJrnl.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, 1, 3)
                If Not rsJrnl.EOF Then
                    ' A non-date BehDato yields Date.MinValue rather than an error, so FraDato and
                    ' TilDato are always assigned once any line exists.
                    If IsDate(rsJrnl.Fields("BehDato").Value) Then
                        FraDato = CDate(rsJrnl.Fields("BehDato").Value)
                    Else
                        FraDato = Date.MinValue
                    End If
                    ' MoveLast needs a scrollable cursor, which is why these recordsets open with
                    ' cursor type 1 (keyset) rather than forward-only.
                    rsJrnl.MoveLast()
                    If IsDate(rsJrnl.Fields("BehDato").Value) Then
                        TilDato = CDate(rsJrnl.Fields("BehDato").Value)
                    Else
                        TilDato = Date.MinValue
                    End If
                    rsJrnl.Close()
                Else
                    ' With no journal lines there is no period, so FraDato and TilDato keep
                    ' whatever values the class fields already held; only OpprDato is set, from
                    ' the header row's Dato formatted with the pattern mmyy.
                    OpprDato = Format(rsOpen.Fields("Dato").Value, "mmyy")
                    rsJrnl.Close()
                End If
            Else
                OpprBID = pubWID
                OpprRID = pubCID
                OpprDato = Format(Date.Today, "mmyy")
            End If
            rsOpen.Close()

            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset
            ' Reads every journal row of the bill except the 22000 header, together with the
            ' TKassen settlement fields RegningType, PasFrikortDato and RefusjonOrto. Rows are
            ' ordered by RegningType and RefusjonOrto.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, 1, 3)
            While Not rs.EOF
                ' The ID field here is the journal row's ID, since the only TKassen columns
                ' selected are the three named ones. Rolled-back rows are skipped entirely: they
                ' enter no bucket, no count and no sum.
                Dim bIsRollback As Boolean = RolledBackRecord(rs.Fields("ID").Value, Nothing)
                If Not bIsRollback Then
                    With rs
                        Select Case .Fields("Regningtype").Value
                            ' For these four types a set patient exemption-card date sends the
                            ' amount to the frikort bucket instead of the type's own bucket. An
                            ' empty PasFrikortDato, as read by BStr, sends it to the inner Select
                            ' Case by type.
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                                If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                    SamlegFrikort += BNum(rs.Fields("Hon").Value)
                                    If bIsRollback Then
                                        SamlegFrikortRollback += BNum(rs.Fields("Hon").Value)
                                    End If
                                Else
                                    Select Case .Fields("Regningtype").Value
                                        Case OpusNRefType15.PerioA
                                            SamlegPeriodA += BNum(rs.Fields("Hon").Value)
                                            If bIsRollback Then
                                                SamlegPeriodArollback -= BNum(rs.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType15.PerioB
                                            SamlegPeriodB += BNum(rs.Fields("Hon").Value)
                                            If bIsRollback Then
                                                SamlegPeriodBrollback -= BNum(rs.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType15.SAMK
                                            SamlegSAMK += BNum(rs.Fields("Hon").Value)
                                            If bIsRollback Then
                                                SamlegSAMKrollback -= BNum(rs.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType15.BittF
                                            SamlegBittF += BNum(rs.Fields("Hon").Value)
                                            If bIsRollback Then
                                                SamlegBittFrollback -= BNum(rs.Fields("Hon").Value)
                                            End If
                                    End Select
                                End If
                            Case OpusNRefType15.sMT
                                SamlegSMT += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegSMTrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.YrkesSkade
                                SamlegYrkesSkade += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegYrkesSkaderollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Krigspensjon
                                SamlegKrigspens += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegKrigspensrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.IB
                                SamlegIB += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegIBrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Kreft
                                SamlegKreft += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegKreftrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Bitt
                                ' Bitt amounts are split further by RefusjonOrto. The values 1 to
                                ' 5 map to five separate buckets, and any other value falls
                                ' through with no bucket, though the row is still counted below.
                                Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                    Case 3
                                        SamlegBitt += BNum(rs.Fields("Hon").Value)
                                        If bIsRollback Then
                                            SamlegBittrollback -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case 5
                                        SamlegBittOC += BNum(rs.Fields("Hon").Value)
                                        If bIsRollback Then
                                            SamlegBittOCrollback -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case 2
                                        SamlegBittOK += BNum(rs.Fields("Hon").Value)
                                        If bIsRollback Then
                                            SamlegBittOKrollback -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case 4
                                        SamlegBittO += BNum(rs.Fields("Hon").Value)
                                        If bIsRollback Then
                                            SamlegBittOrollback -= BNum(rs.Fields("Hon").Value)
                                        End If
                                    Case 1
                                        SamlegKort += BNum(rs.Fields("Hon").Value)
                                        If bIsRollback Then
                                            SamlegKortrollback -= BNum(rs.Fields("Hon").Value)
                                        End If
                                End Select
                            Case OpusNRefType15.TUF
                                SamlegTUF += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegTUFrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.LKGSpalte
                                SamlegLKG += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegLKGrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.TannskadeB
                                SamlegTSB += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegTSBrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Attrisjon
                                SamlegAttr += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegAttrrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Hypo
                                SamlegHypo += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegHyporollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Allergi
                                SamlegAllergi += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegAllergirollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.TannskadeA
                                SamlegTSA += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegTSArollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.MEvne
                                SamlegMEvne += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegMEvnerollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.ErklYrkesskade
                                SamlegYPD += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegYPDrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.RøntgenLege
                                SamlegRøntgen += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegRøntgenrollback -= BNum(rs.Fields("Hon").Value)
                                End If
                            Case OpusNRefType15.Tanntap
                                SamlegTanntap += BNum(rs.Fields("Hon").Value)
                                If bIsRollback Then
                                    SamlegTanntaprollback -= BNum(rs.Fields("Hon").Value)
                                End If
                        End Select
                    End With
                    ' The count and sum run after the type Select, so a Regningtype with no
                    ' matching case still adds to SamlegAnt26 and Koder26.
                    If Not bIsRollback Then
                        Koder26 += BNum(rs.Fields("Hon").Value)
                        SamlegAnt26 += 1
                    End If
                End If
                rs.MoveNext()
            End While
            rs.Close()
            rs = Nothing
            ' Reads the No column of the Betaling row whose ID equals FaktID; the value is held in
            ' kroneDelen as a string via BStr.
            kroneDelen = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' Lets the Windows Forms message loop process pending events before the claim is built,
        ' keeping the UI responsive after the database work.
        Application.DoEvents()

        ' Starts a new claim on the handler with an empty first argument, the class's bankAccount
        ' and the running application's product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString(), Application.ProductVersion.ToString())
        ' Adds one claim line in NOK with the row count and honorarium total gathered above; both
        ' are 0 when FaktID was not positive.
        BehandlerKrav.AddKrav(SamlegAnt26, Koder26, "NOK")

        Return BehandlerKrav
' Any runtime error lands here, is shown and cleared, and the caller gets the handler it passed
' in.
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        Err.Clear()
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Finds the bill behind journal entry jrID and passes its claim journal row to
    ''' SkrivNoTrygdSkjema09. It returns the handler unchanged when no bill or claim row is found,
    ''' when Regningtype is 0 or when an error occurs.
    ''' </summary>
    Public Function SkrivNoTrygdRegning09(BehandlerKrav As BehandlerKravHandler, jrID As Int32, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo ErrorHandler
        Dim rs As ADODB.Recordset
        Dim SQ As String
        Dim TVRID As Int32
        ' The journal entry's TVRID links it to its TKassen settlement row. sqlGetNumber and BNum
        ' turn a missing row into 0, which the next check treats as not found.
        SQ = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQ, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        rs = New ADODB.Recordset
        SQ = "SELECT * FROM TKassen WHERE ID = " & TVRID
        ' Cursor type 0 and lock type 1 open a forward-only, read-only recordset, which is enough
        ' because only the current row is read.
        rs.Open(SQ, Con, 0, 1)
        If rs.EOF = False Then
            ' Finds the settlement's claim journal row among codes 32000, 32001 and 22400. The row
            ' is restricted to PID values other than the one FinnTVRPID returns for -32000.
            SQ = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            ' jrID is overwritten with the claim row's ID, so the form writer receives that row
            ' rather than the entry the caller passed in. A result of 0 skips the writer without
            ' any message.
            jrID = BNum(sqlGetNumber(SQ, True, Nothing))
            If jrID > 0 Then
                ' Regningtype 0 returns the handler unchanged. A null Regningtype makes CInt fail,
                ' and the error path shows the error and also returns the handler.
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                Else
                    ' A non-null KredittGuid on the settlement row is passed as True in the last
                    ' argument, so the form writer knows the settlement carries a credit GUID.
                    If IsDBNull(rs.Fields("KredittGuid").Value) = False Then
                        BehandlerKrav = SkrivNoTrygdSkjema09(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                    Else
                        BehandlerKrav = SkrivNoTrygdSkjema09(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                    End If
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If
        ' Reached after the writer call, after a skipped writer (jrID 0) and after the not-found
        ' message, so the recordset is closed on each of these paths.
        rs.Close()
        rs = Nothing

        Return BehandlerKrav
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        ' LukkRecordset closes the recordset here because the error may occur while rs is still
        ' open. Unlike SkrivNoSamleregning26, this handler does not call Err.Clear.
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Same lookup chain as SkrivNoTrygdRegning09, from journal entry to settlement to claim row,
    ''' but the claim row is handed to SkrivNoTrygdSkjema11. The handler comes back unchanged when
    ''' no settlement or claim row is found, when Regningtype is 0, or after an error.
    ''' </summary>
    Public Function SkrivNoTrygdRegning11(BehandlerKrav As BehandlerKravHandler, jrID As Int32, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo ErrorHandler
        Dim rs As ADODB.Recordset
        Dim SQ As String
        Dim TVRID As Int32
        ' TVRID 0 from the lookup means the entry has no settlement, and the function returns
        ' early before any recordset exists.
        SQ = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQ, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        rs = New ADODB.Recordset
        SQ = "SELECT * FROM TKassen WHERE ID = " & TVRID
        rs.Open(SQ, Con, 0, 1)
        If rs.EOF = False Then
            ' Claim row lookup identical to the one in SkrivNoTrygdRegning09; a result of 0 skips
            ' the form writer without a message.
            SQ = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(SQ, True, Nothing))
            If jrID > 0 Then
                ' Regningtype 0 returns the handler unchanged, as does a null value through the
                ' error path.
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                Else
                    ' The presence of KredittGuid decides the final Boolean passed to
                    ' SkrivNoTrygdSkjema11.
                    If IsDBNull(rs.Fields("KredittGuid").Value) = False Then
                        BehandlerKrav = SkrivNoTrygdSkjema11(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                    Else
                        BehandlerKrav = SkrivNoTrygdSkjema11(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                    End If
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If
        rs.Close()
        rs = Nothing

        Return BehandlerKrav
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

    ''' <summary>
    ''' Same lookup chain as SkrivNoTrygdRegning09 and 11, but the claim row goes to
    ''' SkrivNoTrygdSkjema12. Its early returns and error handling match those two functions.
    ''' </summary>
    Public Function SkrivNoTrygdRegning12(BehandlerKrav As BehandlerKravHandler, jrID As Int32, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False) As BehandlerKravHandler
        On Error GoTo ErrorHandler
        Dim rs As ADODB.Recordset
        Dim SQ As String
        Dim TVRID As Int32
        SQ = "SELECT TVRID FROM Journal WHERE ID = " & jrID
        TVRID = BNum(sqlGetNumber(SQ, True, Nothing))
        If TVRID = 0 Then
            UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
            Return BehandlerKrav
        End If

        rs = New ADODB.Recordset
        SQ = "SELECT * FROM TKassen WHERE ID = " & TVRID
        rs.Open(SQ, Con, 0, 1)
        If rs.EOF = False Then
            ' Selects the claim journal row for this settlement; PID is compared with the value
            ' FinnTVRPID returns for -32000, and the matching row's ID replaces jrID.
            SQ = "SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = " & TVRID & " AND PID <> " & FinnTVRPID(-32000)
            jrID = BNum(sqlGetNumber(SQ, True, Nothing))
            If jrID > 0 Then
                ' Regningtype 0 returns the handler unchanged, as does a null value through the
                ' error path.
                If CInt(rs.Fields("Regningtype").Value) = 0 Then
                    rs.Close()
                    Return BehandlerKrav
                Else
                    If IsDBNull(rs.Fields("KredittGuid").Value) = False Then
                        ' True marks a settlement with a KredittGuid; the following call passes
                        ' False when that column is null.
                        BehandlerKrav = SkrivNoTrygdSkjema12(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, True)
                    Else
                        BehandlerKrav = SkrivNoTrygdSkjema12(BehandlerKrav, jrID, PrintRpt, InsuranceSystem, bForce, False)
                    End If
                End If
            End If
        Else
            UserMessage.ShowError("Fant ikke tilhørende regning")
        End If
        rs.Close()
        rs = Nothing

        Return BehandlerKrav
ErrorHandler:
        UserMessage.ShowError(Err.Description)
        ' The recordset is closed on the error path as well, and the caller's handler is returned,
        ' so a failure leaves the claim as it was before the call.
        LukkRecordset(rs)
        Return BehandlerKrav
    End Function

End Class
End Namespace
