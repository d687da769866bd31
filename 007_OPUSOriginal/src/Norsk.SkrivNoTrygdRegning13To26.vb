Option Strict Off
Option Explicit On
' Names the Norwegian claim prints and forms read.

Partial Module Norsk
    ' ThGruppe (Norsk.FnrAndFrikort.vb) compares OpusLang with OpuslangTyper.Norsk: Norway's language index (OpusLanguages.vb).
    Friend Enum OpuslangTyper As Short
        Norsk = 1
    End Enum

    ' SkrivNoSamleregning25 (Norsk.SkrivNoSamleregning25.vb) sums the orthodontic lines by their RefusjonOrto code into the report's rows 11-15,
    ' which its siblings (SkrivNoSamleregning17, Norsk.SkrivNoSamleregning17.vb) fill from the codes 3, 5, 2, 4 and 1.
    Friend Enum RefOrtoType As Integer
        BIAFYO = 3
        SykUlykke = 5
        Fritidsskade = 2
        SMM = 4
        TP = 1
    End Enum

    ' frmNOTrygdRegning's RALLAVIK pieces (VisData25) compare the 2008 claim types with these names: REFnn is the type of
    ' number nn (OpusNRefType08).
    Friend Enum RefType08 As Integer
        REF03 = 3 : REF04 = 4 : REF05 = 5 : REF06 = 6 : REF07 = 7 : REF08 = 8 : REF09 = 9 : REF10 = 10 : REF11 = 11
        REF12 = 12 : REF13 = 13 : REF14 = 14 : REF15 = 15 : REF16 = 16 : REF17 = 17 : REF18 = 18 : REF19 = 19 : REF20 = 20
        REF21 = 21 : REF22 = 22 : REF23 = 23 : REF24 = 24
    End Enum

    ' SkrivNoTrygdRegning13 ... 26 (frmNOTrygdRegning's OK and print call them for the systems of 2013-2026): clones of
    ' SkrivNoTrygdRegning09/11/12 (Norsk.SkrivNoTrygdRegning.vb), each over the claim form of its year.
    Function SkrivNoTrygdRegning13(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema13, "Norsk.SkrivNoTrygdRegning13")
    End Function

    Function SkrivNoTrygdRegning14(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema14, "Norsk.SkrivNoTrygdRegning14")
    End Function

    Function SkrivNoTrygdRegning15(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema15, "Norsk.SkrivNoTrygdRegning15")
    End Function

    Function SkrivNoTrygdRegning16(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema16, "Norsk.SkrivNoTrygdRegning16")
    End Function

    Function SkrivNoTrygdRegning17(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema17, "Norsk.SkrivNoTrygdRegning17")
    End Function

    Function SkrivNoTrygdRegning18(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema18, "Norsk.SkrivNoTrygdRegning18")
    End Function

    Function SkrivNoTrygdRegning19(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema19, "Norsk.SkrivNoTrygdRegning19")
    End Function

    Function SkrivNoTrygdRegning20(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema20, "Norsk.SkrivNoTrygdRegning20")
    End Function

    Function SkrivNoTrygdRegning21(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema21, "Norsk.SkrivNoTrygdRegning21")
    End Function

    Function SkrivNoTrygdRegning22(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema22, "Norsk.SkrivNoTrygdRegning22")
    End Function

    Function SkrivNoTrygdRegning23(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema23, "Norsk.SkrivNoTrygdRegning23")
    End Function

    Function SkrivNoTrygdRegning24(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema24, "Norsk.SkrivNoTrygdRegning24")
    End Function

    Function SkrivNoTrygdRegning25(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema25, "Norsk.SkrivNoTrygdRegning25")
    End Function

    Function SkrivNoTrygdRegning26(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        Return SkrivNoTrygdRegningAar(jrID, PrintRpt, bForce, TOCItem, AddressOf SkrivNoTrygdSkjema26, "Norsk.SkrivNoTrygdRegning26")
    End Function

    ' The steps of SkrivNoTrygdRegning12: the claim of the journal line (its TVRID), the claim's line with code 32000,
    ' 32001 or 22400 of another patient than the claim payer, and that line's form of the year; nothing for claim type 0.
    Private Function SkrivNoTrygdRegningAar(ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal bForce As Boolean, ByVal TOCItem As String,
                                            ByVal Skjema As Func(Of Integer, Boolean, Boolean, String, DataDynamics.ActiveReports.ActiveReport),
                                            ByVal Navn As String) As DataDynamics.ActiveReports.ActiveReport
        SkrivNoTrygdRegningAar = New DataDynamics.ActiveReports.ActiveReport
        Try
            Dim Tx As Integer = IkkeNullTall(JournalVerdi("SELECT TVRID FROM Journal WHERE ID = ?", jrID))
            If Tx = 0 Then
                UserMessage.ShowError("Fant ikke tilhørende oppgjørs-ID ")
                Exit Function
            End If
            Dim Regningtype As Object = JournalVerdi("SELECT Regningtype FROM TKassen WHERE ID = ?", Tx)
            If Regningtype Is Nothing Then
                UserMessage.ShowError("Fant ikke tilhørende regning")
                Exit Function
            End If
            Dim linje As Integer = IkkeNullTall(JournalVerdi("SELECT ID FROM Journal WHERE Kode IN (32000, 32001,22400) AND TVRID = ? AND PID <> ?", Tx, Svensk.FinnTVRPID(-32000)))
            If linje > 0 AndAlso IkkeNullTall(Regningtype) <> 0 Then
                SkrivNoTrygdRegningAar = Skjema(linje, PrintRpt, bForce, TOCItem)
            End If
        Catch ex As Exception
            ErrMod.VisErr(Navn)
        End Try
    End Function

    ' The first column of the first row of a query whose ? marks take the values in order; Nothing when no row comes back.
    Private Function JournalVerdi(ByVal Sql As String, ByVal ParamArray Verdier() As Object) As Object
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = Sql
        For Each v As Object In Verdier
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , v))
        Next
        Dim rs As ADODB.Recordset = cmd.Execute()
        If Not rs.EOF Then JournalVerdi = rs.Fields(0).Value
        rs.Close()
    End Function

    ' The latest date, in "Short Date" as the DatoTSiste* siblings (Norsk.DatoTSisteDel.vb) give it, of the patient's journal rows of the
    ' given codes; RID, BID, the refund type (Fordeling) and the refund (Refusjon) narrow it only when above zero, and
    ' InsuranceSystem ("0/200701") keeps the rows of the 2007 system, which also holds the rows stored without one.
    Private Function SisteJournalDato(ByVal Koder As String, ByVal PID As Integer, ByVal RID As Integer, ByVal BID As Integer,
                                      ByVal RegnType As Integer, ByVal Refusjon As Integer, ByVal System2007 As Boolean) As String
        Dim verdier As New List(Of Object) From {PID}
        Dim sql As String = "SELECT MAX(Dato) FROM Journal WHERE Journal.Kode IN (" & Koder & ") AND Journal.PID = ?"
        If RID > 0 Then sql &= " AND RID = ?" : verdier.Add(RID)
        If BID > 0 Then sql &= " AND BID = ?" : verdier.Add(BID)
        If RegnType > 0 Then sql &= " AND Fordeling = ?" : verdier.Add(RegnType)
        If Refusjon > 0 Then sql &= " AND Refusjon = ?" : verdier.Add(Refusjon)
        If System2007 Then sql &= " AND (Journal.InsuranceSystem = 0 OR Journal.InsuranceSystem = 200701)"
        Return VB6.Format(IkkeNull(JournalVerdi(sql, verdier.ToArray())), "Short Date")
    End Function

    ' The last partial settlement sent (code 32001) of the 2007 system, as DatoTSisteDelOppgjorOverfort20 ... 26 give it for
    ' theirs (frmNOTrygdRegning's VisData, the orthodontic claim).
    Public Function DatoTSisteDelOppgjorOverfort(ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal RegnType As OpusNRefType = OpusNRefType.Ingen, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Return SisteJournalDato("32001", PID, RID, BID, RegnType, Refusjon, True)
    End Function

    ' The date of the patient's last application (frmNOTrygdSoknad's VisData): its journal row is code 22301, a
    ' supplementary application's 22304 (frmNOTrygdSoknad.NyTrygdSoknad's save).
    Public Function DatoTSisteSoknad(ByVal Tillegg As Boolean, ByVal PID As Integer, Optional ByVal RID As Integer = 0, Optional ByVal BID As Integer = 0,
        Optional ByVal SoknadType As Integer = 0, Optional ByVal Refusjon As OpusNRefusion = OpusNRefusion.Ref0) As String
        Return SisteJournalDato(If(Tillegg, "22304", "22301"), PID, RID, BID, SoknadType, Refusjon, False)
    End Function

    ' The latest approval date (TSoknad.TilsagnDato, which frmNOTrygdSoknad saves) of the applications the claim's lines
    ' came from: TSIDs is their comma-separated list (frmNOTrygdRegning's CSVFromCol); Tillegg asks for the supplementary
    ' applications (journal code 22304) instead of the first ones (22301). "" when none has a date.
    Public Function SisteDatoTilsagnStonadBidrag(ByVal Tillegg As Boolean, ByVal TSIDs As String) As String
        Dim ids As New List(Of Object)
        For Each t As String In Split(TSIDs, ",")
            If IsNumeric(Trim(t)) Then ids.Add(CInt(Trim(t)))
        Next
        If ids.Count = 0 Then Return ""
        ids.Add(If(Tillegg, 22304, 22301))
        Dim sql As String = "SELECT MAX(TSoknad.TilsagnDato) FROM TSoknad INNER JOIN Journal ON Journal.TSID = TSoknad.ID WHERE TSoknad.ID IN (" &
            String.Join(",", Enumerable.Repeat("?", ids.Count - 1)) & ") AND Journal.Kode = ?"
        Return VB6.Format(IkkeNull(JournalVerdi(sql, ids.ToArray())), "Short Date")
    End Function
End Module
